Imports EasyGraph2

''' <summary>The rules the analysis tools check before they compute.</summary>
<Collection("App")>
Public Class ToolTests

    Private ReadOnly Line As String = App.DataFile("line.txt", Function(x) 2 * x)

    <Fact>
    Public Sub Segment_baseline_points_out_of_order_disable_Compute()
        Dim f = App.Form()
        App.Open(f.OpenToolStripMenuItem, Line)
        App.Run(Sub()
                    f.Integrate.PerformClick()
                    f.Baseline_Select.Text = "Two Points in Segments"
                    f.TextBox5.Text = "12"
                    f.TextBox6.Text = "35"
                    f.TextBox1.Text = "5"
                    f.TextBox2.Text = "30"
                    f.TextBox3.Text = "20"
                    f.TextBox4.Text = "40"
                    ' With the four points at 5, 30, 20 and 40, the second value exceeds the
                    ' third, so the points are out of order and Compute must be off.
                    Assert.False(f.B_Compute.Enabled)
                    ' Dropping the second point to 10 gives 5, 10, 20, 40 in ascending order, and
                    ' only that point changes, so Compute must turn back on.
                    f.TextBox2.Text = "10"
                    Assert.True(f.B_Compute.Enabled)
                End Sub)
    End Sub
End Class
