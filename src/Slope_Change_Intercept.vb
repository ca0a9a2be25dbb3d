''' <summary>
''' Finds a break point in a chart series by fitting two straight lines and keeping the split with
''' the smallest combined squared error. Compute_Intercept moves a cursor across the X range and
''' fills module arrays X and Y with points left of the cursor (row 1) and right of a gap (row 2).
''' Regression fits each row, CalcError scores the pair, and the best fit goes into the *_mem
''' fields. Desenha_retas draws those lines, and their intersection is reported as the onset.
''' </summary>
Module Slope_Change_Intercept
    ''' <summary>
    ''' Index 0 is unused in Slope, Intercept and Numero; index 1 is the left segment and index 2
    ''' the right.
    ''' </summary>
    Dim Slope(2) As Double
    Dim Intercept(2) As Double
    Dim X(,) As Double
    Dim Y(,) As Double
    Dim Numero(2) As Long
    ''' <summary>
    ''' These hold the best fit so far and persist between calls; Desenha_retas and the report read
    ''' them.
    ''' </summary>
    Dim Slope1_mem As Double, Slope2_mem As Double, Intercept1_mem As Double, Intercept2_mem As Double

    Sub Compute_Intercept(ByVal result As Boolean)

        'Automatic break point detection using a slope change criteria
        Dim i As Integer, Sensitivity As Double
        Dim Xmin As Double, Xmax As Double, Ymin As Double, Ymax As Double, Incr As Double
        Dim listch As String = Form1.Series_list.Text
        Dim FirstPoint As Long, x1 As Double, x2 As Double, x3 As Long, x4 As Double
        Dim Err As Double, Erro As Double, X_onset As Double, Y_onset As Double, pr As Double, pra As Double
        Dim Position As Double

        With Form1
            ' With UseAll checked, the zoomed view sets the fitting range; otherwise the typed
            ' limits do, swapped in the text boxes if entered in reverse.
            If Form1.UseAll.Checked Then
                'Limites do eixo X
                Xmin = .Chart1.ChartAreas(0).AxisX.ScaleView.ViewMinimum
                Xmax = .Chart1.ChartAreas(0).AxisX.ScaleView.ViewMaximum
            Else
            'Limites preestabelecidos para o eixo X (graph setup)
                Xmin = Val(.TextBox10.Text)
                Xmax = Val(.TextBox11.Text)
                If Xmin > Xmax Then
                    Xmin = Val(.TextBox11.Text)
                    Xmax = Val(.TextBox10.Text)
                    .TextBox11.Text = Xmax
                    .TextBox10.Text = Xmin
                End If
               
            End If

            'Limites do eixo Y
            Ymin = .Chart1.ChartAreas(0).AxisY.ScaleView.ViewMinimum
            Ymax = .Chart1.ChartAreas(0).AxisY.ScaleView.ViewMaximum

            ' Each row is sized to the full point count so one segment could hold every point.
            ReDim X(2, .Chart1.Series(listch).Points.Count)
            ReDim Y(2, .Chart1.Series(listch).Points.Count)

            i = 0
            ' Splits the X range into Sensitivity.Value steps; for example, a range of 0 to 100
            ' with a value of 50 gives Incr = 2 and about 50 cursor positions.
            Incr = Math.Abs(Xmax - Xmin) / .Sensitivity.Value

            'Optimization of break point detection using sensitivity control
            FirstPoint = DataPosition(listch, Xmin)
            Erro = 1.0E+100
            Sensitivity = .TrackBar1.Value
            ' The gap between segments, in steps, reduces to Int(TrackBar1.Value ×
            ' Sensitivity.Value / 100). With 10 and 50 it is 5 steps, or 10 X units, and it is
            ' never below one step.
            Sensitivity = Int(Sensitivity * (Math.Abs(Xmax - Xmin)) / (100 * (Incr)))
            If Sensitivity < 1 Then Sensitivity = 1

            'Cursor
            For Position = 1 To Int(Math.Abs(Xmax - Xmin) / Incr)
                'Points selection for two segments (z1-x1 and z2-x2)
                'Moving Cursor (bigger steps), permits to find the smallest error
                x1 = Xmin
                x2 = Xmax
                Numero(1) = 0
                Numero(2) = 0
                ' Segment 1 takes points strictly between Xmin and pr, and segment 2 takes points
                ' strictly between pra and Xmax. In the example above, Position 3 gives pr = 6 and
                ' pra = 16, and points in the gap are ignored.
                pr = Xmin + Position * Incr
                pra = Xmin + (Position + Sensitivity) * Incr
                Err = 0

                ' Scanning starts at the index DataPosition returns for Xmin; points beyond Xmax
                ' are still visited but fail the x4 < x2 test.
                For x3 = FirstPoint To .Chart1.Series(listch).Points.Count - 1
                    x4 = .Chart1.Series(listch).Points(x3).XValue
                    Y_onset = .Chart1.Series(listch).Points(x3).YValues(0)
                    'X(y)
                    If x4 > x1 And x4 < pr Then
                        X(1, Numero(1)) = x4
                        Y(1, Numero(1)) = Y_onset
                        Numero(1) += 1
                    End If

                    If x4 > pra And x4 < x2 Then
                        X(2, Numero(2)) = x4
                        Y(2, Numero(2)) = Y_onset
                        Numero(2) += 1
                    End If
                Next

                ' Both segments need at least four points, so positions where one side is nearly
                ' empty are skipped.
                If Numero(1) > 3 And Numero(2) > 3 Then


                    'Linear Regression
                    Regression(Numero(1), 1)
                    Regression(Numero(2), 2)
                    Err = CalcError()

                    If Err < Erro Then
                        'local best solution
                        Slope1_mem = Slope(1)
                        Slope2_mem = Slope(2)
                        Intercept1_mem = Intercept(1)
                        Intercept2_mem = Intercept(2)
                        Erro = Err
                    End If

                End If
            Next

            'Desenha as duas retas
            If Form1.CheckBox2.Checked Or result = True Then
                Desenha_retas(Xmin, Xmax, Ymin, Ymax)
            End If

            'INTERCEPT Reports
            If (result = True) Then
                'Mostra resultados no RichTextBox
                If Erro = 1.0E+100 Then
                    .RichTextBox1.Text += "Sorry! Something Went Wrong." + vbCrLf
                    Exit Sub
                End If

                ' Solves a1 + s1·x = a2 + s2·x. For example, y = 2x + 1 and y = 5x − 8 give x =
                ' 9/3 = 3 and y = 7.
                X_onset = (Intercept1_mem - Intercept2_mem) / (Slope2_mem - Slope1_mem)
                Y_onset = Intercept1_mem + (Slope1_mem * X_onset)

                With Form1
                    'Report of Results
                    .RichTextBox1.Text += vbCrLf
                    .RichTextBox1.Text += "**************************************************" + vbCrLf
                    .RichTextBox1.Text += "*************** ONSET RESULTS ***************" + vbCrLf
                    .RichTextBox1.Text += "**************************************************" + vbCrLf
                    .RichTextBox1.Text += vbCrLf

                    ' A positive intercept gets an explicit plus, and a negative one prints its
                    ' own minus. An intercept of exactly zero writes no equation line.
                    If Intercept1_mem > 0 Then .RichTextBox1.Text += "  Y(1) = " + Str(FormatNumber(Slope1_mem, 6)) + " X +" + Str(FormatNumber(Intercept1_mem, 6)) + vbCrLf
                    If Intercept1_mem < 0 Then .RichTextBox1.Text += "  Y(1) = " + Str(FormatNumber(Slope1_mem, 6)) + " X " + Str(FormatNumber(Intercept1_mem, 6)) + vbCrLf
                    If Intercept2_mem > 0 Then .RichTextBox1.Text += "  Y(2) = " + Str(FormatNumber(Slope2_mem, 6)) + " X +" + Str(FormatNumber(Intercept2_mem, 6)) + vbCrLf
                    If Intercept2_mem < 0 Then .RichTextBox1.Text += "  Y(2) = " + Str(FormatNumber(Slope2_mem, 6)) + " X " + Str(FormatNumber(Intercept2_mem, 6)) + vbCrLf

                    .RichTextBox1.Text += vbCrLf
                    .RichTextBox1.Text += "  ONSET: x = " + Str(FormatNumber(X_onset, 6)) + vbCrLf
                    .RichTextBox1.Text += "               y = " + Str(FormatNumber(Y_onset, 6)) + vbCrLf

                    ' Results_Intercept is rewritten from scratch, while RichTextBox1 keeps
                    ' appending.
                    .Results_Intercept.Clear()

                    If Intercept1_mem > 0 Then .Results_Intercept.Text += "  Y(1) = " + Str(FormatNumber(Slope1_mem, 6)) + " X +" + Str(FormatNumber(Intercept1_mem, 6)) + vbCrLf
                    If Intercept1_mem < 0 Then .Results_Intercept.Text += "  Y(1) = " + Str(FormatNumber(Slope1_mem, 6)) + " X " + Str(FormatNumber(Intercept1_mem, 6)) + vbCrLf
                    If Intercept2_mem > 0 Then .Results_Intercept.Text += "  Y(2) = " + Str(FormatNumber(Slope2_mem, 6)) + " X +" + Str(FormatNumber(Intercept2_mem, 6)) + vbCrLf
                    If Intercept2_mem < 0 Then .Results_Intercept.Text += "  Y(2) = " + Str(FormatNumber(Slope2_mem, 6)) + " X " + Str(FormatNumber(Intercept2_mem, 6)) + vbCrLf

                    .Results_Intercept.Text += vbCrLf
                    .Results_Intercept.Text += "  ONSET: x = " + Str(FormatNumber(X_onset, 6)) + vbCrLf
                    .Results_Intercept.Text += "                 y = " + Str(FormatNumber(Y_onset, 6)) + vbCrLf

                End With
            End If
        End With
    End Sub

    ''' <summary>
    ''' Ordinary least squares over the first numpoints entries of row linha. Points (0,1), (1,3)
    ''' and (2,5) give slope (3·13 − 3·9)/(3·5 − 9) = 2 and intercept (9 − 2·3)/3 = 1.
    ''' </summary>
    Sub Regression(ByVal numpoints As Double, ByVal linha As Double)

        Dim sumxy As Double, sumx As Double, sumy As Double
        Dim sumxq As Double, Num As Long
        Dim l As Double

        sumx = 0
        sumy = 0
        sumxy = 0
        sumxq = 0
        Num = 0

        For l = 0 To numpoints - 1

            Num += 1
            sumx = sumx + X(linha, l)   'Soma X
            sumy = sumy + Y(linha, l)   'Soma Y
            sumxy = sumxy + (X(linha, l) * Y(linha, l))    'Soma (x*y)
            sumxq = sumxq + (X(linha, l) * X(linha, l))   'Soma X*X

        Next l

        'Regress??o Linear
        Slope(linha) = (Num * sumxy - sumx * sumy) / (Num * sumxq - sumx * sumx)
        Intercept(linha) = (sumy - Slope(linha) * sumx) / Num


    End Sub

    ''' <summary>
    ''' Sums the squared residuals of both segments against their own lines, using the Numero counts
    ''' and the Slope and Intercept just set by Regression.
    ''' </summary>
    Function CalcError() As Double
        Dim sum As Double, l As Short
        Dim Y_calc As Double
        Dim i As Long

        sum = 0
        For l = 1 To 2
            For i = 0 To (Numero(l) - 1)
                Y_calc = Slope(l) * X(l, i) + Intercept(l)
                sum += (Y(l, i) - Y_calc) ^ 2
            Next
        Next

        Return sum

    End Function

    Sub Desenha_retas(ByVal x_mi As Double, ByVal x_ma As Double, ByVal y_mi As Double, ByVal y_ma As Double)
        Dim incra As Double, x1 As Double, y1 As Double, y2 As Double

            'Desenha a reta 1
            If Form1.Series_Exist("Line 1") Then
                Form1.Chart1.Series("Line 1").Points.Clear()
            Else
                Form1.Chart1.Series.Add("Line 1")
                Form1.Chart1.Series("Line 1").Color = System.Drawing.Color.Black
                Form1.Chart1.Series("Line 1").ChartType = DataVisualization.Charting.SeriesChartType.FastLine
                Form1.Chart1.Series("Line 1").BorderDashStyle = DataVisualization.Charting.ChartDashStyle.Dash
            End If

            'Desenha a reta 2
            If Form1.Series_Exist("Line 2") Then
                Form1.Chart1.Series("Line 2").Points.Clear()
            Else
                Form1.Chart1.Series.Add("Line 2")
                Form1.Chart1.Series("Line 2").Color = System.Drawing.Color.Black
                Form1.Chart1.Series("Line 2").ChartType = DataVisualization.Charting.SeriesChartType.FastLine
                Form1.Chart1.Series("Line 2").BorderDashStyle = DataVisualization.Charting.ChartDashStyle.Dash
            End If

        ' Steps about 200 times across the X range. A zero step would keep the For loop from
        ' advancing, so the method exits first.
        incra = Math.Abs(x_ma - x_mi) / 200
        If incra = 0 Then Exit Sub
        For x1 = x_mi To x_ma Step incra

            y1 = (Slope1_mem * x1) + Intercept1_mem
            ' Only points strictly inside the Y view are added, which clips each line to the
            ' visible plot.
            If y1 > y_mi And y1 < y_ma Then Form1.Chart1.Series("Line 1").Points.AddXY(x1, y1)

            y2 = (Slope2_mem * x1) + Intercept2_mem
            If y2 > y_mi And y2 < y_ma Then Form1.Chart1.Series("Line 2").Points.AddXY(x1, y2)

        Next


    End Sub

End Module
