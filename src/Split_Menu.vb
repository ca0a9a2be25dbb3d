Public Class Split_Menu

    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        Me.Close()
    End Sub

    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click
        Call Split_Data()
        Me.Close()
    End Sub

    Private Sub Xi_DoubleClick(sender As Object, e As EventArgs) Handles Xi.DoubleClick
        ' Str leaves a leading space for positive numbers, and Val reads it back in Split_Data.
        Xi.Text = Str(x_pos)
    End Sub


    Private Sub Xf_DoubleClick(sender As Object, e As EventArgs) Handles xf.DoubleClick
        xf.Text = Str(x_pos)
    End Sub


    Private Sub Split_position_CheckedChanged(sender As Object, e As EventArgs) Handles Split_position.CheckedChanged
        If Split_position.Checked Then
            Label3.Visible = False
            xf.Visible = False
            Label2.Text = "X value"
        Else
            Label2.Text = "X_i"
        End If
    End Sub

    Private Sub RadioButton2_CheckedChanged(sender As Object, e As EventArgs) Handles RadioButton2.CheckedChanged
        If RadioButton2.Checked Then
            Label3.Visible = True
            xf.Visible = True
            Label3.Text = "X_f"
        End If
    End Sub

    Sub Split_Data()
        Dim SeriesChart As DataVisualization.Charting.Series
        Dim serie As String
        Dim Np As Integer
        Dim XData As Double()
        Dim YData As Double()
        Dim ii As Integer
        Dim jj As Integer
        Dim x_lim As Double
        Dim max_x As Double
        Dim min_x As Double
        Dim ymax As Double
        Dim ymin As Double
        Dim SerieNo As Integer
        Dim xseries As Double
        Dim iposition As Integer

        ' Failures, from this lookup on, jump to label 10. Steps already done, such as removing
        ' the original series, are not undone.
        On Error GoTo 10
        SeriesChart = Form1.Chart1.Series(Series_List_Split.Text)
        With Form1

            serie = Series_List_Split.Text
            '
            ' Put data in an array
            '
            SerieNo = Serie_Nub(serie)
            ' Np is kept here because Remove_Serie later shifts the NPoints entries.
            Np = NPoints(SerieNo)
            ' ReDim takes an upper bound, so each array holds NPoints + 1 entries.
            ReDim XData(NPoints(SerieNo))
            ReDim YData(NPoints(SerieNo))
            For ii = 0 To NPoints(SerieNo) - 1
                XData(ii) = .Chart1.Series(serie).Points(ii).XValue
                YData(ii) = .Chart1.Series(serie).Points(ii).YValues(0)
            Next ii

            ''
            ''Add left portion of the series
            ''
            If Split_position.Checked Then
                ' Both radio buttons are hidden and Split_position starts checked, so x_lim
                ' normally comes from Xi.
                x_lim = Val(Xi.Text)
            End If
            If RadioButton2.Checked Then
                x_lim = Val(xf.Text)
            End If
            '
            iposition = DataPosition(serie, Val(Xi.Text))
            'remove original series from GUI
            Remove_Serie(SeriesChart)
            ' 
            ' update name and count series
            '
            CountSeries = CountSeries + 1
            ' Remove_Serie lowered CountSeries, so this series reuses the freed last slot.
            SeriesName(CountSeries) = serie + "_LEFT"
            '
            ' Add series to the graph
            '
            Form1.Chart1.Series.Add(SeriesName(CountSeries))
            Form1.Chart1.Series(SeriesName(CountSeries)).Color = chtColor(CountSeries)
            Form1.Drawitems_series(CountSeries)
            '
            ' Organize data in new series
            '
            ii = 0
            ' With CheckBox1 checked, each part is shifted by its own first x. Example: x from 5
            ' to 20 split at 12 turns the left points 5..12 into 0..7.
            xseries = XData(ii)
            ' The loop runs at least once, so the first point always goes left. It stops at the
            ' first x above x_lim, so a point exactly at x_lim stays on the left, or after the last
            ' point, which leaves the right part empty. Points are read in stored order.
            Do
                If CheckBox1.Checked = False Then
                    .Chart1.Series(SeriesName(CountSeries)).Points.AddXY(XData(ii), YData(ii))
                Else
                    .Chart1.Series(SeriesName(CountSeries)).Points.AddXY(XData(ii) - xseries, YData(ii))
                End If
                ' check limits of x and y values
                If ii = 0 Then
                    max_x = XData(ii)
                    min_x = XData(ii)
                    ymax = YData(ii)
                    ymin = YData(ii)
                Else
                    ' The x limits come from unshifted values even when the points are drawn
                    ' shifted.
                    If max_x < XData(ii) Then
                        max_x = XData(ii)
                    End If
                    If min_x > XData(ii) Then
                        min_x = XData(ii)
                    End If
                    If ymax < YData(ii) Then
                        ymax = YData(ii)
                    End If
                    If ymin > YData(ii) Then
                        ymin = YData(ii)
                    End If
                End If
                ii = ii + 1
            Loop Until ii = Np OrElse XData(ii) > x_lim
            ' save limits of the new series
            MaxY(CountSeries) = ymax
            MinY(CountSeries) = ymin
            MaxX(CountSeries) = max_x
            MinX(CountSeries) = min_x
            NPoints(CountSeries) = ii
            ''
            ''Add second portion of the series
            ''
            ' 
            ' update name and count series
            '
            CountSeries = CountSeries + 1
            SeriesName(CountSeries) = serie + "_RIGHT"
            '
            ' Add series to the graph
            '
            Form1.Chart1.Series.Add(SeriesName(CountSeries))
            Form1.Chart1.Series(SeriesName(CountSeries)).Color = chtColor(CountSeries)
            Form1.Drawitems_series(CountSeries)
            '
            ' Organize data in new series
            '
            If RadioButton2.Checked Then
                ' Otherwise ii carries on from where the left loop stopped, so the right part
                ' begins with the first point beyond x_lim.
                ii = iposition
            End If
            ' The right part gets the same shift, so points 13..20 become 0..7.
            xseries = XData(ii)
            jj = 0
            For ii = ii To Np - 1
                If CheckBox1.Checked = False Then
                    .Chart1.Series(SeriesName(CountSeries)).Points.AddXY(XData(ii), YData(ii))
                Else
                    .Chart1.Series(SeriesName(CountSeries)).Points.AddXY(XData(ii) - xseries, YData(ii))
                End If
                ' check limits of x and y values
                If jj = 0 Then
                    max_x = XData(ii)
                    min_x = XData(ii)
                    ymax = YData(ii)
                    ymin = YData(ii)
                Else
                    If max_x < XData(ii) Then
                        max_x = XData(ii)
                    End If
                    If min_x > XData(ii) Then
                        min_x = XData(ii)
                    End If
                    If ymax < YData(ii) Then
                        ymax = YData(ii)
                    End If
                    If ymin > YData(ii) Then
                        ymin = YData(ii)
                    End If
                End If
                jj = jj + 1
            Next ii
            ' save limits of the new series
            MaxY(CountSeries) = ymax
            MinY(CountSeries) = ymin
            MaxX(CountSeries) = max_x
            MinX(CountSeries) = min_x
            NPoints(CountSeries) = jj
            '
            ' Get total points and limits of all series
            '
            ntotal = 0
            ' The arrays are 1-based, and the first series seeds the overall limits.
            For ii = 1 To CountSeries
                ntotal = ntotal + NPoints(ii)
                If ii = 1 Then 'the first series
                    max = MaxY(ii)
                    min = MinY(ii)
                    MaxXTot = MaxX(ii)
                    MinXTot = MinX(ii)
                Else
                    If max < MaxY(ii) Then
                        max = MaxY(ii)
                    End If
                    If min > MinY(ii) Then
                        min = MinY(ii)
                    End If
                    If MaxXTot < MaxX(ii) Then
                        MaxXTot = MaxX(ii)
                    End If
                    If MinXTot > MinX(ii) Then
                        MinXTot = MinX(ii)
                    End If
                End If
            Next ii
            ' check new series to linear or spline
            For ii = 1 To CountSeries
                ' Every series is reset to spline first. The loop below turns all of them into
                ' lines when RadioLine is checked, using FastLine once the total reaches 10000
                ' points.
                .Chart1.Series(SeriesName(ii)).ChartType = DataVisualization.Charting.SeriesChartType.Spline
                .Chart1.Series(SeriesName(ii)).MarkerStyle = DataVisualization.Charting.MarkerStyle.None
            Next ii
            For ii = 1 To CountSeries
                If .RadioLine.Checked Then
                    If ntotal < 10000 Then
                        .Chart1.Series(SeriesName(ii)).ChartType = DataVisualization.Charting.SeriesChartType.Line
                    Else
                        .Chart1.Series(SeriesName(ii)).ChartType = DataVisualization.Charting.SeriesChartType.FastLine
                    End If
                End If
            Next ii
            .Chart1.ChartAreas(0).AxisX.ScrollBar.Enabled = True
            .Chart1.ChartAreas(0).AxisY.ScrollBar.Enabled = True
            .Chart1.ChartAreas(0).AxisY2.ScrollBar.Enabled = True
        End With
        Call Check_Limits()
        Call RecordNewTempFile()
        ' This keeps the success path from reaching the error message.
        Exit Sub
