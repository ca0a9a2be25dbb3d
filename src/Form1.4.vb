Imports System.Windows.Forms.DataVisualization.Charting


Partial Public Class Form1
    Inherits System.Windows.Forms.Form

#Region " Windows Form Designer generated code "

#End Region

    ''' <summary>
    ''' Any error ends the loop, so series after the failing one keep their previous width. The
    ''' highlighted series is drawn at 10x the spinner value and the others at 4x. For a value of 2,
    ''' that gives 20 and 8.
    ''' </summary>
    Public Sub Series_Size(Optional ByVal Erros As Boolean = False)
        Erros = False
        On Error GoTo 10
        For i As Integer = 1 To CountSeries
            If CheckHighlight.Checked = True And Series_list.Text = SeriesName(i) Then
                Chart1.Series(SeriesName(i)).BorderWidth = LineSize.Value * 10
                ' Marker size is changed only while Point_Type is enabled, so series drawn as
                ' lines keep their marker size.
                If Point_Type.Enabled = True Then Chart1.Series(SeriesName(i)).MarkerSize = LineSize.Value * 10
            Else
                Chart1.Series(SeriesName(i)).BorderWidth = LineSize.Value * 4
                If Point_Type.Enabled = True Then Chart1.Series(SeriesName(i)).MarkerSize = LineSize.Value * 4
            End If
        Next i
        Exit Sub
10:
        Erros = True

    End Sub

    Private Sub LineSize_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles LineSize.ValueChanged

        Dim Erros As Boolean
        Series_Size(Erros)


    End Sub

    Private Sub SaveButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SaveButton.Click

        ' While the title still shows the default text, saving goes through the menu save handler
        ' instead of writing to strFileName.
        If Text = "EasyGraph 2.0" Then
            SaveToolStripMenuItem_Click(sender, e)
            Exit Sub
        End If
        Save_Load_Project.Save_Project(strFileName)

    End Sub

    Private Sub SaveRichText_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SaveRichText.Click

        Dim Sfile As New SaveFileDialog()
        Sfile.DefaultExt = "*.rtf"
        Sfile.Filter = "RTF Files|*.rtf"
        If Sfile.ShowDialog = DialogResult.OK And Sfile.FileName.Length > 0 Then
            Me.RichTextBox1.SaveFile(Sfile.FileName, RichTextBoxStreamType.PlainText)
        End If

    End Sub

    Private Sub ComboFont_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ComboFont.SelectedIndexChanged
        Change_Font()
    End Sub

    Private Sub ComboSize_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ComboSize.SelectedIndexChanged
        Change_Font()
    End Sub
    Public Sub Change_Font()

        ' ComboSize.Text is converted to Single. Text that is not a number throws here, before any
        ' font has been changed.
        Dim sizes As Single = ComboSize.Text

        ' Auto-fit is turned off so the chart does not shrink or rotate labels and override the
        ' chosen size.
        Chart1.ChartAreas(0).AxisX.LabelAutoFitStyle = LabelAutoFitStyles.None
        Chart1.ChartAreas(0).IsSameFontSizeForAllAxes = True
        ' Axis labels use the regular style, while axis titles and the legend use bold, all at the
        ' same size.
        Chart1.ChartAreas(0).AxisY2.LabelStyle.Font = New Drawing.Font(ComboFont.Text, sizes, Drawing.FontStyle.Regular)
        Chart1.ChartAreas(0).AxisY.LabelStyle.Font = New Drawing.Font(ComboFont.Text, sizes, Drawing.FontStyle.Regular)
        Chart1.ChartAreas(0).AxisX.LabelStyle.Font = New Drawing.Font(ComboFont.Text, sizes, Drawing.FontStyle.Regular)
        Chart1.ChartAreas(0).AxisX.TitleFont = New Drawing.Font(ComboFont.Text, sizes, Drawing.FontStyle.Bold)
        Chart1.ChartAreas(0).AxisY.TitleFont = New Drawing.Font(ComboFont.Text, sizes, Drawing.FontStyle.Bold)
        Chart1.ChartAreas(0).AxisY2.TitleFont = New Drawing.Font(ComboFont.Text, sizes, Drawing.FontStyle.Bold)
        Chart1.Legends(0).TitleFont = New Drawing.Font(ComboFont.Text, sizes, Drawing.FontStyle.Bold)
        Chart1.Legends(0).Font = New Drawing.Font(ComboFont.Text, sizes, Drawing.FontStyle.Bold)

    End Sub

    Private Sub Default_color_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Default_color.Click

        ComboFont.Text = "Microsoft Sans Serif"
        ComboFont.Refresh()
        ' Str gives " 8" with a leading space. That still converts when Change_Font reads the
        ' size.
        ComboSize.Text = Str(8)
        ComboSize.Refresh()
        ComboGrid.Text = "Gainsboro"
        ComboGrid.Refresh()
        ComboBackgroud.Text = "White"
        ComboBackgroud.Refresh()

        ' The restored defaults are written at once, so they also apply the next time the settings
        ' are loaded.
        SaveSetting("MyApp", "Main", "ComboFont", Me.ComboFont.Text)
        SaveSetting("MyApp", "Main", "ComboSize", Me.ComboSize.Text)
        SaveSetting("MyApp", "Main", "ComboGrid", Me.ComboGrid.Text)
        SaveSetting("MyApp", "Main", "ComboBackgroud", Me.ComboBackgroud.Text)

    End Sub

    Private Sub Save_colors_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Save_colors.Click

        ' Font, size, grid colour and background are stored per user under the "MyApp"/"Main"
        ' section.
        SaveSetting("MyApp", "Main", "ComboFont", Me.ComboFont.Text)
        SaveSetting("MyApp", "Main", "ComboSize", Me.ComboSize.Text)
        SaveSetting("MyApp", "Main", "ComboGrid", Me.ComboGrid.Text)
        SaveSetting("MyApp", "Main", "ComboBackgroud", Me.ComboBackgroud.Text)

    End Sub

    Private Sub CheckAssociationsToolStripMenuItem_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckAssociationsToolStripMenuItem.Click

        Dim AssociationCzech As Boolean
        AssociationCzech = (MsgBox("Do you want EasyGraph to be your default program for *.egf files?", MsgBoxStyle.YesNo) = MsgBoxResult.Yes)
        If AssociationCzech = True Then
            CheckAssociation()
        End If
    End Sub
    Private Sub NormalizeToolStripMenuItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles NormalizeToolStripMenuItem1.Click
        Normalizar_Click(sender, e)
    End Sub

    Private Sub NormalizeAllToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles NormalizeAllToolStripMenuItem.Click
        Norm_All_Click(sender, e)
    End Sub

    Private Sub Integrate_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Integrate.Click

        ' Tab 2 holds the tool selector, and setting ComboBox1 to "Integration" picks the
        ' integration tool there.
        TabComments.SelectedIndex = 2
        ComboBox1.Text = "Integration"

    End Sub
    Private Sub IntegrateToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles IntegrateToolStripMenuItem.Click

        TabComments.SelectedIndex = 2
        ComboBox1.Text = "Integration"

    End Sub
    Private Sub CheckHighlight_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckHighlight.CheckedChanged

        Dim Erros As Boolean
        ' Toggling the highlight recomputes every series width.
        Series_Size(Erros)

    End Sub

    Private Sub CutBeforePositionToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CutBeforePositionToolStripMenuItem.Click
        Dim x_pos As Double
        Dim n1_pos, i, j As Integer

        Dim SerieIndex As Integer = 0
        Dim ForSerieName As String = Nothing
        Dim ChartAreaName As String = Nothing

        Try
            ' The series under PosX/PosY becomes the target. When the hit test finds no series,
            ' the exception is swallowed and the series already selected in Series_list is used.
            Dim hti As HitTestResult = Chart1.HitTest(PosX, PosY)
            SerieIndex = hti.PointIndex
            ForSerieName = hti.Series.Name
            ChartAreaName = hti.ChartArea.Name
            Series_list.Text = ForSerieName
        Catch ex As Exception
        End Try
        Series_list.Refresh()

        Dim nome As String = Series_list.Text
        j = 0
Iniciar:
        ' x_value.Text must contain "=", because the default for the prompt is taken from the text
        ' after it.
        Dim res() As String = Strings.Split(x_value.Text, "=")

        ' Cancel returns an empty string, and Val turns that into 0. A result of 0 ends the
        ' command, so a cut at x = 0 cannot be entered.
        x_pos = Val(InputBox("Remove data from series " + nome + ", for x values below?", "Delete Data", res(1)))
        If x_pos = 0 Then Exit Sub

        ' Copying starts one past the index DataPosition returns, so the point at that index is
        ' removed along with everything before it.
        n1_pos = DataPosition(nome, x_pos) + 1
        If n1_pos < 0 Then Exit Sub

Definir:
        Dim n_serie As Integer = Serie_Nub(nome)

        ' Both arrays have one spare slot. Filling starts at index 1 because j is incremented
        ' before each write, and index 0 stays unused.
        Dim xvalue(NPoints(n_serie)), yvalue(NPoints(n_serie)) As Double
        Dim MaxX_ser, MinX_ser, MaxY_ser, MinY_ser As Double

        ' The new limits for the series come only from the points that are kept, and the first
        ' kept point seeds them. If no point lies past n1_pos, the series is emptied and its
        ' limits are left at 0.
        For i = n1_pos To (NPoints(n_serie) - 1)
            j += 1
            xvalue(j) = Chart1.Series(nome).Points(i).XValue
            yvalue(j) = Chart1.Series(nome).Points(i).YValues(0)
            If i = n1_pos Then
                MaxX_ser = xvalue(j)
                MinX_ser = xvalue(j)
                MaxY_ser = yvalue(j)
                MinY_ser = yvalue(j)
            Else
                If MaxX_ser < xvalue(j) Then MaxX_ser = xvalue(j)
                If MinX_ser > xvalue(j) Then MinX_ser = xvalue(j)
                If MaxY_ser < yvalue(j) Then MaxY_ser = yvalue(j)
                If MinY_ser > yvalue(j) Then MinY_ser = yvalue(j)
            End If
        Next

        Chart1.Series(nome).Points.Clear()
        For i = 1 To j
            Chart1.Series(nome).Points.AddXY(xvalue(i), yvalue(i))
        Next

        MaxY(n_serie) = MaxY_ser
        MinY(n_serie) = MinY_ser
        MaxX(n_serie) = MaxX_ser
        MinX(n_serie) = MinX_ser
        NPoints(n_serie) = j

        ' The overall point count and the X/Y extremes are rebuilt from every series, with series
        ' 1 seeding them, because the trimmed series may have held the old global limits.
        ntotal = 0
        For r As Integer = 1 To CountSeries
            ntotal = ntotal + NPoints(r)

            If r = 1 Then
                max = MaxY(r)
                min = MinY(r)

                MaxXTot = MaxX(r)
                MinXTot = MinX(r)

            Else
                If max < MaxY(r) Then max = MaxY(r)

                If min > MinY(r) Then min = MinY(r)

                If MaxXTot < MaxX(r) Then MaxXTot = MaxX(r)

                If MinXTot > MinX(r) Then MinXTot = MinX(r)
            End If
        Next r

        ' Check_Limits and RecordNewTempFile run only after the per-series and overall limits have
        ' been refreshed.
        Check_Limits()
        RecordNewTempFile()

    End Sub
    Private Sub CutAfterPositionToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CutAfterPositionToolStripMenuItem.Click
        Dim x_pos As Double
        Dim n1_pos, i, j As Integer

        Dim SerieIndex As Integer = 0
        Dim ForSerieName As String = Nothing
        Dim ChartAreaName As String = Nothing

        Try
            Dim hti As HitTestResult = Chart1.HitTest(PosX, PosY)
            SerieIndex = hti.PointIndex
            ForSerieName = hti.Series.Name
            ChartAreaName = hti.ChartArea.Name
            Series_list.Text = ForSerieName
        Catch ex As Exception
        End Try
        Series_list.Refresh()

        Dim nome As String = Series_list.Text
        j = 0
Iniciar:

        Dim res() As String = Strings.Split(x_value.Text, "=")

        x_pos = Val(InputBox("Remove data from series " + nome + ", for x values above?", "Delete Data", res(1)))
        If x_pos = 0 Then Exit Sub

        ' Only a negative index ends the command here. The index is not used for copying: the loop
        ' below decides where the cut falls.
        n1_pos = DataPosition(nome, x_pos)
        If n1_pos < 0 Then Exit Sub

Definir:
        Dim n_serie As Integer = Serie_Nub(nome)

        Dim xvalue(NPoints(n_serie)), yvalue(NPoints(n_serie)) As Double
        Dim MaxX_ser, MinX_ser, MaxY_ser, MinY_ser As Double

        For i = 0 To (NPoints(n_serie) - 1)
            j += 1
            xvalue(j) = Chart1.Series(nome).Points(i).XValue
            yvalue(j) = Chart1.Series(nome).Points(i).YValues(0)
            If i = 0 Then
                MaxX_ser = xvalue(j)
                MinX_ser = xvalue(j)
                MaxY_ser = yvalue(j)
                MinY_ser = yvalue(j)
            Else
                If MaxX_ser < xvalue(j) Then MaxX_ser = xvalue(j)
                If MinX_ser > xvalue(j) Then MinX_ser = xvalue(j)
                If MaxY_ser < yvalue(j) Then MaxY_ser = yvalue(j)
                If MinY_ser > yvalue(j) Then MinY_ser = yvalue(j)
            End If
            ' Copying stops at the first point, in stored order, whose x reaches x_pos, and that
            ' point is kept. For x = 1, 2, 3, 4, 5 and x_pos = 3.5, the points 1, 2, 3 and 4
            ' remain.
            If xvalue(j) >= x_pos Then Exit For
        Next

10:
        Chart1.Series(nome).Points.Clear()
        For i = 1 To j
            Chart1.Series(nome).Points.AddXY(xvalue(i), yvalue(i))
        Next

        MaxY(n_serie) = MaxY_ser
        MinY(n_serie) = MinY_ser
        MaxX(n_serie) = MaxX_ser
        MinX(n_serie) = MinX_ser
        NPoints(n_serie) = j

        ntotal = 0
        For r As Integer = 1 To CountSeries
            ntotal = ntotal + NPoints(r)

            If r = 1 Then
                max = MaxY(r)
                min = MinY(r)

                MaxXTot = MaxX(r)
                MinXTot = MinX(r)

            Else
                If max < MaxY(r) Then max = MaxY(r)
                If min > MinY(r) Then min = MinY(r)
                If MaxXTot < MaxX(r) Then MaxXTot = MaxX(r)
                If MinXTot > MinX(r) Then MinXTot = MinX(r)
            End If
        Next r

        Check_Limits()
        RecordNewTempFile()

    End Sub

    Private Sub Cut_right_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cut_right.Click
        CutAfterPositionToolStripMenuItem_Click(sender, e)
    End Sub

    Private Sub Cut_Left_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cut_Left.Click
        CutBeforePositionToolStripMenuItem_Click(sender, e)
    End Sub
    Private Sub PositionToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)

        Dim n_serie As String
        Dim n_position As Double
        Dim j As Integer = 0

        n_serie = Series_list.Text

Definir:
        n_position = Val(InputBox("Split serie " + n_serie + " at x value?", "Split Data", Str(x_pos)))

    End Sub

    Private Sub CutBeforeXvalueToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CutBeforeXvalueToolStripMenuItem.Click
        CutBeforePositionToolStripMenuItem_Click(sender, e)
    End Sub

    Private Sub CutAfterXvalueToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CutAfterXvalueToolStripMenuItem.Click
        CutAfterPositionToolStripMenuItem_Click(sender, e)
    End Sub

    Private Sub Split_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SplitToolStripMenuItem.Click
        Split_Menu.Visible = True
        Load_Split()
    End Sub

    Private Sub Series_list_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Series_list.SelectedIndexChanged
        Dim Erros As Boolean
        Series_list.Text = Series_list.SelectedText
        ' Changing the selected series reapplies the highlight widths.
        Series_Size(Erros)
    End Sub

    Private Sub Split_Data_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Split_Data.Click
        Split_Menu.Visible = True
        Load_Split()
        RecordNewTempFile()
    End Sub

    Public Sub Load_Split()
        For i As Integer = 1 To CountSeries
            ' Series_list is read by position from 0, so it must list at least CountSeries entries
            ' in series order.
            Split_Menu.Series_List_Split.Items.Add(Series_list.Items.Item(i - 1))
        Next i

        Split_Menu.Series_List_Split.Text = Series_list.Text

    End Sub

    Private Sub SplitDataToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SplitDataToolStripMenuItem.Click
        Split_Menu.Visible = True
        Load_Split()
    End Sub

    Private Sub MoveUpDownToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MoveUpDownToolStripMenuItem.Click
        MoveUD_Click(sender, e)
    End Sub

    Private Sub MoveLeftRightToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MoveLeftRightToolStripMenuItem.Click
        Move_LR_Click(sender, e)
    End Sub

    Private Sub Move_LR_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Move_LR.Click

        ' Panning runs on a linear X axis, so log scale is switched off and the scale combo entry
        ' is relabelled to match.
        Chart1.ChartAreas(0).AxisX.IsLogarithmic = False
        ComboXscale.Items(ComboXscale.SelectedIndex) = "Linear"

        If Move_LR.Checked = True Then
            Move_LR.Checked = False
            MoveLeftRightToolStripMenuItem.Checked = False
            ' Scrolling and zooming come back only when neither pan mode is still active, because
            ' both modes switch off the same axis settings.
            If MoveUD.Checked = False Then
                Chart1.ChartAreas(0).AxisX.ScrollBar.Enabled = True
                Chart1.ChartAreas(0).AxisY.ScrollBar.Enabled = True
                Chart1.ChartAreas(0).AxisY2.ScrollBar.Enabled = True
                Chart1.ChartAreas(0).AxisX.ScaleView.Zoomable = True
                Chart1.ChartAreas(0).AxisY.ScaleView.Zoomable = True
                Chart1.ChartAreas(0).AxisY2.ScaleView.Zoomable = True
                Chart1.ChartAreas(0).CursorX.SelectionColor = Color.LightGray
                Chart1.ChartAreas(0).CursorY.SelectionColor = Color.LightGray
                Chart1.Cursor = Cursors.Cross
            End If
        Else
            Move_LR.Checked = True
            MoveLeftRightToolStripMenuItem.Checked = True
            Chart1.ChartAreas(0).AxisX.ScrollBar.Enabled = False
            Chart1.ChartAreas(0).AxisY.ScrollBar.Enabled = False
            Chart1.ChartAreas(0).AxisY2.ScrollBar.Enabled = False
            Chart1.ChartAreas(0).AxisX.ScaleView.Zoomable = False
            Chart1.ChartAreas(0).AxisY.ScaleView.Zoomable = False
            Chart1.ChartAreas(0).AxisY2.ScaleView.Zoomable = False
            ' The transparent selection colour hides the selection band while the mouse drags the
            ' plot.
            Chart1.ChartAreas(0).CursorX.SelectionColor = Color.Transparent
            Chart1.ChartAreas(0).CursorY.SelectionColor = Color.Transparent
            Chart1.Cursor = Cursors.Hand
        End If

        Clean_Plot_Click(sender, e)
        Dim Erro As Boolean
        Scale_Format(Erro)

    End Sub
    Private Sub MoveUD_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MoveUD.Click

        ' Panning runs on a linear Y axis, so log scale is switched off and the scale combo entry
        ' is relabelled to match.
        Chart1.ChartAreas(0).AxisY.IsLogarithmic = False
        ComboYscale.Items(ComboYscale.SelectedIndex) = "Linear"

        If MoveUD.Checked = True Then
            MoveUD.Checked = False
            MoveUpDownToolStripMenuItem.Checked = False
            If Move_LR.Checked = False Then
                Chart1.ChartAreas(0).AxisX.ScrollBar.Enabled = True
                Chart1.ChartAreas(0).AxisY.ScrollBar.Enabled = True
                Chart1.ChartAreas(0).AxisY2.ScrollBar.Enabled = True
                Chart1.ChartAreas(0).AxisX.ScaleView.Zoomable = True
                Chart1.ChartAreas(0).AxisY.ScaleView.Zoomable = True
                Chart1.ChartAreas(0).AxisY2.ScaleView.Zoomable = True
                Chart1.ChartAreas(0).CursorX.SelectionColor = Color.LightGray
                Chart1.ChartAreas(0).CursorY.SelectionColor = Color.LightGray
                Chart1.Cursor = Cursors.Cross
                Chart1.ChartAreas(0).CursorX.IsUserSelectionEnabled = True
                Chart1.ChartAreas(0).CursorY.IsUserSelectionEnabled = True
                ' A very small cursor interval lets a selection start and end between points
                ' instead of snapping to whole units.
                Chart1.ChartAreas(0).CursorX.Interval = 0.00001
                Chart1.ChartAreas(0).CursorY.Interval = 0.00001
            End If
        Else
            MoveUD.Checked = True
            MoveUpDownToolStripMenuItem.Checked = True
            Chart1.ChartAreas(0).AxisX.ScrollBar.Enabled = False
            Chart1.ChartAreas(0).AxisY.ScrollBar.Enabled = False
            Chart1.ChartAreas(0).AxisY2.ScrollBar.Enabled = False
            Chart1.ChartAreas(0).AxisX.ScaleView.Zoomable = False
            Chart1.ChartAreas(0).AxisY.ScaleView.Zoomable = False
            Chart1.ChartAreas(0).AxisY2.ScaleView.Zoomable = False
            Chart1.ChartAreas(0).CursorX.SelectionColor = Color.Transparent
            Chart1.ChartAreas(0).CursorY.SelectionColor = Color.Transparent
            Chart1.Cursor = Cursors.Hand
        End If

        Dim Erro As Boolean
        Scale_Format(Erro)
        Clean_Plot_Click(sender, e)

    End Sub
    Private Sub MathematicalOperationsMenu_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MathematicalOperationsMenu.Click
        Operations_Click(sender, e)
    End Sub
    Private Sub Operations_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Operations.Click

        ' Both lists are cleared first so that reopening the dialog does not add the series twice.
        Operations_Menu.Series1_List_Split.Items.Clear()
        Operations_Menu.Series2_List_Split.Items.Clear()

        For i As Integer = 1 To CountSeries
            Operations_Menu.Series1_List_Split.Items.Add(Series_list.Items.Item(i - 1))
        Next i
        Operations_Menu.Series1_List_Split.Text = Series_list.Text

        For i As Integer = 1 To CountSeries
            Operations_Menu.Series2_List_Split.Items.Add(Series_list.Items.Item(i - 1))
        Next i

        ' By default the first two series are paired. With only one series the second list is
        ' disabled. At least one series must exist, since Items(0) is read in both branches.
        If CountSeries > 1 Then
            Operations_Menu.Series1_List_Split.Text = Series_list.Items(0).ToString
            Operations_Menu.Series2_List_Split.Text = Series_list.Items(1).ToString
            Operations_Menu.Series2_List_Split.Enabled = True

        Else
            Operations_Menu.Series1_List_Split.Text = Series_list.Items(0).ToString
            Operations_Menu.Series2_List_Split.Enabled = False
        End If

        Operations_Menu.Visible = True

    End Sub

    Private Sub Chart1_DragEnter(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles Chart1.DragEnter
        ' Only file drops are accepted. Any other dragged data shows the no-drop cursor.
        If (e.Data.GetDataPresent(DataFormats.FileDrop)) Then
            e.Effect = DragDropEffects.Copy
        Else
            e.Effect = DragDropEffects.None
        End If
    End Sub

    Private Sub Chart1_DragDrop(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles Chart1.DragDrop

        If (e.Data.GetDataPresent(DataFormats.FileDrop)) Then
            Dim myFiles() As String = CType(e.Data.GetData(DataFormats.FileDrop), String())

            ' Finput and the dialog caption are set before Open_Explorer_File runs, so the dropped
            ' files are added as new series.
            Finput = 1

            Open_file.Text = "Add New Series"

            ' An empty first path ends the drop without opening anything.
            If myFiles(0) = "" Then Exit Sub

            Open_file.Open_Explorer_File(myFiles, sender, e)

        End If
    End Sub
    Private Sub Form1_DragEnter(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles Me.DragEnter

        If e.Data.GetDataPresent(DataFormats.FileDrop) = True Then
            e.Effect = DragDropEffects.Copy
        Else
            e.Effect = DragDropEffects.None
        End If

    End Sub

End Class
