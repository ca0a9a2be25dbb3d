Imports EasyGraph2

''' <summary>One test a job of the Edit, Data and Calculation menus, as the program runs it.</summary>
<Collection("App")>
Public Class JobTests

    ''' <summary>
    ''' y = 2x; the asserts below expect 50 points, x = 1 to 50, so y runs from 2 to 100.
    ''' </summary>
    Private ReadOnly Line As String = App.DataFile("line.txt", Function(x) 2 * x)
    ''' <summary>
    ''' y = x², which peaks at 2500 at x = 50; the integration and plot tests take their expected
    ''' numbers from this.
    ''' </summary>
    Private ReadOnly Square As String = App.DataFile("square.txt", Function(x) x * x)

    ''' <summary>
    ''' Reads the first y value of each point of the named chart series into an array, so asserts
    ''' can take Min or Max over a whole series.
    ''' </summary>
    Private Shared Function Ys(f As Form1, name As String) As Double()
        Return f.Chart1.Series(name).Points.Cast(Of DataVisualization.Charting.DataPoint).Select(Function(p) p.YValues(0)).ToArray()
    End Function

    <Fact>
    Public Sub Normalize_maps_the_series_onto_0_to_1_after_a_Move_X_drag()
        Dim f = App.Form()
        App.Open(f.OpenToolStripMenuItem, Line)
        App.Run(Sub()
                    Dim area = f.Chart1.ChartAreas(0)
                    ' One pixel row, at y = 50, is used for all three mouse events, so the drag is
                    ' purely horizontal.
                    Dim y = App.Pixel(area.AxisY, 50)
                    ' With Move_LR checked, a press, move and release on the chart drag the series
                    ' along x. A 25 to 30 drag in axis units should carry the first point from x =
                    ' 1 to about 6, and the 5 to 7 range allows for pixel rounding.
                    f.Move_LR.Checked = True
                    App.Mouse("OnMouseDown", f.Chart1, App.Pixel(area.AxisX, 25), y)
                    App.Mouse("OnMouseMove", f.Chart1, App.Pixel(area.AxisX, 30), y)
                    App.Mouse("OnMouseUp", f.Chart1, App.Pixel(area.AxisX, 30), y)
                    ' Unchecked before normalizing, so the chart is back in its normal mouse mode.
                    f.Move_LR.Checked = False
                    Assert.InRange(f.Chart1.Series(SeriesName(1)).Points(0).XValue, 5.0, 7.0)
                    f.Normalizar.PerformClick()
                End Sub, "Yes")
        App.Run(Sub()
                    ' y runs from 2 to 100, and mapping onto 0 to 1 sends the lowest point to 0
                    ' and the highest to 1. The asserts demand these values exactly, with no
                    ' rounding left at either end.
                    Assert.Equal(0.0, Ys(f, SeriesName(1)).Min())
                    Assert.Equal(1.0, Ys(f, SeriesName(1)).Max())
                End Sub)
        ' A flat series has no range to map, and is left as it is.
        App.Open(f.OpenToolStripMenuItem, App.DataFile("flat.txt", Function(x) 7))
        ' Opening flat.txt replaces the earlier series, so SeriesName(1) now names the flat one.
        ' In a constant series max − min is 0.
        App.Run(Sub() f.Normalizar.PerformClick(), "Yes")
        App.Run(Sub() Assert.Equal(7.0, Ys(f, SeriesName(1)).Max()))
    End Sub

    <Fact>
    Public Sub Cut_before_removes_the_points_below_the_x_typed()
        Dim f = App.Form()
        App.Open(f.OpenToolStripMenuItem, Line)
        App.Run(Sub()
                    PosX = -100
                    PosY = -100
                    ' The cut reads its position from the shared PosX and PosY; both are set to
                    ' -100 before the menu runs.
                    f.CutBeforePositionToolStripMenuItem.PerformClick()
                End Sub, "OK", "10")
        App.Run(Sub()
                    Assert.Equal(11.0, f.Chart1.Series(SeriesName(1)).Points(0).XValue)
                    ' NPoints, the program's own count for series 1, must agree with the chart's
                    ' 40 points.
                    Assert.Equal(40, NPoints(1))
                End Sub)
    End Sub

    <Fact>
    Public Sub Split_makes_a_left_and_a_right_series()
        Dim f = App.Form()
        App.Open(f.OpenToolStripMenuItem, Line)
        App.Run(Sub()
                    ' The name is read before the split, since the split replaces this series with
                    ' renamed parts.
                    Dim name = SeriesName(1)
                    f.Split_Data.PerformClick()
                    Dim dialog = EasyGraph2.My.MyProject.Forms.Split_Menu
                    ' At x = 20, points 1 to 20 go to _LEFT (20 points) and 21 to 50 to _RIGHT (30
                    ' points), so the split x belongs to the left part.
                    dialog.Xi.Text = "20"
                    dialog.Button2.PerformClick()
                    Assert.Equal(20, f.Chart1.Series(name & "_LEFT").Points.Count)
                    Assert.Equal(30, f.Chart1.Series(name & "_RIGHT").Points.Count)
                    ' The original series is removed, not kept beside its two parts.
                    Assert.False(f.Series_Exist(name))
                    ' At the last x everything goes left, and the right part is empty.
                    f.Split_Data.PerformClick()
                    dialog = EasyGraph2.My.MyProject.Forms.Split_Menu
                    dialog.Series_List_Split.Text = name & "_LEFT"
                    dialog.Xi.Text = "20"
                    dialog.Button2.PerformClick()
                    ' The series count is now 3: the first _RIGHT plus _LEFT_LEFT and _LEFT_RIGHT,
                    ' which replaced _LEFT.
                    Assert.Equal(20, f.Chart1.Series(name & "_LEFT_LEFT").Points.Count)
                    Assert.Equal(0, f.Chart1.Series(name & "_LEFT_RIGHT").Points.Count)
                    ' With no series picked, nothing is removed.
                    f.Split_Data.PerformClick()
                    EasyGraph2.My.MyProject.Forms.Split_Menu.Series_List_Split.SelectedIndex = -1
                    EasyGraph2.My.MyProject.Forms.Split_Menu.Button2.PerformClick()
                    ' Still 3, so the empty pick neither removed a series nor added parts.
                    Assert.Equal(3, CountSeries)
                End Sub)
        ' The series picked in the dialog is split, not the one selected in the main window.
        App.Open(f.OpenToolStripMenuItem, Line)
        ' short.txt has 20 points, y = x, added after the line, so it is SeriesName(2).
        App.Open(f.AddToolStripMenuItem, App.DataFile("short.txt", Function(x) x, 20))
        App.Run(Sub()
                    Dim name = SeriesName(1), other = SeriesName(2)
                    f.Series_list.Text = other
                    f.Split_Data.PerformClick()
                    Dim dialog = EasyGraph2.My.MyProject.Forms.Split_Menu
                    dialog.Series_List_Split.Text = name
                    dialog.Xi.Text = "20"
                    dialog.Button2.PerformClick()
                    Assert.Equal(New String() {other, name & "_LEFT", name & "_RIGHT"}, SeriesName.Skip(1).Take(CountSeries).ToArray())
                    Assert.Equal(SeriesName.Skip(1).Take(3), Enumerable.Range(0, f.Chart1.Series.Count).Select(Function(i) f.Chart1.Series(i).Name))
                End Sub)
        ' 8000 points split in two stay under the 10000 points that switch to FastLine.
        App.Open(f.OpenToolStripMenuItem, App.DataFile("long.txt", Function(x) x, 8000))
        App.Run(Sub()
                    Dim name = SeriesName(1)
                    f.Split_Data.PerformClick()
                    EasyGraph2.My.MyProject.Forms.Split_Menu.Xi.Text = "4000"
                    EasyGraph2.My.MyProject.Forms.Split_Menu.Button2.PerformClick()
                    ' The right half holds the 4000 points after x = 4000 and stays a plain Line
                    ' chart.
                    Assert.Equal(DataVisualization.Charting.SeriesChartType.Line, f.Chart1.Series(name & "_RIGHT").ChartType)
                End Sub)
    End Sub

    <Fact>
    Public Sub Math_multiplies_the_series_by_a_constant()
        Dim f = App.Form()
        App.Open(f.OpenToolStripMenuItem, Line)
        App.Run(Sub()
                    f.Operations.PerformClick()
                    Dim dialog = EasyGraph2.My.MyProject.Forms.Operations_Menu
                    dialog.Opp.Text = "Multiplication"
                    dialog.Constant.Text = "3"
                    dialog.OkButton.PerformClick()
                    ' The largest y, 2 × 50 = 100, becomes 300.
                    Assert.Equal(300.0, Ys(f, SeriesName(1)).Max())
                    ' Division by an empty value, or an operation name typed that is not listed,
                    ' leaves the data as it is.
                    For Each op In {"Division", "Multiply"}
                        f.Operations.PerformClick()
                        dialog.Opp.Text = op
                        dialog.Constant.Text = ""
                        dialog.OkButton.PerformClick()
                        ' After each pass the maximum is still 300, so neither input changed the
                        ' data.
                        Assert.Equal(300.0, Ys(f, SeriesName(1)).Max())
                    Next
                End Sub)
    End Sub

    <Fact>
    Public Sub Smooth_flattens_a_zigzag()
        Dim f = App.Form()
        ' y alternates: 10 at odd x, 0 at even x, a spread of 10 between neighbours.
        App.Open(f.OpenToolStripMenuItem, App.DataFile("zigzag.txt", Function(x) (x Mod 2) * 10))
        App.Run(Sub()
                    f.Smooth_btn.PerformClick()
                    ' Level 3 sets the smoothing window. Five points at each end are skipped where
                    ' the window is cut short, and the 40 inner points must spread by at most 5.
                    f.Bar_Level.Value = 3
                    f.Apply_smooth.PerformClick()
                    Dim inner = Ys(f, SeriesName(1)).Skip(5).Take(40)
                    Assert.InRange(inner.Max() - inner.Min(), 0.0, 5.0)
                End Sub)
        ' A series, cut to five points, shorter than the window's reach past its end.
        App.Open(f.OpenToolStripMenuItem, Line)
        App.Run(Sub()
                    PosX = -100
                    PosY = -100
                    f.CutAfterPositionToolStripMenuItem.PerformClick()
                End Sub, "OK", "5")
        App.Run(Sub()
                    f.Smooth_btn.PerformClick()
                    f.Bar_Level.Value = 3
                    f.Apply_smooth.PerformClick()
                    ' The smoothed series must keep exactly its five points, neither dropping nor
                    ' padding the ends the window overruns.
                    Assert.Equal(5, f.Chart1.Series(SeriesName(1)).Points.Count)
                End Sub)
    End Sub

    <Fact>
    Public Sub Fit_finds_the_line_coefficients()
        Dim f = App.Form()
        App.Open(f.OpenToolStripMenuItem, Line)
        App.Run(Sub()
                    f.Fit_btn.PerformClick()
                    ' TextBox8 and TextBox9 give the x range, 1 to 50, and ComboBox2 the
                    ' polynomial order, 1.
                    f.TextBox8.Text = "1"
                    f.TextBox9.Text = "50"
                    f.ComboBox2.Text = "1"
                    f.Fit_Compute.PerformClick()
                    ' For y = 2x the slope term prints in this exact form, with its double spaces,
                    ' so the test matches the text as written.
                    Assert.Contains("+  2 X ^  1", f.Fit_Result.Text)
                    Assert.Contains("R^2 =", f.Fit_Result.Text)
                    Assert.True(f.Series_Exist("Fit"))
                    ' A range of zero width fits the one point it holds, at x = 10.
                    f.TextBox8.Text = "10.4"
                    f.TextBox9.Text = "10.4"
                    f.Fit_Compute.PerformClick()
                    ' For y = 2x at x = 10 the one-point fit gives the constant 20. The result
                    ' must start with it, followed at once by a line break.
                    Assert.StartsWith("Y =  20" & vbCrLf, f.Fit_Result.Text)
                End Sub)
    End Sub

    <Fact>
    Public Sub Integrate_gives_the_area_above_the_baseline()
        Dim f = App.Form()
        App.Open(f.OpenToolStripMenuItem, Square)
        App.Run(Sub()
                    f.Integrate.PerformClick()
                    ' A constant baseline at 0 (TextBox7), integrated between the limits in
                    ' TextBox5 and TextBox6.
                    f.Baseline_Select.Text = "Constant"
                    f.TextBox7.Text = "0"
                    f.TextBox5.Text = "10"
                    f.TextBox6.Text = "40"
                    f.B_Compute.PerformClick()
                    ' The exact integral of x² from 10 to 40 is (64000 − 1000) / 3 = 21000.
                    ' Trapezoids of width 1 add 30 × 1/6 = 5, so 21005, which lies inside the
                    ' range.
                    Assert.InRange(Val(f.Int_Result.Text), 20900.0, 21100.0)
                    ' Limits at the last x give no area; from 1.5 the sum starts at x = 2.
                    f.TextBox6.Text = "50"
                    f.TextBox5.Text = "50"
                    f.B_Compute.PerformClick()
                    ' With both limits at 50 the area has zero width.
                    Assert.Equal(0.0, Val(f.Int_Result.Text))
                    f.TextBox5.Text = "1.5"
                    f.TextBox6.Text = "10"
                    f.B_Compute.PerformClick()
                    ' From x = 2 to 10, trapezoids of width 1 give (1000 − 8) / 3 + 8 × 1/6 = 332,
                    ' the middle of the range.
                    Assert.InRange(Val(f.Int_Result.Text), 331.9, 332.1)
                End Sub)
        ' A bump over negative x, its baseline fitted on two segments.
        Dim bump = IO.Path.Combine(IO.Path.GetTempPath(), "negative.txt")
        ' Written directly, so x runs from -50 to -1. y is 0 except for x from -34 to -16, where
        ' it rises to 100 at x = -25.
        IO.File.WriteAllLines(bump, Enumerable.Range(-50, 50).Select(Function(x) x & " " & Math.Max(0, 100 - (x + 25) ^ 2)))
        App.Open(f.OpenToolStripMenuItem, bump)
        App.Run(Sub()
                    f.Integrate.PerformClick()
                    f.Baseline_Select.Text = "Two Points in Segments"
                    ' TextBox1 to TextBox4 give the two baseline segments, -45 to -40 and -15 to
                    ' -10, where y is 0, so the fitted baseline is 0.
                    f.TextBox1.Text = "-45"
                    f.TextBox2.Text = "-40"
                    f.TextBox3.Text = "-15"
                    f.TextBox4.Text = "-10"
                    f.TextBox5.Text = "-40"
                    f.TextBox6.Text = "-15"
                    f.B_Compute.PerformClick()
                    ' Between -40 and -15 the ends are 0, so the trapezoid sum equals the plain
                    ' sum: 19 × 100 − 2 × (1² + … + 9²) = 1900 − 570 = 1330.
                    Assert.InRange(Val(f.Int_Result.Text), 1329.9, 1330.1)
                End Sub)
    End Sub

    <Fact>
    Public Sub Baseline_correction_subtracts_the_line_through_the_points()
        Dim f = App.Form()
        App.Open(f.OpenToolStripMenuItem, Line)
        App.Run(Sub()
                    f.BaseLineCorrectionToolStripMenuItem.PerformClick()
                    f.BSType.Text = "Straight Lines"
                    ' Add_BS marks the point at the shared x_pos, so x_pos is set before each
                    ' click; the marks are at x = 10, 40 and 50.
                    x_pos = 10
                    f.Add_BS.PerformClick()
                    x_pos = 40
                    f.Add_BS.PerformClick()
                    x_pos = 50
                    f.Add_BS.PerformClick()
                    Assert.Equal(3, f.ListBox1.Items.Count)
                    f.AppBS.PerformClick()
                    ' y = 2x is itself a straight line, so lines through points on it match the
                    ' data. Points x = 11 to 39 must become 0 to within 1e-6.
                    Assert.InRange(Ys(f, SeriesName(1)).Skip(10).Take(29).Select(Function(y) Math.Abs(y)).Max(), 0.0, 0.000001)
                End Sub)
        ' The preview starts at the axis minimum, here the first marked point (1, 14 / 3).
        App.Open(f.OpenToolStripMenuItem, Square)
        App.Run(Sub()
                    f.BaseLineCorrectionToolStripMenuItem.PerformClick()
                    x_pos = 1
                    f.Add_BS.PerformClick()
                    x_pos = 40
                    f.Add_BS.PerformClick()
                    Assert.InRange(f.Chart1.Series("Baseline").Points(0).YValues(0), 4.666, 4.667)
                    ' Cleared here so the Baseline preview does not carry into the next block.
                    f.CleanBS.PerformClick()
                End Sub)
        ' Points marked at x = 5.5 and 20.5 under a culture that writes a decimal comma.
        Dim half = IO.Path.Combine(IO.Path.GetTempPath(), "half.txt")
        ' x = 0.5 to 25 in steps of 0.5, always written with a point, and y = 2x; i / 2 is a
        ' Double, so the halves survive.
        IO.File.WriteAllLines(half, Enumerable.Range(1, 50).Select(Function(i) (i / 2).ToString(Globalization.CultureInfo.InvariantCulture) & " " & i))
        App.Open(f.OpenToolStripMenuItem, half)
        App.Run(Sub()
                    Dim culture = Threading.Thread.CurrentThread.CurrentCulture
                    ' Under de-DE the decimal separator is a comma, so the marks at 5.5 and 20.5
                    ' must keep their fractions through any text round trip.
                    Threading.Thread.CurrentThread.CurrentCulture = New Globalization.CultureInfo("de-DE")
                    f.BaseLineCorrectionToolStripMenuItem.PerformClick()
                    x_pos = 5.5
                    f.Add_BS.PerformClick()
                    x_pos = 20.5
                    f.Add_BS.PerformClick()
                    f.AppBS.PerformClick()
                    ' The culture is restored before the assert, so a failing check does not leave
                    ' de-DE in place for later tests.
                    Threading.Thread.CurrentThread.CurrentCulture = culture
                    ' Points at x = 6 to 20 lie on the line through the marks and must come out 0.
                    Assert.InRange(Ys(f, SeriesName(1)).Skip(11).Take(29).Select(Function(y) Math.Abs(y)).Max(), 0.0, 0.000001)
                End Sub)
    End Sub

    <Fact>
    Public Sub Onset_finds_where_the_slope_changes()
        Dim f = App.Form()
        ' y is 0 up to x = 24 and 3 × (x − 25) from x = 25 on, so the slope breaks at x = 25.
        App.Open(f.OpenToolStripMenuItem, App.DataFile("knee.txt", Function(x) If(x < 25, 0, 3 * (x - 25))))
        App.Run(Sub()
                    f.Intercept_Button.PerformClick()
                    f.Comp_Intercept.PerformClick()
                    ' Takes the text after "ONSET: x =" up to the first CR or LF; Val reads the
                    ' number at its start.
                    Dim onset = f.Results_Intercept.Text.Split({"ONSET: x ="}, StringSplitOptions.None)(1).Split({vbCr, vbLf}, StringSplitOptions.None)(0)
                    Assert.InRange(Val(onset), 23.0, 27.0)
                End Sub)
    End Sub

    <Fact>
    Public Sub Peaks_marks_the_maxima()
        Dim f = App.Form()
        ' 10 sin(πx / 20) has maxima at x = 10, 50 and 90 and minima at 30 and 70.
        App.Open(f.OpenToolStripMenuItem, App.DataFile("wave.txt", Function(x) 10 * Math.Sin(x * Math.PI / 20), 100))
        ' Declared outside the lambdas so the second block can compare against this name.
        Dim name As String = Nothing
        App.Run(Sub()
                    name = SeriesName(1)
                    f.ButtonMaxMin.PerformClick()
                    Dim peaks = f.Chart1.Series("MAX-MIN " & name).Points.Select(Function(p) p.XValue).ToArray()
                    Assert.Contains(10.0, peaks)
                    Assert.Contains(90.0, peaks)
                End Sub)
        ' Peaks on a second series, then Clean removes both MAX-MIN series.
        App.Open(f.AddToolStripMenuItem, App.DataFile("wave2.txt", Function(x) 5 * Math.Sin(x * Math.PI / 20), 100))
        App.Run(Sub()
                    Dim second = SeriesName(CountSeries)
                    f.ButtonMaxMin.PerformClick()
                    f.Clean_Plot.PerformClick()
                    ' After Clean, the list and the chart hold only the two data series, so both
                    ' MAX-MIN series are gone from each.
                    Assert.Equal(New Object() {name, second}, f.Series_list.Items.Cast(Of Object).ToArray())
                    Assert.Equal(2, f.Chart1.Series.Count)
                End Sub)
        ' On a slope the window's highest (lowest) point is its first: the bump (dip) is the peak.
        App.Open(f.OpenToolStripMenuItem, App.DataFile("bump.txt", Function(x) 100 - 2 * x + If(x = 30, 5, 0), 100))
        App.Run(Sub()
                    f.ButtonMaxMin.PerformClick()
                    Assert.Equal({30.0}, f.Chart1.Series("MAX-MIN " & SeriesName(1)).Points.Select(Function(p) p.XValue).ToArray())
                End Sub)
        ' At x = 30, y = 55, below both neighbours, 58 and 62.
        App.Open(f.OpenToolStripMenuItem, App.DataFile("dip.txt", Function(x) 2 * x - If(x = 30, 5, 0), 100))
        App.Run(Sub()
                    f.Find_Max.Checked = False
                    f.Find_Min.Checked = True
                    f.ButtonMaxMin.PerformClick()
                    Dim minima = f.Chart1.Series("MAX-MIN " & SeriesName(1)).Points.Select(Function(p) p.XValue).ToArray()
                    ' Both boxes are put back before the assert, so a failure still leaves maxima
                    ' selected for later blocks.
                    f.Find_Max.Checked = True
                    f.Find_Min.Checked = False
                    Assert.Equal({30.0}, minima)
                End Sub)
        ' Of two spikes the second is found, though the first lies deeper.
        App.Open(f.OpenToolStripMenuItem, App.DataFile("spikes.txt", Function(x) If(x = 19, 50, If(x = 60, 30, 0)), 100))
        App.Run(Sub()
                    f.ButtonMaxMin.PerformClick()
                    Assert.Contains(60.0, f.Chart1.Series("MAX-MIN " & SeriesName(1)).Points.Select(Function(p) p.XValue))
                End Sub)
    End Sub

    <Fact>
    Public Sub Saved_project_loads_back_and_exports_as_CSV()
        Dim f = App.Form()
        ' The folder name holds a dot, so any path handling that splits on the first dot would
        ' misread this path.
        Dim project = IO.Path.Combine(IO.Directory.CreateDirectory(IO.Path.Combine(IO.Path.GetTempPath(), "v2.1")).FullName, "project.egf")
        Dim csv = IO.Path.Combine(IO.Path.GetTempPath(), "project.csv")
        App.Open(f.OpenToolStripMenuItem, Line)
        App.Open(f.AddToolStripMenuItem, Square)
        App.Run(Sub()
                    Save_Load_Project.Save_Project(project)
                    f.CloseToolStripMenuItem1.PerformClick()
                    Save_Load_Project.Load_Project(project, True, EventArgs.Empty)
                    Assert.Equal(2, CountSeries)
                    ' The square, second in the saved project, must return with its largest y,
                    ' 2500.
                    Assert.Equal(2500.0, Ys(f, SeriesName(2)).Max())
                    Assert.True(f.Chart1.Visible)
                    ' Read back only after the last block, once the export has been written.
                    Save_Load_Project.Export_Data(csv)
                End Sub)
        ' After File > Close the undo chain restarts, and an undo keeps the project's own name.
        App.Open(f.AddToolStripMenuItem, Line)
        App.Run(Sub()
                    ' The Add after the reload gives one undo step; undoing it leaves the
                    ' project's two series.
                    Assert.True(f.Undo.Enabled)
                    f.Undo.PerformClick()
                    Assert.Equal(2, CountSeries)
                    Assert.Equal(project, strFileName)
                End Sub)
        ' A recent project in a folder whose name holds a dot opens as a project.
        App.Run(Sub()
                    f.CloseToolStripMenuItem1.PerformClick()
                    ' Opens the project as a recent file, passing the path in directly.
                    f.Open_File_recent(Nothing, EventArgs.Empty, project)
                    Assert.True(f.Enabled)
                    Assert.Equal(2, CountSeries)
                End Sub)
        Dim rows = IO.File.ReadAllLines(csv)
        ' The first row "sep=;" tells spreadsheet programs that fields are split by semicolons.
        Assert.Equal("sep=;", rows(0))
        ' Each series takes an x;y pair and an empty column, so this row holds x = 50 of the line
        ' (y = 100) and of the square (y = 2500).
        Assert.Equal("50;100;;50;2500;;", rows(52))
    End Sub
End Class
