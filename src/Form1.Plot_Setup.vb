Imports System.Windows.Forms.DataVisualization.Charting

Partial Public Class Form1
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Lists series i in Series_list and selects it, so that Series_list.Text names a plotted
    ''' series after every load. The DrawItem handler paints the entry in chtColor(i).
    ''' </summary>
    Public Sub Drawitems_series(ByVal i As Integer)
        Series_list.Items.Add(SeriesName(i))
        Series_list.Text = SeriesName(i)
    End Sub

    ''' <summary>
    ''' Any error while painting an entry jumps to label 10, which leaves that entry unpainted
    ''' instead of stopping the list from drawing. The brush colour comes from the series number
    ''' that Serie_Nub returns for the item's name, not from the entry's position in the list. An
    ''' Index of -1 means there is no item to paint.
    ''' </summary>
    Private Sub Series_list_DrawItem(ByVal sender As Object, ByVal e As DrawItemEventArgs) Handles Series_list.DrawItem
        On Error GoTo 10
        If e.Index = -1 Then Exit Sub
        e.DrawBackground()
        e.Graphics.DrawString(Series_list.Items(e.Index), Series_list.Font, New SolidBrush(chtColor(Serie_Nub(Series_list.Items(e.Index)))), e.Bounds.Left, e.Bounds.Top)
