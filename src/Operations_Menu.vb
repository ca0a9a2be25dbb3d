' Applies arithmetic to the series drawn on Form1.Chart1: a pointwise sum or difference of two
' series, scaling one series by a constant, or building a first-derivative or running-integral
' series from one series. The Opp choice decides which inputs are shown and which routine runs.
' Apply runs the single-series operations at once, and OK finishes the dialog by running
' Sum_Subtract or any change still pending. New series are registered in the shared CountSeries,
' SeriesName, NPoints and chtColor tables so their indexes match the chart. Apply.Enabled serves
' as the marker for a change not yet applied.
Imports System.Windows.Forms.DataVisualization.Charting

Public Class Operations_Menu

    ''' <summary>
    ''' Clears the optional inputs first so nothing from the previous choice stays visible.
    ''' Two-series operations then show the second series list, derivative and integral need no
    ''' extra input, and any other choice shows the Constant box labelled "Value".
    ''' </summary>
    Private Sub Opp_SelectedIndexChanged(sender As Object, e As EventArgs) Handles Opp.SelectedIndexChanged

        Apply.Text = "Apply"

        Series2_List_Split.Visible = False
        Constant.Visible = False
        Label3.Text = "Series 2"
        Label3.Visible = False

        If Opp.Text = "Subtraction" Or Opp.Text = "Summation" Then
            Constant.Visible = False
            Series2_List_Split.Visible = True
            Label3.Visible = True
            Apply.Enabled = False

        ElseIf Opp.Text = "1st Derivative" Or Opp.Text = "Integral" Then

            Constant.Visible = False
            Apply.Enabled = True
            Apply.Visible = False
            Apply.Text = "Preview"

        Else
            Constant.Visible = True
            Apply.Enabled = True
            Label3.Text = "Value"
            Label3.Visible = True

        End If

        ' Apply ends up enabled whichever branch ran, so OK treats the newly chosen operation as
        ' pending.
        Apply.Enabled = True

    End Sub

    Private Sub Cancel_Button_Click(sender As Object, e As EventArgs) Handles Cancel_Button.Click

        Me.Hide()
    End Sub

    ''' <summary>
    ''' Two-series operations only run from here, once the two chosen series differ; other
    ''' operations run here only if Apply still marks them as pending.
    ''' </summary>
    Private Sub OkButton_Click(sender As Object, e As EventArgs) Handles OkButton.Click

        If Opp.Text = "Subtraction" Or Opp.Text = "Summation" Then

            If Series1_List_Split.Text = Series2_List_Split.Text Then
                MsgBox("Series 1 and 2 must be different!", MsgBoxStyle.Critical)
                Exit Sub
            Else
                Sum_Subtract()
            End If


        Else

            ' Apply_Click disables Apply after it succeeds, so a multiplication already applied is
            ' not scaled a second time here.
            If Apply.Enabled = True Then
                Apply_Click(sender, e)
            End If

        End If

        RecordNewTempFile()

        Me.Hide()

    End Sub

    ''' <summary>
    ''' Walks the series with fewer points, takes the other series' value at each point's X, and
    ''' stores their sum or difference in a new series. That value comes from an exact X match or
    ''' from a straight line through the two neighbouring points that bracket X. Points outside the
    ''' other series' X range find no bracket and are skipped, so the result covers only the shared
    ''' X range.
    ''' </summary>
    Sub Sum_Subtract()

        Dim YBSeries(2), YSeries As String
        Dim count_series As Integer
        Dim Sn As Integer
        Dim NFound, i1 As Integer
        Dim i1_max, i2_min, i2 As Short
        Dim ibSerief(2) As Integer

        Dim X, X1, X11, X12, X2, X21, X22 As Double
        Dim Y, Y1, Y11, Y12, Y2, Y21, Y22 As Double

        Dim interpS As Integer
        Dim slope, intercept As Double

        On Error GoTo LabelErr

        If CountSeries = 1 Then
            MsgBox("This mathematical operation is only valid when more than one series is open.", MsgBoxStyle.Critical)
            Exit Sub
        End If

        YBSeries(1) = Series1_List_Split.Text
        YBSeries(2) = Series2_List_Split.Text

        ibSerief(1) = Serie_Nub(YBSeries(1))
        ibSerief(2) = Serie_Nub(YBSeries(2))

        ' The series with fewer points, or the second on a tie, becomes the outer series i1, and
        ' its X values become the X values of the result; i2_min is the series searched.
        If NPoints(ibSerief(1)) > NPoints(ibSerief(2)) Then
            i1 = 2 : i2_min = 1
        Else
            i1 = 1 : i2_min = 2
        End If

        ' Str puts a space before a positive number, giving names such as "Subtraction 2". One
        ' pass over SeriesName raises the suffix each time the current candidate is already taken.
        count_series = 1
        YSeries = "Subtraction" + Str(count_series)

        If Opp.Text = "Subtraction" Then
            For Sn = 1 To CountSeries
                If YSeries = SeriesName(Sn) Then
                    count_series = count_series + 1
                    YSeries = "Subtraction" + Str(count_series)
                End If
            Next Sn
        End If

        If Opp.Text = "Summation" Then
            count_series = 1
            YSeries = "Sum" + Str(count_series)
            For Sn = 1 To CountSeries
                If YSeries = SeriesName(Sn) Then
                    count_series = count_series + 1
                    YSeries = "Sum" + Str(count_series)
                End If
            Next Sn
        End If

        ' Adding to the chart and the shared tables together keeps index CountSeries pointing at
        ' this series' name and colour.
        Form1.Chart1.Series.Add(YSeries)
        CountSeries = CountSeries + 1
        SeriesName(CountSeries) = YSeries
        Form1.Chart1.Series(YSeries).Color = chtColor(CountSeries)
        Form1.Drawitems_series(CountSeries)

        NFound = 0

        For Sn = 0 To Form1.Chart1.Series(YBSeries(i1)).Points.Count - 1
            X1 = Form1.Chart1.Series(YBSeries(i1)).Points(Sn).XValue
            Y1 = Form1.Chart1.Series(YBSeries(i1)).Points(Sn).YValues(0)

            ' i2 becomes 1 after a point below X1 and 2 when a point above follows; i1_max becomes
            ' 1 after a point above and 2 when one below follows. Either completed pair means X1
            ' is bracketed, whether the searched series runs up or down in X.
            interpS = 0 : i2 = 0 : i1_max = 0

            For Sn2 = NFound To Form1.Chart1.Series(YBSeries(i2_min)).Points.Count - 1

                X2 = Form1.Chart1.Series(YBSeries(i2_min)).Points(Sn2).XValue
                Y2 = Form1.Chart1.Series(YBSeries(i2_min)).Points(Sn2).YValues(0)

                If X1 = X2 Then
                    X = X2 : Y = Y2 : interpS = 1
                    Exit For
                End If


                If X2 < X1 And i2 < 2 Then
                    X11 = X2 : Y11 = Y2
                    If i2 = 0 Then i2 = 1
                    If i1_max = 1 Then i1_max = 2

                ElseIf X2 > X1 Then
                    X12 = X2 : Y12 = Y2
                    If i2 = 1 Then i2 = 2
                    If i1_max = 0 Then i1_max = 1
                End If

                ' Example: below (1, 2) and above (3, 6) give slope 2 and intercept 0, so X1 = 2
                ' gets Y = 4.
                If i2 = 1 And i1_max = 2 Then
                    slope = (Y12 - Y11) / (X12 - X11)
                    intercept = Y11 - slope * X11
                    X = X1 : Y = slope * X + intercept : interpS = 1
                    Exit For
                End If

                If i2 = 2 And i1_max = 1 Then
                    slope = (Y12 - Y11) / (X12 - X11)
                    intercept = Y11 - slope * X11
                    X = X1 : Y = slope * X + intercept : interpS = 1
                    Exit For
                End If

            Next Sn2
