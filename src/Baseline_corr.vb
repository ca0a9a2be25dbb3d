' Fits a baseline to the x;y points listed in Form1.ListBox1, draws it on Form1.Chart1 and
' subtracts it from the chart series named in Series_list. Compute_Baseline parses and sorts the
' entries, copies them into the shared RawData array and plots them. When Preview_BL is checked,
' it also fits the curve chosen in BSType and samples it across the x axis. BS_Val evaluates that
' baseline at one x from RawData, PolyNomialCoef and the module's slope and intercept, so
' Compute_Baseline must run first. Subtraction relies on BS_Val, while order_values rewrites the
' list sorted and leaves RawData resized but unfilled.
Imports System.Windows.Forms.DataVisualization.Charting

Module Baseline_corr

    ''' <summary>
    ''' Shared by Compute_Baseline and BS_Val; BS_Val assigns them while evaluating, so they hold
    ''' whatever line was set last.
    ''' </summary>
    Dim slope As Double
    Dim intercept As Double
    ''' <summary>
    ''' The lowest- and highest-x points with their y values, used only for the straight line
    ''' computed in Compute_Baseline.
    ''' </summary>
    Dim xmin As Double
    Dim xmax As Double
    Dim ymin As Double
    Dim ymax As Double

    Sub Compute_Baseline()
        ' Both arrays have one element more than there are entries; RawData gets exactly one row
        ' per entry, column 0 x and column 1 y.
        Dim yi(Form1.ListBox1.Items.Count) As Double
        Dim xi(Form1.ListBox1.Items.Count) As Double
        ReDim RawData(Form1.ListBox1.Items.Count - 1, 1)
        Dim spltAr() As String
        Dim dbl_yi As Double
        Dim Dbl_xi As Double
        Dim i As Short = Form1.ListBox1.Items.Count
        Dim j As Short

        For n = 0 To Form1.ListBox1.Items.Count - 1
            ' Each entry needs a ";" or spltAr(1) is out of range. CDbl reads the decimal separator
            ' of the current culture, the one the entries are written with.
            spltAr = Split(Form1.ListBox1.Items(n), ";") 'Assign x,y values to array

            xi(n) = CDbl(spltAr(0))
            yi(n) = CDbl(spltAr(1))
        Next
        ' sorting array of X,Y values by X values

        For r = 0 To Form1.ListBox1.Items.Count - 1
            ' Because p spans the whole range for every r, swapping whenever xi(p) > xi(r) leaves
            ' the arrays sorted ascending by x, each y moving with its x. RawData and the segment
            ' search in BS_Val depend on this order.
            For p = 0 To Form1.ListBox1.Items.Count - 1
                If xi(p) > xi(r) Then
                    Dbl_xi = xi(r)
                    dbl_yi = yi(r)
                    xi(r) = xi(p)
                    yi(r) = yi(p)
                    xi(p) = Dbl_xi
                    yi(p) = dbl_yi
                End If
            Next
        Next

        xmin = xi(1)
        xmax = xi(1)
        ymin = yi(1)
        ymax = yi(1)

        ' defining the minimum and the maximum point
        For n = 0 To Form1.ListBox1.Items.Count - 1
            If xmin > xi(n) Then
                xmin = xi(n)
                ymin = yi(n)
            End If
            If xmax < xi(n) Then
                xmax = xi(n)
                ymax = yi(n)
            End If
        Next
        ' Each series is cleared before it is refilled, so repeated calls redraw instead of adding
        ' more points.
        Dim series As String = "Baseline Data"
        With Form1
            If Not .Series_Exist(series) Then .Chart1.Series.Add(series)
            .Chart1.Series(series).Points.Clear()
            .Chart1.Series(series).Color = Color.Red
            .Chart1.Series(series).MarkerStyle = MarkerStyle.None
            .Chart1.Series(series).ChartType = SeriesChartType.Point  'point
            .Chart1.Series(series).MarkerSize = .LineSize.Value * 30
            For k As Integer = 0 To Form1.ListBox1.Items.Count - 1
                .Chart1.Series(series).Points.AddXY(xi(k), yi(k))
                ' RawData receives the sorted points; BS_Val treats its first and last rows as the
                ' ends of the data.
                RawData(k, 0) = xi(k)
                RawData(k, 1) = yi(k)
            Next

            ' Fitting needs at least two points. The order is capped at entries minus one and
            ' written back: with three points and 5 in ComboBox5 it becomes 2, so BS_Val later
            ' reads the capped value from the box.
            If .Preview_BL.Checked = True And i > 1 Then 'Baseline correction functiuon
                If Int(.ComboBox5.Text) <= i - 1 Then
                    j = Int(.ComboBox5.Text)
                Else
                    j = i - 1
                    .ComboBox5.Text = j
                End If
                series = "Baseline"

                If .BSType.Text = "Polynomial" Then
                    PolyNomialCoef = LeastSquareFit(RawData, j, False, 0, 0, 1)
                Else
                    ' Line through the extreme points, e.g. (1,2) and (5,10) give slope 2 and
                    ' intercept 0. BS_Val assigns new slope and intercept as it evaluates each x.
                    slope = (ymax - ymin) / (xmax - xmin)
                    intercept = ymax - slope * (xmax)
                End If
                If Not .Series_Exist(series) Then .Chart1.Series.Add(series)
                .Chart1.Series(series).Points.Clear()
                .Chart1.Series(series).Color = Color.Black
                .Chart1.Series(series).ChartType = SeriesChartType.Line  'line
                .Chart1.Series(series).BorderDashStyle = ChartDashStyle.Dash
                .Chart1.Series(series).MarkerStyle = MarkerStyle.None
                Dim sta As Double = .Chart1.ChartAreas(0).AxisX.Minimum
                Dim en As Double = .Chart1.ChartAreas(0).AxisX.Maximum
                ' A five-hundredth of the visible x span, giving about 501 samples from the axis
                ' minimum to the maximum.
                Dim step1 As Double = (.Chart1.ChartAreas(0).AxisX.Maximum - .Chart1.ChartAreas(0).AxisX.Minimum) / 500

                For x As Double = sta To en Step step1
                    .Chart1.Series(series).Points.AddXY(x, BS_Val(x, Int(.ComboBox5.Text)))
                Next
            End If
        End With
    End Sub

    ''' <summary>
    ''' Returns the baseline y at xi. The order argument matters only for the polynomial, which
    ''' needs PolyNomialCoef(0) through PolyNomialCoef(order).
    ''' </summary>
    Function BS_Val(ByVal xi As Double, ByVal order As Short) As Double

        Dim temp As Double
        With Form1
            If .BSType.Text = "Polynomial" Then
                temp = 0
                For i As Integer = 0 To order
                    temp = temp + PolyNomialCoef(i) * Math.Pow(xi, i)
                Next
            ElseIf .BSType.Text = "Straight Lines" Then
                ' Left of the first data point, the line runs from that point to the axis minimum
                ' at the mean y of the first two points of the selected series.
                If xi < RawData(0, 0) Then
                    Dim x_val As Double = .Chart1.ChartAreas(0).AxisX.Minimum

                    Dim y_val As Double = .Chart1.Series(.Series_list.Text).Points(0).YValues(0)
                    y_val = y_val + .Chart1.Series(.Series_list.Text).Points(1).YValues(0)
                    y_val = y_val / 2
                    slope = (y_val - RawData(0, 1)) / (x_val - RawData(0, 0))
                    intercept = RawData(0, 1) - slope * (RawData(0, 0))
                ElseIf xi > RawData(.ListBox1.Items.Count - 1, 0) Then
                    ' Right of the last data point, the same is done with the axis maximum and the
                    ' mean of that series' last two points.
                    Dim x_val As Double = .Chart1.ChartAreas(0).AxisX.Maximum

                    Dim y_val As Double = .Chart1.Series(.Series_list.Text).Points(.Chart1.Series(.Series_list.Text).Points.Count - 1).YValues(0)
                    y_val = y_val + .Chart1.Series(.Series_list.Text).Points(.Chart1.Series(.Series_list.Text).Points.Count - 2).YValues(0)
                    y_val = y_val / 2
                    slope = (y_val - RawData(.ListBox1.Items.Count - 1, 1)) / (x_val - RawData(.ListBox1.Items.Count - 1, 0))
                    intercept = RawData(.ListBox1.Items.Count - 1, 1) - slope * (RawData(.ListBox1.Items.Count - 1, 0))

                Else
                    ' Linear interpolation between neighbouring knots: (0,0) and (2,4) give slope
                    ' 2, intercept 0 and y 2 at x 1. The comparisons are strict, so only an x
                    ' lying strictly between two knots selects a segment.
                    For i = 0 To Form1.ListBox1.Items.Count - 2
                        If xi > RawData(i, 0) And xi < RawData(i + 1, 0) Then
                            slope = (RawData(i + 1, 1) - RawData(i, 1)) / (RawData(i + 1, 0) - RawData(i, 0))
                            intercept = RawData(i + 1, 1) - slope * (RawData(i + 1, 0))
                        End If
                    Next
                End If
                temp = slope * xi + intercept    'baseline function
            Else
                ' Any other type is flat at the end values outside the data and one straight line
                ' from the first to the last point inside. For example, ends (0,1) and (10,3) give
                ' 2 at x 5 and 3 at x 12.
                If xi < RawData(0, 0) Then
                    slope = 0
                    intercept = RawData(0, 1)
                ElseIf xi > RawData(.ListBox1.Items.Count - 1, 0) Then
                    slope = 0
                    intercept = RawData(.ListBox1.Items.Count - 1, 1)
                Else
                    slope = (RawData(.ListBox1.Items.Count - 1, 1) - RawData(0, 1)) / (RawData(.ListBox1.Items.Count - 1, 0) - RawData(0, 0))
                    intercept = RawData(0, 1) - slope * (RawData(0, 0))
                End If
                temp = slope * xi + intercept    'baseline function
            End If
        End With
        Return temp
    End Function

    ''' <summary>
    ''' Rewrites the list sorted by x as "x ; y"; CDbl skips the spaces when it is parsed again.
    ''' </summary>
    Sub order_values()
        Dim yi(Form1.ListBox1.Items.Count) As Double
        Dim xi(Form1.ListBox1.Items.Count) As Double
        ' Without Preserve, this ReDim resets RawData to zeros with one row more than there are
        ' entries, so Compute_Baseline must run again before BS_Val.
        ReDim RawData(Form1.ListBox1.Items.Count, 1)
        Dim spltAr() As String

        Dim dbl_yi As Double
        Dim Dbl_xi As Double

        ' The count is kept here because the list is cleared before it is rebuilt.
        Dim i As Short = Form1.ListBox1.Items.Count

        For n = 0 To Form1.ListBox1.Items.Count - 1
            spltAr = Split(Form1.ListBox1.Items(n), ";") 'Assign x,y values to array
            xi(n) = CDbl(spltAr(0))
            yi(n) = CDbl(spltAr(1))
        Next

        For r = 0 To Form1.ListBox1.Items.Count - 1
            For p = 0 To Form1.ListBox1.Items.Count - 1
                If xi(p) > xi(r) Then
                    Dbl_xi = xi(r)
                    dbl_yi = yi(r)
                    xi(r) = xi(p)
                    yi(r) = yi(p)
                    xi(p) = Dbl_xi
                    yi(p) = dbl_yi
                End If
            Next
        Next
        Form1.ListBox1.Items.Clear()
        Form1.ListBox1.Refresh()
        For j As Integer = 0 To i - 1
            Form1.ListBox1.Items.Add(Convert.ToString(xi(j)) & " ; " & Convert.ToString(yi(j)))
        Next
    End Sub

    Sub Subtraction()

        Dim xi As Double
        Dim yi As Double
        With Form1
            ' All differences are computed before any is written back, because BS_Val in
            ' straight-lines mode reads the first two and last two points of this same series.
            ' Changing them mid-loop would shift the extrapolated ends. The change is in place, so
            ' a second call subtracts the baseline again.
            Dim ysub(.Chart1.Series(.Series_list.Text).Points.Count) As Double
            For p As Integer = 0 To .Chart1.Series(.Series_list.Text).Points.Count - 1  'Subtraction y(signal)-y(baseline)
                xi = .Chart1.Series(.Series_list.Text).Points(p).XValue
                yi = .Chart1.Series(.Series_list.Text).Points(p).YValues(0)
                ysub(p) = yi - BS_Val(xi, Int(.ComboBox5.Text))
            Next
            For n As Integer = 0 To .Chart1.Series(.Series_list.Text).Points.Count - 1
                .Chart1.Series(.Series_list.Text).Points(n).YValues(0) = ysub(n)
            Next
        End With
    End Sub
End Module