10:
    End Sub

    ''' <summary>
    ''' Keeps the line size for the next start, which Form1_Load reads back, and ends the program.
    ''' </summary>
    Public Sub Close_Program()
        ' End stops the program at once and skips the form's closing and Dispose, so the setting
        ' has to be saved before it.
        SaveSetting("MyApp", "Main", "LineSize", LineSize.Text)
        End
    End Sub

    ''' <summary>
    ''' Gives the MAX-MIN peak series their crosses back after the other series changed type.
    ''' </summary>
    Public Sub Check_MaxMin_Presence()
        Dim seg As String()
        ' The series tables are 1-based, so slots 1 to CountSeries hold the plotted series. A
        ' series is treated as peak output when the first space-separated word of its name is
        ' "MAX-MIN", which matches the names FindPeaks gives it.
        For k As Integer = 1 To CountSeries
            seg = Split(SeriesName(k), " ")
            If seg(0) = "MAX-MIN" Then
                Chart1.Series(SeriesName(k)).ChartType = SeriesChartType.Point
                Chart1.Series(SeriesName(k)).MarkerStyle = MarkerStyle.Cross
                ' Uses the same size as FindPeaks, so LineSize 1 gives 20 here too.
                Chart1.Series(SeriesName(k)).MarkerSize = LineSize.Value * 20
            End If
        Next k
    End Sub

    Private Sub OpenToolStripMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs) Handles OpenToolStripMenuItem.Click, ToolStripOpen.Click
        ' The files are picked with "Select File(s)" in Open_file, and replace the series plotted.
        Call Form_Off()
        ' This handler sets Finput 0, and the Add handler sets 1; apart from the caption, that is
        ' the only difference between the two.
        Finput = 0
        Index_temp = 0
        Open_file.Text = "Open File"
        ' Show does not block, so the main form is disabled to keep input on Open_file until the
        ' main form is enabled again.
        Me.Enabled = False
        Open_file.Show()
    End Sub

    Private Sub AddToolStripMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs) Handles AddToolStripMenuItem.Click
        ' Form_Off is not called here, so the series already plotted stay and the new ones are
        ' added to them.
        Finput = 1
        Open_file.Text = "Add New Series"
        Me.Enabled = False
        Open_file.Show()
    End Sub

    Private Sub CloseToolStripMenuItem1_Click(ByVal sender As Object, ByVal e As EventArgs) Handles CloseToolStripMenuItem1.Click
        Call Form_Off()
        Index_temp = 0
    End Sub

    Private Sub Close_series_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Close_series.Click
        If MsgBox("Remove series " & Series_list.Text & " ?", MsgBoxStyle.YesNo) = vbNo Then Exit Sub
        ' The selected list text is used as the chart series name, so the list entry and the
        ' series must have the same name.
        Clean_series(Chart1.Series.Item(Series_list.Text))
    End Sub

    Private Sub ExitToolStripMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs) Handles ExitToolStripMenuItem.Click
        Me.Close()
    End Sub

    Private Sub RadioLine_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles RadioLine.CheckedChanged, RadioScatter.CheckedChanged, RadioSpline.CheckedChanged, RadioColumn.CheckedChanged
        ' Form_On sets every series to the type of the checked button; the button being
        ' unchecked leaves it to the other one.
        If CountSeries = 0 Or sender.Checked = False Then Exit Sub
        Form_On(False)
    End Sub

    Private Sub CheckBox1_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles CheckBox1.CheckedChanged
        For i = 1 To CountSeries
            ' Applies the legend setting to every registered series, MAX-MIN peak series included.
            Chart1.Series(SeriesName(i)).IsVisibleInLegend = CheckBox1.Checked
        Next
    End Sub

    Private Sub ComboLegend_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles ComboLegend.SelectedIndexChanged
        ' The combo text has to spell a Docking member name, such as Top or Right, for Parse to
        ' map it.
        Chart1.Legends(0).Docking = [Enum].Parse(GetType(Docking), ComboLegend.Text)
    End Sub

    Private Sub CheckInvX_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles CheckInvX.CheckedChanged
        Chart1.ChartAreas(0).AxisX.IsReversed = CheckInvX.Checked
    End Sub

    Private Sub CheckInvY_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles CheckInvY.CheckedChanged
        Chart1.ChartAreas(0).AxisY.IsReversed = CheckInvY.Checked
    End Sub

    Private Sub ComboXscale_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles ComboXscale.SelectedIndexChanged
        ' Any text other than "Logarithmic" gives a linear axis.
        Chart1.ChartAreas(0).AxisX.IsLogarithmic = (ComboXscale.Text = "Logarithmic")
    End Sub

    Private Sub ComboYscale_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles ComboYscale.SelectedIndexChanged
        Chart1.ChartAreas(0).AxisY.IsLogarithmic = (ComboYscale.Text = "Logarithmic")
    End Sub

    Private Sub ComboGrid_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles ComboGrid.SelectedIndexChanged
        ' Both axes take the same grid colour, looked up by its colour name.
        Chart1.ChartAreas(0).AxisX.MajorGrid.LineColor = Color.FromName(ComboGrid.Text)
        Chart1.ChartAreas(0).AxisY.MajorGrid.LineColor = Color.FromName(ComboGrid.Text)
    End Sub

    Private Sub ComboBackgroud_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles ComboBackgroud.SelectedIndexChanged
        Chart1.ChartAreas(0).BackColor = Color.FromName(ComboBackgroud.Text)
    End Sub

    Private Sub ToolStripZoomOut_Click(ByVal sender As Object, ByVal e As EventArgs) Handles ToolStripZoomOut.Click
        ' ZoomReset(0) clears every stored zoom level at once, so the axes go back to the full
        ' view rather than one step back.
        Chart1.ChartAreas(0).AxisX.ScaleView.ZoomReset(0)
        Chart1.ChartAreas(0).AxisY.ScaleView.ZoomReset(0)
        Scale_Format()
    End Sub

    Private Sub ToolStripButton2_Click(ByVal sender As Object, ByVal e As EventArgs) Handles ToolStripButton2.Click
        ' Apply_Changes maps list item i - 1 to series i.
        Edit_Legend.ListBox.Items.Clear()
        ' Fills the list in series order, so list position i - 1 refers to series i.
        For i = 1 To CountSeries
            Edit_Legend.ListBox.Items.Add(SeriesName(i))
        Next
        Me.Enabled = False
        Edit_Legend.Show()
    End Sub

    Private Sub ToolStripButton3_Click(ByVal sender As Object, ByVal e As EventArgs) Handles ToolStripButton3.Click
        ' Str puts a leading space before values that are not negative, so each limit box starts
        ' with that space.
        ChartLimits.Xmin.Text = Str(Chart1.ChartAreas(0).AxisX.Minimum)
        ChartLimits.Xmax.Text = Str(Chart1.ChartAreas(0).AxisX.Maximum)
        ChartLimits.Ymin.Text = Str(Chart1.ChartAreas(0).AxisY.Minimum)
        ChartLimits.Ymax.Text = Str(Chart1.ChartAreas(0).AxisY.Maximum)
        ' The main form is not disabled here, unlike for Open_file and Edit_Legend, so it stays
        ' usable while ChartLimits is open.
        ChartLimits.Show()
    End Sub

End Class
