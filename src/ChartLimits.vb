Imports System.Windows.Forms.DataVisualization.Charting
Public Class ChartLimits

    Private Sub Apply_Click(sender As Object, e As EventArgs) Handles Apply.Click
        ' Val reads only the leading number, with a period as the decimal point, and gives 0 for
        ' empty or non-numeric text, e.g. "12.5abc" becomes 12.5. The refresh buttons write with
        ' Str, which uses a period in every locale.
        Form1.Chart1.ChartAreas(0).AxisX.Maximum = Val(Xmax.Text)
        Form1.Chart1.ChartAreas(0).AxisX.Minimum = Val(Xmin.Text)
        Form1.Chart1.ChartAreas(0).AxisY.Maximum = Val(Ymax.Text)
        Form1.Chart1.ChartAreas(0).AxisY.Minimum = Val(Ymin.Text)
        RecordNewTempFile()
    End Sub

    Private Sub OK_Click(sender As Object, e As EventArgs) Handles OK.Click
        Apply_Click(sender, e)
        ' Hide rather than close keeps this instance and its typed values for the next showing.
        Me.Hide()
    End Sub

    Private Sub Cancel_Click(sender As Object, e As EventArgs) Handles Cancel.Click
        Me.Hide()
    End Sub

    Private Sub RefreshX_Click(sender As Object, e As EventArgs) Handles RefreshX.Click
        ' Seeding from the first point of series 1 needs that series to hold at least one point.
        ' SeriesName runs from 1 to CountSeries.
        Dim mxnow As Double = Form1.Chart1.Series(SeriesName(1)).Points(0).XValue 'the max value we've seen so far
        Dim mnnow As Double = Form1.Chart1.Series(SeriesName(1)).Points(0).XValue 'the min value we've seen so far
        Dim srname As String
        Dim xvalueu As Double

        For i = 1 To CountSeries
            srname = SeriesName(i)
            For u = 0 To Form1.Chart1.Series(srname).Points.Count - 1 'Here it cycles through all the series present in the graph
                xvalueu = Form1.Chart1.Series(srname).Points(u).XValue 'we read each value...
                If xvalueu < mnnow Then mnnow = xvalueu
                If xvalueu > mxnow Then mxnow = xvalueu 'and compare them to the ones already read...
            Next
        Next
        Xmax.Text = Str(mxnow)
        Xmin.Text = Str(mnnow)
    End Sub

    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        ' Only the first Y value of each point is scanned.
        Dim mxnow As Double = Form1.Chart1.Series(SeriesName(1)).Points(0).YValues(0) 'the max value we've seen so far
        Dim mnnow As Double = Form1.Chart1.Series(SeriesName(1)).Points(0).YValues(0) 'the min value we've seen so far
        Dim srname As String
        Dim xvalueu As Double

        For i = 1 To CountSeries
            srname = SeriesName(i)
            For u = 0 To Form1.Chart1.Series(srname).Points.Count - 1 'Here it cycles through all the series present in the graph
                xvalueu = Form1.Chart1.Series(srname).Points(u).YValues(0) 'we read each value...
                If xvalueu < mnnow Then mnnow = xvalueu
                If xvalueu > mxnow Then mxnow = xvalueu 'and compare them to the ones already read...
            Next
        Next
        Ymax.Text = Str(mxnow)
        Ymin.Text = Str(mnnow)
    End Sub
End Class
