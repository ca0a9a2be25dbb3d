' Fits a baseline under one chart series, integrates the series minus that baseline, and draws
' labelled horizontal guide lines on the chart. BaseLine reads the mode and x limits from Form1
' controls and leaves the result in the shared Order and PolyNomialCoef, with declive and
' intercept also set in the straight-line modes. Integral_Calc reads those shared values, so
' BaseLine must run first for the same series. The area is written to RichTextBox1 and Int_Result,
' and Anote adds a dashed line with text at a given y.
Imports System.Windows.Forms.DataVisualization.Charting
Module Integral
    Public Sub BaseLine()
        ' Any runtime error in any mode, such as a bad number in ComboBox3 or an index out of
        ' range, jumps to the handler at the end, which shows a message and clears Estado.
        On Error GoTo 10
        'COMPUTES BASELINE

        Dim pos As Integer
        Dim serie As String
        Dim x, y As Double
        Dim i, k, n As Integer
        Dim xi, xf, yi, yf As Double
        Dim delta1, delta2, suma As Double
        Dim sumax1, sumaxy, sumay1, sumay2, sumaxx, sumax1x2y1y2 As Double


        ' Each If compares the same combo text, so at most one branch runs. Each branch that runs
        ' sets Order and PolyNomialCoef, and Integral_Calc later reads them as the baseline.
        If Form1.Baseline_Select.Text = "Two Points" Then
            '******************************************
            'Mode=2 : Connect Interval selectd Datapoints='
            '******************************************
            Dim ct1, ct2 As Integer
            serie = Form1.Series_list.Text
            pos = DataPosition(serie, Val(Form1.TextBox1.Text))

            Dim x1, y1, x2, y2 As Double
            x1 = 0.0
            y1 = 0.0
            x2 = 0.0
            y2 = 0.0
            Dim count1, count2 As Integer
            count1 = 0
            count2 = 0
            For n = 1 To 3
                ' With n from 1 to 3 the index is pos-1, pos and pos+1, so up to three points
                ' around the selected x are averaged. Example: pos=0 skips index -1 and averages
                ' two points, so count1=2.
                If pos - 2 + n < 0 Then GoTo 20
                x1 = x1 + Form1.Chart1.Series(serie).Points(pos - 2 + n).XValue
                y1 = y1 + Form1.Chart1.Series(serie).Points(pos - 2 + n).YValues(0)
                count1 = count1 + 1
20:         Next n
            serie = Form1.Series_list.Text
            pos = DataPosition(serie, Val(Form1.TextBox2.Text))
            For n = 1 To 3
                ' Near the end of the series only indices up to Count-1 are read, so count2 may be
                ' below 3.
                If pos - 2 + n > Form1.Chart1.Series(serie).Points.Count - 1 Then GoTo 21
                x2 = x2 + Form1.Chart1.Series(serie).Points(pos - 2 + n).XValue
                y2 = y2 + Form1.Chart1.Series(serie).Points(pos - 2 + n).YValues(0)
                count2 = count2 + 1
