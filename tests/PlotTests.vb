Imports EasyGraph2

''' <summary>The plot's look and view: scales, reversal, zoom, mouse readout, and the dialogs on the plot.</summary>
<Collection("App")>
Public Class PlotTests

    Private ReadOnly Square As String = App.DataFile("square.txt", Function(x) x * x)

    <Fact>
    Public Sub Log_scale_and_reversed_axis_change_what_the_axis_reports()
        Dim f = App.Form()
        App.Open(f.OpenToolStripMenuItem, Square)
        App.Run(Sub()
                    ' The middle pixel row maps to a y value in the upper range on a linear 0 to
                    ' 2500 axis. On a log axis the same row maps far lower, hence below half.
                    Dim middle = f.Chart1.Height \ 2
                    Dim linear = f.Chart1.ChartAreas(0).AxisY.PixelPositionToValue(middle)
                    f.ComboYscale.Text = "Logarithmic"
                    Assert.True(f.Chart1.ChartAreas(0).AxisY.IsLogarithmic)
                    Assert.True(f.Chart1.ChartAreas(0).AxisY.PixelPositionToValue(middle) < linear / 2)
                    f.ComboYscale.Text = "Linear"
                    Assert.False(f.Chart1.ChartAreas(0).AxisY.IsLogarithmic)

                    ' A quarter of the width in, x is below 25 on the normal axis. Once the axis
                    ' is reversed, that pixel reads above 25.
                    Dim left = f.Chart1.ChartAreas(0).AxisX.PixelPositionToValue(f.Chart1.Width \ 4)
                    f.CheckInvX.Checked = True
                    Assert.True(f.Chart1.ChartAreas(0).AxisX.PixelPositionToValue(f.Chart1.Width \ 4) > 25)
                    Assert.True(left < 25)
                    f.CheckInvX.Checked = False

                    ' Panning on and off sets a log scale back to Linear and keeps both choices.
                    f.ComboXscale.Text = "Logarithmic"
                    f.ComboYscale.Text = "Logarithmic"
                    f.Move_LR.PerformClick()
                    f.Move_LR.PerformClick()
                    f.MoveUD.PerformClick()
                    f.MoveUD.PerformClick()
                    ' Both boxes show Linear again, their lists still hold just the two choices,
                    ' with none lost or added twice, and the Y axis is no longer logarithmic.
                    Assert.Equal({"Linear", "Linear"}, {f.ComboXscale.Text, f.ComboYscale.Text})
                    Assert.Equal({"Linear", "Logarithmic"}, f.ComboXscale.Items.Cast(Of String))
                    Assert.Equal({"Linear", "Logarithmic"}, f.ComboYscale.Items.Cast(Of String))
                    Assert.False(f.Chart1.ChartAreas(0).AxisY.IsLogarithmic)
                End Sub)
    End Sub

    <Fact>
    Public Sub Zoom_out_restores_the_full_range()
        Dim f = App.Form()
        App.Open(f.OpenToolStripMenuItem, Square)
        App.Run(Sub()
                    f.Chart1.ChartAreas(0).AxisX.ScaleView.Zoom(10, 20)
                    Assert.Equal(10.0, f.Chart1.ChartAreas(0).AxisX.ScaleView.ViewMinimum)
                    f.ToolStripZoomOut.PerformClick()
                    ' The view returns to x = 1 to 50, the full range of square.txt.
                    Assert.Equal(1.0, f.Chart1.ChartAreas(0).AxisX.ScaleView.ViewMinimum)
                    Assert.Equal(50.0, f.Chart1.ChartAreas(0).AxisX.ScaleView.ViewMaximum)
                End Sub)
    End Sub

    <Fact>
    Public Sub Status_bar_follows_the_mouse_in_data_units()
        Dim f = App.Form()
        App.Open(f.OpenToolStripMenuItem, Square)
        App.Run(Sub()
                    ' A move with no button held only updates the readout, and does not drag or
                    ' zoom.
                    App.Mouse("OnMouseMove", f.Chart1, f.Chart1.Width \ 2, f.Chart1.Height \ 2, MouseButtons.None)
                    ' The label reads "x = …"; the prefix is removed and Val parses the number.
                    ' The centre of the plot must lie inside x = 2 to 49.
                    Dim x = Val(f.x_value.Text.Replace("x =", ""))
                    Assert.InRange(x, 2.0, 49.0)
                End Sub)
    End Sub

    <Fact>
    Public Sub Click_on_a_point_selects_its_series()
        Dim f = App.Form()
        App.Open(f.OpenToolStripMenuItem, App.DataFile("line.txt", Function(x) 2 * x))
        App.Open(f.AddToolStripMenuItem, Square)
        App.Run(Sub()
                    Dim area = f.Chart1.ChartAreas(0)
                    ' The line has the point (25, 50) under this pixel. The square's y there is
                    ' 625, far away, so the line must be selected.
                    App.Mouse("OnMouseClick", f.Chart1, App.Pixel(area.AxisX, 25), App.Pixel(area.AxisY, 50))
                    Assert.Equal(SeriesName(1), f.Series_list.Text)
                End Sub)
    End Sub

    <Fact>
    Public Sub Limits_legend_release_notes_and_about_dialogs_open()
        Dim f = App.Form()
        App.Open(f.OpenToolStripMenuItem, Square)
        App.Run(Sub()
                    Dim forms = EasyGraph2.My.MyProject.Forms
                    f.ToolStripButton3.PerformClick()
                    Assert.True(forms.ChartLimits.Visible)
                    ' The limits dialog must show 2500, the square's largest y.
                    Assert.Equal(2500.0, Val(forms.ChartLimits.Ymax.Text))
                    forms.ChartLimits.Cancel.PerformClick()

                    f.ToolStripButton2.PerformClick()
                    Assert.Equal(SeriesName(1), forms.Edit_Legend.ListBox.Items(0))
                    ' The legend editor disables the main form until it is cancelled.
                    Assert.False(f.Enabled)
                    forms.Edit_Legend.Cancel.PerformClick()
                    Assert.True(f.Enabled)

                    f.ReleaseNotesToolStripMenuItem.PerformClick()
                    Assert.Contains("2.1.24", forms.Release_Notes.RichTextBox1.Text)
                    forms.Release_Notes.Close()

                    f.AboutToolStripMenuItem1.PerformClick()
                    ' The About box disables the main form in the same way until OK.
                    Assert.Equal("Version 2.1.24.0", forms.AboutForm.Version.Text)
                    Assert.False(f.Enabled)
                    forms.AboutForm.OK.PerformClick()
                    Assert.True(f.Enabled)
                End Sub)
        ' OK, and Refresh then OK, keep the decimals where a comma is the decimal separator.
        Dim halves = IO.Path.Combine(IO.Path.GetTempPath(), "halves.txt")
        ' x = i.5 and y = i.25 for i from 0 to 19, written with a point whatever the culture: x
        ' spans 0.5 to 19.5, y spans 0.25 to 19.25.
        IO.File.WriteAllLines(halves, Enumerable.Range(0, 20).Select(Function(i) i & ".5 " & i & ".25"))
        App.Open(f.OpenToolStripMenuItem, halves)
        App.Run(Sub()
                    Dim limits = EasyGraph2.My.MyProject.Forms.ChartLimits, culture = Threading.Thread.CurrentThread.CurrentCulture
                    Threading.Thread.CurrentThread.CurrentCulture = New Globalization.CultureInfo("de-DE")
                    f.ToolStripButton3.PerformClick()
                    ' OK without edits must apply 0.5 and 0.25 unchanged, not truncate them
                    ' through comma formatting.
                    limits.OK.PerformClick()
                    Dim shown = {f.Chart1.ChartAreas(0).AxisX.Minimum, f.Chart1.ChartAreas(0).AxisY.Minimum}
                    f.ToolStripButton3.PerformClick()
                    ' RefreshX and Button1 refill the limits from the data before OK, so x must
                    ' come out 0.5 to 19.5 and the y minimum 0.25.
                    limits.RefreshX.PerformClick()
                    limits.Button1.PerformClick()
                    limits.OK.PerformClick()
                    ' The culture is restored before any assert, so a failure cannot leave de-DE
                    ' set.
                    Threading.Thread.CurrentThread.CurrentCulture = culture
                    Dim area = f.Chart1.ChartAreas(0)
                    Dim refreshed = {area.AxisX.Minimum, area.AxisX.Maximum, area.AxisY.Minimum}
                    ' The limits go back to automatic for the other tests.
                    area.AxisX.Minimum = Double.NaN : area.AxisX.Maximum = Double.NaN : area.AxisY.Minimum = Double.NaN : area.AxisY.Maximum = Double.NaN
                    Assert.Equal({0.5, 19.5, 0.25}, refreshed)
                    Assert.Equal({0.5, 0.25}, shown)
                End Sub)
    End Sub
End Class