10:
            NFound = NFound - 20
            If NFound < 0 Then NFound = 0

            ' Y1 belongs to the outer series and Y to the searched one, so swapping the operands
            ' when i1 = 2 keeps every difference as series 1 minus series 2.
            If interpS = 1 Then
                If Opp.Text = "Subtraction" Then
                    If i1 = 1 Then Form1.Chart1.Series(YSeries).Points.AddXY(X1, Y1 - Y)
                    If i1 = 2 Then Form1.Chart1.Series(YSeries).Points.AddXY(X1, Y - Y1)
                End If
                If Opp.Text = "Summation" Then
                    If i1 = 1 Then Form1.Chart1.Series(YSeries).Points.AddXY(X1, Y1 + Y)
                    If i1 = 2 Then Form1.Chart1.Series(YSeries).Points.AddXY(X1, Y + Y1)
                End If

            End If

        Next Sn

        Check_Limits()
        ' The spline type is replaced at once: Line below 10000 for ntotal, FastLine from there
        ' up.
        Form1.Chart1.Series(YSeries).ChartType = SeriesChartType.Spline
        Form1.Chart1.Series(YSeries).MarkerStyle = MarkerStyle.None

        If ntotal < 10000 Then
            Form1.Chart1.Series(YSeries).ChartType = SeriesChartType.Line
        Else
            Form1.Chart1.Series(YSeries).ChartType = SeriesChartType.FastLine
        End If

        ' Resetting zoom and auto values makes the axes rescale to include the new series.
        Form1.Chart1.ChartAreas(0).AxisX.ScaleView.ZoomReset()
        Form1.Chart1.ChartAreas(0).AxisY.ScaleView.ZoomReset()

        Form1.Chart1.ResetAutoValues()
        Exit Sub