21:         Next

            x1 = x1 / count1
            x2 = x2 / count2
            y1 = y1 / count1
            y2 = y2 / count2

            ' The line runs through the two averaged points, which smooths out noise at each
            ' chosen end.
            declive = (y2 - y1) / (x2 - x1)
            intercept = y1 - declive * x1

            ' y = mx+b
            'draw  the line
            Desenha_Dados(1, x1, x2, "Baseline")
            'defines coeffs
            Order = 1
            ' ReDim without Preserve zeroes all three slots, and only slots 0 and 1 are set.
            ' Integral_Calc sums only up to Order, so slot 2 is never read.
            ReDim PolyNomialCoef(Order + 1)
            PolyNomialCoef(0) = intercept
            PolyNomialCoef(1) = declive


        End If

        If Form1.Baseline_Select.Text = "Two Points in Segments" Then
            '******************************************
            'Mode=2 : Connect Interval selectd Datapoints='
            '******************************************
            ''computes declive and intercept'

            Dim ct1, ct2 As Integer
            serie = Form1.Series_list.Text
            ' The first segment runs from the point found for TextBox1 up to the x in TextBox2,
            ' and a straight line is fitted to it.
            pos = DataPosition(serie, Val(Form1.TextBox1.Text))

            sumax1 = 0.0
            sumaxy = 0.0
            sumay1 = 0.0
            sumaxx = 0.0

            k = 0

            x = Double.MinValue

            ' x starts below any limit, so the first point is always read. The loop test runs
            ' before each read, so the first point with x at or past the limit is still added to
            ' the sums. Reading also stops at the last point of the series.
            Do Until x >= Val(Form1.TextBox2.Text)
                If pos + k > Form1.Chart1.Series(serie).Points.Count - 1 Then
                    Exit Do
                Else
                    x = Form1.Chart1.Series(serie).Points(pos + k).XValue 'value
                    y = Form1.Chart1.Series(serie).Points(pos + k).YValues(0)
                    k = k + 1

                    sumax1 += x
                    sumay1 += y
                    sumaxy += x * y
                    sumaxx += x * x
                End If
            Loop


            ' Least squares line through the k collected points: slope = (k*Sxy - Sx*Sy) / (k*Sxx
            ' - Sx^2), intercept = (Sy - slope*Sx) / k. Example: (1,1), (2,3), (3,5) give k=3,
            ' Sx=6, Sy=9, Sxy=22, Sxx=14, so slope = 12/6 = 2 and intercept = (9-12)/3 = -1.
            declive = (k * sumaxy - sumax1 * sumay1) / (k * sumaxx - sumax1 * sumax1)
            intercept = (sumay1 - declive * sumax1) / k

            ' want y = mx+b


            xi = Val(Form1.TextBox2.Text)
            ' The first fit is evaluated at the end of its segment, giving the left anchor of the
            ' baseline.
            yi = intercept + declive * xi

            serie = Form1.Series_list.Text
            ' The second segment, from TextBox3 to TextBox4, is fitted the same way.
            pos = DataPosition(serie, Val(Form1.TextBox3.Text))

            sumax1 = 0.0
            sumaxy = 0.0
            sumay1 = 0.0
            sumaxx = 0.0

            k = 0

            x = Double.MinValue

            Do Until x >= Val(Form1.TextBox4.Text)
                If pos + k > Form1.Chart1.Series(serie).Points.Count - 1 Then
                    Exit Do
                Else
                    x = Form1.Chart1.Series(serie).Points(pos + k).XValue 'value
                    y = Form1.Chart1.Series(serie).Points(pos + k).YValues(0)
                    k = k + 1

                    sumax1 += x
                    sumay1 += y
                    sumaxy += x * y
                    sumaxx += x * x

                End If

            Loop


            declive = (k * sumaxy - sumax1 * sumay1) / (k * sumaxx - sumax1 * sumax1)
            intercept = (sumay1 - declive * sumax1) / k


            ' want y = mx+b


            xf = Val(Form1.TextBox3.Text)
            ' The second fit is evaluated at the start of its segment, giving the right anchor.
            yf = intercept + declive * xf


            ' y = mx+b


            ' determines new parameters for reqiured baseline

            declive = (yf - yi) / (xf - xi)
            intercept = yi - declive * xi

            'draw  the line
            Desenha_Dados(1, xi, xf, "Baseline")

            'defines coeffs
            Order = 1
            ReDim PolyNomialCoef(Order + 1)
            PolyNomialCoef(0) = intercept
            PolyNomialCoef(1) = declive

        End If

        ''+++++++++++++++++++++++++++++++++++++++++++++++++++

        If Form1.Baseline_Select.Text = "Polynomial" Then

            serie = Form1.Series_list.Text
            pos = DataPosition(serie, Val(Form1.TextBox1.Text))
            ' A first pass only counts points in both segments so RawData can be sized. In each
            ' segment it stops at the first x at or past that segment's upper limit.
            k = 0
            'define virtual rawdata
            For i = pos To Form1.Chart1.Series(serie).Points.Count - 1

                x = Form1.Chart1.Series(serie).Points(i).XValue
                If x < Val(Form1.TextBox2.Text) Then
                    k = k + 1
                Else
                    Exit For
                End If
            Next
            pos = DataPosition(serie, Val(Form1.TextBox3.Text))
            For i = pos To Form1.Chart1.Series(serie).Points.Count - 1

                x = Form1.Chart1.Series(serie).Points(i).XValue
                If x < Val(Form1.TextBox4.Text) Then
                    k = k + 1
                Else
                    Exit For
                End If
            Next

            ReDim RawData(k - 1, 1)
            'fills raw data
            pos = DataPosition(serie, Val(Form1.TextBox1.Text))
            n = 0
            For i = pos To Form1.Chart1.Series(serie).Points.Count - 1

                x = Form1.Chart1.Series(serie).Points(i).XValue
                If x < Val(Form1.TextBox2.Text) Then
                    RawData(n, 0) = x
                    RawData(n, 1) = Form1.Chart1.Series(serie).Points(i).YValues(0)
                    n = n + 1
                End If

            Next
            pos = DataPosition(serie, Val(Form1.TextBox3.Text))
            For i = pos To Form1.Chart1.Series(serie).Points.Count - 1

                x = Form1.Chart1.Series(serie).Points(i).XValue
                If x < Val(Form1.TextBox4.Text) Then
                    RawData(n, 0) = x
                    RawData(n, 1) = Form1.Chart1.Series(serie).Points(i).YValues(0)
                    n = n + 1
                End If

            Next

            'calls the Polynomial Fit procedure

            Order = CInt(Form1.ComboBox3.Text)
            ' Each coefficient is later multiplied by x raised to its index in Integral_Calc, so
            ' slot k holds the coefficient of x^k.
            PolyNomialCoef = LeastSquareFit(RawData, Order, False)
            Dim sp1, sp2 As Double

            sp1 = Val(Form1.TextBox1.Text)
            ' The fitted curve is drawn from the start of the first segment to the end of the
            ' second.
            sp2 = Val(Form1.TextBox4.Text)

            Desenha_Dados(2, sp1, sp2, "Baseline")

        End If
        ''+++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++

        If Form1.Baseline_Select.Text = "Constant" Then
            '******************************************
            'Mode=3 : Baseline selctd by Average Value '
            '******************************************
            Dim sp1, sp2 As Double

            declive = 0.0
            intercept = Val(Form1.TextBox7.Text)
            Order = 1
            ' The ReDim zeroes slot 1, so the x term is zero in Integral_Calc's sum and the
            ' baseline is flat at intercept.
            ReDim PolyNomialCoef(Order + 1)
            PolyNomialCoef(0) = intercept

            ' The flat baseline is drawn over the same limits, TextBox5 and TextBox6, that
            ' Integral_Calc integrates over.
            sp1 = Val(Form1.TextBox5.Text)
            sp2 = Val(Form1.TextBox6.Text)

            Desenha_Dados(1, sp1, sp2, "Baseline")

        End If
        ' This keeps the normal path from falling into the error handler below.
        Exit Sub