10:     MsgBox("Something went terribly wrong. Try again!", vbCritical)
    End Sub

    Sub Remove_Serie(ByVal serie As DataVisualization.Charting.Series)
        Dim idel As Integer
        Dim Colors As Color
        Dim ii As Integer
        '
        With Form1
            idel = 0
            '       
            'Update data storing arrays
            '

            For ii = 1 To CountSeries
                'find out series location
                idel = idel + 1
                ' Matching the removed series' name pushes idel one ahead of ii, so every later
                ' entry moves down a slot. Example: with A, B, C and B removed, the lists become A,
                ' C and CountSeries becomes 2.
                If SeriesName(ii) = serie.Name Then
                    idel = idel + 1
                    Colors = chtColor(ii)
                End If
                'update info
                If CountSeries >= idel Then
                    SeriesName(ii) = SeriesName(idel)
                    chtColor(ii) = chtColor(idel)
                    MaxY(ii) = MaxY(idel)
                    MinY(ii) = MinY(idel)
                    MaxX(ii) = MaxX(idel)
                    MinX(ii) = MinX(idel)
                    NPoints(ii) = NPoints(idel)
                End If
            Next ii
            ' Parks the removed series' color in the last slot, so the next series added at that
            ' index takes it over. In Split_Data that is the left part.
            chtColor(CountSeries) = Colors
            CountSeries = CountSeries - 1
            '
            'remove graph serie and combo list
            '
            .Chart1.Series.Remove(serie)
            ' The entry is removed by the series' name, the same name matched above.
            .Series_list.Items.Remove(serie.Name)

            '       
            ' update text
            '
            If CountSeries <> 0 Then
                If serie IsNot .Series_list.Items(0) Then
                    .Series_list.Text = Convert.ToString(.Series_list.Items(0))
                Else
                    If .Series_list.Items.Count >= 1 Then
                        If serie IsNot .Series_list.Items(1) Then
                            .Series_list.Text = Convert.ToString(.Series_list.Items(1))
                        End If
                    End If
                End If
            End If
        End With
    End Sub
End Class
