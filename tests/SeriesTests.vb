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
                    Assert.Same(f.PLOT_MENU, f.Chart1.ContextMenuStrip)
                    Assert.Contains(f.FileToolStripMenuItem, f.MenuStrip1.Items.Cast(Of ToolStripItem))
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
                    Assert.Equal(100.0, f.Chart1.ChartAreas(0).AxisY.Maximum)
                    Assert.True(f.AddToolStripMenuItem.Enabled)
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
                    f.Series_list.SelectedIndex = 0
                    Assert.Equal(SeriesName(1), f.Series_list.Text)
                End Sub)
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
                    f.Series_list.Text = SeriesName(2)
                    f.DeleteSeriesToolStripMenuItem.PerformClick()
                End Sub, "Yes")
        App.Run(Sub()
                    Assert.Equal(1, CountSeries)
                    Assert.Equal(kept, f.Series_list.Text)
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
                    f.CloseToolStripMenuItem1.PerformClick()
                    Assert.Equal(0, CountSeries)
                    Assert.False(f.Chart1.Visible)
                    Assert.True(f.PictureBox1.Visible)
                End Sub)
    End Sub
End Class