10:
        MsgBox("Problem while computing baseline!", MsgBoxStyle.Critical)
        ' Estado is shared with other code and is cleared only when an error is caught.
        Estado = False
        Exit Sub
    End Sub
    Public Sub Integral_Calc()

        'Numerical integration


        Dim pos As Integer
        Dim serie As String
        Dim x, y, integ_base, integ_tot, yjmax, yjmin As Double
        Dim yj1, xj1 As Double
        Dim i, k As Integer


        integ_tot = 0.0
        integ_base = 0.0

        serie = Form1.Series_list.Text
        'points the value to  desired start of integration
        pos = DataPosition(serie, Val(Form1.TextBox5.Text))

        ' The loop stops at Count-2 so that index i+1 always exists.
        For i = pos To Form1.Chart1.Series(serie).Points.Count - 2

            x = Form1.Chart1.Series(serie).Points(i).XValue
            xj1 = Form1.Chart1.Series(serie).Points(i + 1).XValue
            y = Form1.Chart1.Series(serie).Points(i).YValues(0)
            yj1 = Form1.Chart1.Series(serie).Points(i + 1).YValues(0)

            'calcula yjmax e yjmin
            If i = pos Then
                If y > yj1 Then
                    yjmin = yj1
                    yjmax = y
                Else
                    yjmin = y
                    yjmax = yj1
                End If
            Else
                If y > yj1 Then
                    If y > yjmax Then
                        yjmax = y
                    End If
                    If yj1 < yjmin Then
                        yjmin = yj1
                    End If
                Else
                    If yj1 > yjmax Then
                        yjmax = yj1
                    End If
                    If y < yjmin Then
                        yjmin = y
                    End If
                End If
            End If

            ' A trapezoid whose right end passes Xf is left out entirely. Example: with points at
            ' x=0,1,2,3 and Xf=2.5, only [0,1] and [1,2] are summed.
            If xj1 > Val(Form1.TextBox6.Text) Then Exit For
            ' The trapezoid rule is used: the mean of the two y values times the x step.
            integ_tot = integ_tot + (yj1 + y) * (xj1 - x) / 2.0 '- Area of data bellow selected

            ' The baseline polynomial is evaluated at the same two x values, so the baseline area
            ' covers exactly the same intervals as the data area.
            y = 0.0
            For k = 0 To Order
                y = y + PolyNomialCoef(k) * x ^ k
            Next
            yj1 = 0.0
            For k = 0 To Order
                yj1 = yj1 + PolyNomialCoef(k) * xj1 ^ k
            Next
            integ_base = integ_base + (yj1 + y) * (xj1 - x) / 2.0 'area of baseline over the same interval

        Next
        Dim total_int As Double

        ' The reported area lies between the data and the baseline. Example: data y=3 and baseline
        ' y=1 over x from 0 to 2 give 6 - 2 = 4.
        total_int = integ_tot - integ_base

        'shows values of integral


        With Form1


            .RichTextBox1.Text += vbCrLf
            .RichTextBox1.Text += "**************************************************" & vbCrLf
            .RichTextBox1.Text += "*********** INTEGRATION RESULTS **********" & vbCrLf
            .RichTextBox1.Text += "**************************************************" & vbCrLf
            .RichTextBox1.Text += vbCrLf
            .RichTextBox1.Text += "  SERIE: " & serie & vbCrLf
            .RichTextBox1.Text += "  BASELINE:  Y = "
            ' The baseline is printed term by term up to Order, in the same powers used for
            ' integration.
            For k = 0 To Order
                If k = 0 Then
                    .RichTextBox1.Text += val2str(PolyNomialCoef(k))
                Else
                    .RichTextBox1.Text += " + " & val2str(PolyNomialCoef(k)) & " X ^ " & Str(k)
                End If
            Next
            .RichTextBox1.Text += vbCrLf
            .RichTextBox1.Text += vbCrLf
            .RichTextBox1.Text += "  Integration Limits: " & vbCrLf
            .RichTextBox1.Text += "  Xi = " & Form1.TextBox5.Text & vbCrLf
            .RichTextBox1.Text += "  Xf = " & Form1.TextBox6.Text & vbCrLf
            .RichTextBox1.Text += "  AREA = " & Str(total_int) & vbCrLf
            .RichTextBox1.Text += vbCrLf
            .Int_Result.Text = val2str(total_int)
        End With

    End Sub

    'draws annotation line in axe y at yval

    Public Sub Anote(ByVal text0 As String, ByVal xval As Single, ByVal yval As Single)
        ' IsInfinitive makes the line span the whole chart area instead of ending at a set width.
        Dim myLineAnnotation As New HorizontalLineAnnotation
        With myLineAnnotation
            .IsSizeAlwaysRelative = False
            .ClipToChartArea = Form1.Chart1.ChartAreas(0).Name
            .IsInfinitive = True
            .LineColor = Color.Black
            .LineDashStyle = DataVisualization.Charting.ChartDashStyle.Dash
            .LineWidth = 2
        End With
        'creates the text and adds text and linw to annotation group
        Dim myTextAnnotation As New TextAnnotation
        With myTextAnnotation
            .IsSizeAlwaysRelative = False
            .Text = text0
            .ForeColor = myLineAnnotation.LineColor
        End With

        ' Grouping anchors the line and its text together at (xval, yval) on the first chart
        ' area's axes, so both move with the data when the axes change.
        Dim myAnnotationGroup As New AnnotationGroup
        With myAnnotationGroup
            .AxisX = Form1.Chart1.ChartAreas(0).AxisX
            .AxisY = Form1.Chart1.ChartAreas(0).AxisY
            .AnchorX = xval
            .AnchorY = yval
            .Annotations.Add(myLineAnnotation)
            .Annotations.Add(myTextAnnotation)
        End With
        ' Each call adds a new group, and existing annotations are not removed.
        Form1.Chart1.Annotations.Add(myAnnotationGroup)

    End Sub


End Module
