Imports EasyGraph2

''' <summary>Opening, adding and closing series through the File menu, the list and the plot menu.</summary>
<Collection("App")>
Public Class SeriesTests

    Private ReadOnly Line As String = App.DataFile("line.txt", Function(x) 2 * x)
    Private ReadOnly Square As String = App.DataFile("square.txt", Function(x) x * x)

    <Fact>
    Public Sub Start_shows_Form1_with_chart_and_menus_once_terms_are_accepted()
        Dim f = App.Form()
        App.Run(Sub()
                    Assert.True(f.Enabled)
                    ' The plot's context menu is PLOT_MENU.
                    Assert.Same(f.PLOT_MENU, f.Chart1.ContextMenuStrip)
                    Assert.Contains(f.FileToolStripMenuItem, f.MenuStrip1.Items.Cast(Of ToolStripItem))
                    ' GetSetting returns "NO" when nothing is stored, so a different value shows
                    ' that the acceptance was recorded.
                    Assert.NotEqual("NO", GetSetting("MyApp", "terms", "terms", "NO"))
                End Sub)
    End Sub

    <Fact>
    Public Sub Open_plots_the_file_as_the_selected_series()
        Dim f = App.Form()
        App.Open(f.OpenToolStripMenuItem, Line)
        App.Run(Sub()
                    Assert.True(f.Chart1.Visible)
                    Assert.Equal(1, CountSeries)
                    Assert.Equal(SeriesName(1), f.Series_list.Text)
                    Assert.Equal(50, f.Chart1.Series(SeriesName(1)).Points.Count)
                    ' The Y axis ends at 100, the line's y at x = 50.
                    Assert.Equal(100.0, f.Chart1.ChartAreas(0).AxisY.Maximum)
                    Assert.True(f.AddToolStripMenuItem.Enabled)
                End Sub)
        ' Select File(s) loads a project in a folder with a dot in its name as a project.
        Dim project = IO.Path.Combine(IO.Directory.CreateDirectory(IO.Path.Combine(IO.Path.GetTempPath(), "v1.2")).FullName, "p.egf")
        App.Run(Sub()
                    ' The one-series plot is saved as a project, which is then opened through the
                    ' Open dialog.
                    Save_Load_Project.Save_Project(project)
                    f.OpenToolStripMenuItem.PerformClick()
                    ' Mono's dialog would open in the folder it last saw, and hang on a typed path if
                    ' that folder is gone.
                    EasyGraph2.My.MyProject.Forms.Open_file.OpenFile1.InitialDirectory = IO.Path.GetDirectoryName(project)
                End Sub)
        ' BeginInvoke keeps the test thread free while Button1 shows the modal file dialog. The
        ' loop polls every 50 ms, at most 100 times, about 5 s, for a visible DialogForm.
        Dim picked = f.BeginInvoke(Sub() EasyGraph2.My.MyProject.Forms.Open_file.Button1.PerformClick())
        Dim files As Form = Nothing
        For i = 1 To 100
            Threading.Thread.Sleep(50)
            files = Application.OpenForms.Cast(Of Form).FirstOrDefault(Function(d) d.GetType().Name = "DialogForm" AndAlso d.Visible)
            If files IsNot Nothing Then Exit For
        Next
        files.Invoke(Sub()
                         ' The exact type check picks the plain ComboBox, which takes the typed
                         ' path, and skips subclasses; then Open is pressed.
                         files.Controls.OfType(Of ComboBox).Last(Function(c) c.GetType() Is GetType(ComboBox)).Text = project
                         files.Controls.OfType(Of Button).First(Function(b) b.Text = "Open").PerformClick()
                     End Sub)
        ' Waits up to 5 s for the queued click to return, which it does once the dialog has
        ' closed.
        Assert.True(picked.AsyncWaitHandle.WaitOne(5000))
        App.Run(Sub()
                    ' One series, not a data file's columns, so the .egf file was read as a
                    ' project.
                    Assert.Equal(1, CountSeries)
                    Assert.True(f.Enabled)
                End Sub)
    End Sub

    <Fact>
    Public Sub Open_takes_several_files_at_once()
        Dim f = App.Form()
        App.Open(f.OpenToolStripMenuItem, Line, Square)
        App.Run(Sub() Assert.Equal(2, CountSeries))
    End Sub

    <Fact>
    Public Sub Add_puts_a_second_series_beside_the_first()
        Dim f = App.Form()
        App.Open(f.OpenToolStripMenuItem, Line)
        App.Open(f.AddToolStripMenuItem, Square)
        App.Run(Sub()
                    Assert.Equal(2, CountSeries)
                    Assert.Equal(2, f.Series_list.Items.Count)
                    Assert.Equal(2500.0, f.Chart1.ChartAreas(0).AxisY.Maximum)
                    ' Index 0 of the list is the first series opened.
                    f.Series_list.SelectedIndex = 0
                    Assert.Equal(SeriesName(1), f.Series_list.Text)
                End Sub)
        ' Past 30 series the per-series arrays grow.
        For i = 3 To 31
            App.Open(f.AddToolStripMenuItem, App.DataFile("more" & i & ".txt", Function(x) x + i, 20))
        Next
        ' The program's count and the chart both reach 31.
        App.Run(Sub() Assert.Equal({31, 31}, {CountSeries, f.Chart1.Series.Count}))
    End Sub

    <Fact>
    Public Sub Open_takes_the_columns_picked_by_their_labels()
        Dim f = App.Form()
        Dim labels = IO.Path.Combine(IO.Path.GetTempPath(), "labels.txt")
        ' A label row, split by tabs, then 30 rows of x, 2x and 3x.
        IO.File.WriteAllLines(labels, {"Time s" & vbTab & "Temp C" & vbTab & "Flow"}.Concat(Enumerable.Range(1, 30).Select(Function(x) x & vbTab & 2 * x & vbTab & 3 * x)))
        For pass = 1 To 2
            App.Open(f.OpenToolStripMenuItem, labels)
            App.Run(Sub()
                        Dim dialog = EasyGraph2.My.MyProject.Forms.Open_file
                        dialog.CheckUseLabels.Checked = True
                        ' Labels come from row 1 and data starts at row 2.
                        dialog.Label_Series.Text = "1"
                        dialog.DataLine.Text = "2"
                        ' The second time, the labels saved by the first load are read back.
                        Assert.True(dialog.Button2.Enabled)
                        If pass = 1 Then
                            dialog.Xvalue_col.SelectedIndex = 0
                            dialog.Yvalue_col.SelectedIndex = 1
                            dialog.Button2.PerformClick()
                            dialog.Done.PerformClick()
                            ' Columns 0 and 1 pick "Time s" and "Temp C", which form the series
                            ' name after the file path.
                            Assert.Equal(30, f.Chart1.Series(labels & " - Time s vs Temp C").Points.Count)
                        Else
                            ' A saved column past the file's last one is not preselected.
                            SaveSetting("MyApp", "OpenFile", "Col_X", "Column 1")
                            ' Column 4 does not exist in a three-column file.
                            SaveSetting("MyApp", "OpenFile", "Col_Y", "Column 4")
                            dialog.CheckUseLabels.Checked = False
                            dialog.Button2.PerformClick()
                            ' ListBox1 holds a single item after this load.
                            Assert.Equal(1, dialog.ListBox1.Items.Count)
                            dialog.Button4.PerformClick()
                        End If
                    End Sub)
        Next
    End Sub

    <Fact>
    Public Sub Delete_series_leaves_the_other_selected_and_plotted()
        Dim f = App.Form()
        App.Open(f.OpenToolStripMenuItem, Line)
        App.Open(f.AddToolStripMenuItem, Square)
        Dim kept = SeriesName(1)
        App.Run(Sub()
                    PosX = -100
                    PosY = -100
                    ' The second series is selected so that the delete takes it; "Yes" confirms.
                    f.Series_list.Text = SeriesName(2)
                    f.DeleteSeriesToolStripMenuItem.PerformClick()
                End Sub, "Yes")
        App.Run(Sub()
                    Assert.Equal(1, CountSeries)
                    Assert.Equal(kept, f.Series_list.Text)
                    ' Exactly one chart series is left, and it is the kept one.
                    Assert.Equal(kept, f.Chart1.Series(0).Name)
                    Assert.Equal(1, f.Chart1.Series.Count)
                End Sub)
    End Sub

    <Fact>
    Public Sub Close_series_then_close_all()
        Dim f = App.Form()
        App.Open(f.OpenToolStripMenuItem, Line)
        App.Open(f.AddToolStripMenuItem, Square)
        App.Run(Sub() App.Click(f.Close_series), "Yes")
        App.Run(Sub()
                    Assert.Equal(1, CountSeries)
                    Assert.True(f.Chart1.Visible)
                    ' Closing all leaves no series, hides the chart and shows PictureBox1 in its
                    ' place.
                    f.CloseToolStripMenuItem1.PerformClick()
                    Assert.Equal(0, CountSeries)
                    Assert.False(f.Chart1.Visible)
                    Assert.True(f.PictureBox1.Visible)
                End Sub)
        ' Closing a middle series: the next one, x from 1 to 20, keeps its own x limits.
        App.Open(f.OpenToolStripMenuItem, Line)
        App.Open(f.AddToolStripMenuItem, Square)
        ' Three series: the line and the square, x = 1 to 50, and short, x = 1 to 20.
        App.Open(f.AddToolStripMenuItem, App.DataFile("short.txt", Function(x) x, 20))
        App.Run(Sub()
                    f.Series_list.Text = SeriesName(2)
                    App.Click(f.Close_series)
                End Sub, "Yes")
        ' After the middle series closes, short becomes SeriesName(2). x = 30 lies past its last
        ' x, 20, and the expected 19 is the zero-based index of its last point.
        App.Run(Sub() Assert.Equal(19, DataPosition(SeriesName(2), 30)))
    End Sub
End Class