' Any runtime error in this routine ends here, after the new series may already have been added to
' the chart.
LabelErr:
20:
        MsgBox("Sorry! Something went wrong. Please try again.")
    End Sub

    ''' <summary>
    ''' Copies the selected series into arrays first, so the results can be computed from the
    ''' original values even when that series is then cleared and rewritten.
    ''' </summary>
    Private Sub Apply_Click(sender As Object, e As EventArgs) Handles Apply.Click
        Dim YSeries, YISeries As String
        Dim SerieI As Integer
        Dim Nvalues As Integer
        Dim Sn As Integer
        Dim X(), Y() As Double
        Dim X1, Y1 As Double

        On Error GoTo LabelErr

        YSeries = Series1_List_Split.Text
        SerieI = Serie_Nub(YSeries)

        Nvalues = Form1.Chart1.Series(YSeries).Points.Count
        ' ReDim bounds are inclusive, so each array has Nvalues + 1 slots, of which 0 to Nvalues -
        ' 1 are filled.
        ReDim X(Nvalues)
        ReDim Y(Nvalues)

        For Sn = 0 To Form1.Chart1.Series(YSeries).Points.Count - 1
            X(Sn) = Form1.Chart1.Series(YSeries).Points(Sn).XValue
            Y(Sn) = Form1.Chart1.Series(YSeries).Points(Sn).YValues(0)
        Next Sn

        If Opp.Text = "1st Derivative" Or Opp.Text = "Integral" Then

            If Opp.Text = "1st Derivative" Then
                YISeries = "1st Derivative"
            Else
                YISeries = "Integral"
            End If

            'create series if it does not exist
            If Form1.Series_Exist(YISeries) = False Then
                ' A new result series is registered in the shared tables under the next
                ' CountSeries index, like the results of Sum_Subtract.
                Form1.Chart1.Series.Add(YISeries)
                Form1.Chart1.Series(YISeries).Points.Clear()
                Form1.Chart1.Series(YISeries).ChartType = SeriesChartType.Line
                Form1.Chart1.Series(YISeries).MarkerStyle = MarkerStyle.None
                CountSeries = CountSeries + 1
                NPoints(CountSeries) = 0
                If Opp.Text = "1st Derivative" Then
                    SeriesName(CountSeries) = YISeries
                End If
                If Opp.Text = "Integral" Then
                    SeriesName(CountSeries) = YISeries
                End If
                Form1.Chart1.Series(SeriesName(CountSeries)).Color = chtColor(CountSeries)
                Form1.Drawitems_series(CountSeries)
            End If

            ' Clearing first lets a repeated preview replace the earlier result and not add to it.
            Form1.Chart1.Series(YISeries).Points.Clear()

            If Opp.Text = "1st Derivative" Then
                ' Each adjacent pair gives its slope at their X midpoint: (0, 0) and (2, 4) give
                ' the point (1, 2). Pairs with equal X are skipped to avoid dividing by zero.
                For Sn = 1 To Nvalues - 1
                    X1 = (X(Sn) + X(Sn - 1)) / 2
                    If X(Sn) - X(Sn - 1) = 0 Then
                    Else
                        Y1 = (Y(Sn) - Y(Sn - 1)) / (X(Sn) - X(Sn - 1))
                        Form1.Chart1.Series(YISeries).Points.AddXY(X1, Y1)
                    End If
                Next Sn
            Else
                'integral 
                Y1 = 0
                ' A running trapezoid sum placed at midpoints: (0, 1) and (2, 3) add 0.5 * (1 + 3)
                ' * 2 = 4 at X = 1.
                For Sn = 1 To Nvalues - 1
                    X1 = (X(Sn) + X(Sn - 1)) / 2
                    Y1 = Y1 + 0.5 * ((Y(Sn - 1) + Y(Sn)) * (X(Sn) - X(Sn - 1)))
                    Form1.Chart1.Series(YISeries).Points.AddXY(X1, Y1)
                Next Sn
            End If

            MinXTot = Form1.Chart1.ChartAreas(0).AxisX.Minimum
            MaxXTot = Form1.Chart1.ChartAreas(0).AxisX.Maximum
            max = Form1.Chart1.ChartAreas(0).AxisY.Maximum
            min = Form1.Chart1.ChartAreas(0).AxisY.Minimum
            ' Records Nvalues - 1 points, the count of adjacent pairs.
            NPoints(Serie_Nub(YISeries)) = Nvalues - 1
            Apply.Enabled = False
        ElseIf Opp.Text = "Multiplication" Or Opp.Text = "Division" Then

            ' Val gives 0 for an empty or non-numeric value, and dividing by it would leave only
            ' infinite values, so the series is kept.
            If Opp.Text = "Division" And Val(Constant.Text) = 0 Then
                MsgBox("Please enter a value other than zero to divide by.", MsgBoxStyle.Critical)
                Exit Sub
            End If
            ' Multiplication and division overwrite the selected series in place and create no new
            ' series.
            Form1.Chart1.Series(YSeries).Points.Clear()
            For Sn = 0 To Nvalues - 1
                If Opp.Text = "Multiplication" Then
                    Form1.Chart1.Series(YSeries).Points.AddXY(X(Sn), Y(Sn) * Val(Constant.Text))
                End If
                If Opp.Text = "Division" Then
                    Form1.Chart1.Series(YSeries).Points.AddXY(X(Sn), Y(Sn) / Val(Constant.Text))
                End If
            Next Sn

        End If

        Check_Limits()
        ' Disabling Apply marks the change as done; OkButton_Click reads this to decide whether to
        ' run Apply_Click again.
        Apply.Enabled = False
        Form1.Chart1.ChartAreas(0).AxisX.ScaleView.ZoomReset()
        Form1.Chart1.ChartAreas(0).AxisY.ScaleView.ZoomReset()
        Form1.Chart1.ResetAutoValues()
        RecordNewTempFile()
        Exit Sub
' Apply is disabled after an error too, so OK does not retry the failed operation.
LabelErr:
10:
        MsgBox("Sorry! Something went wrong. Please try again.")
        Apply.Enabled = False
    End Sub

    ''' <summary>
    ''' Any new input choice re-enables Apply, marking the operation as pending for Apply or OK.
    ''' </summary>
    Private Sub Series1_List_Split_SelectedIndexChanged(sender As Object, e As EventArgs) Handles Series1_List_Split.SelectedIndexChanged
        Apply.Enabled = True
    End Sub

    Private Sub Constant_TextChanged(sender As Object, e As EventArgs) Handles Constant.TextChanged
        Apply.Enabled = True
    End Sub

    Private Sub Series2_List_Split_SelectedIndexChanged(sender As Object, e As EventArgs) Handles Series2_List_Split.SelectedIndexChanged
        Apply.Enabled = True
    End Sub


End Class
