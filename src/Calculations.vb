''' <summary>
''' Fits polynomials and straight lines to chart data, finds peaks and valleys, and writes the
''' results into Form1's text boxes. Fit_Polynominal copies the selected series' points in an X
''' range into RawData, gets the coefficients and R^2, draws the curve through Plot_Fit and appends
''' a report. GET_MAx and GET_Min each smooth Y with Smoth_data and difference it twice with
''' Derivada. They then scan for runs of values past a threshold and leave their results in shared
''' arrays and counters, which Write_Values_MAx_Min prints. Results travel through shared variables
''' (Order, PolyNomialCoef, declive, intercepcao, XMX, YMX, XMI, YMI, conta_max, conta_min), so each
''' writer must run before its reader.
''' </summary>
Module Calculations
    Sub Fit_Polynominal(Init As Double, Fim As Double, Ordem As Integer, Origem As Boolean)
        Dim k As Integer
        Dim xi As Double
        Dim j As Integer
        Dim numpontos As Integer
        Dim pos As Integer
        Dim NomeS As String
        Dim Res As Double

        NomeS = Form1.Series_list.Text

        pos = DataPosition(NomeS, Init)

        ' The first pass counts points from pos onward and stops at the first X not below Fim, so
        ' the count covers only the contiguous run of points before that X.
        numpontos = 0
        For j = pos To Form1.Chart1.Series(NomeS).Points.Count - 1
            xi = Form1.Chart1.Series(NomeS).Points(j).XValue
            If xi < Fim Then
                numpontos = numpontos + 1
            Else
                GoTo out
            End If
        Next j
out:
        ' RawData has one row per counted point: column 0 holds X and column 1 holds Y.
        ReDim RawData(numpontos - 1, 1)

        pos = DataPosition(NomeS, Init)
        k = 0
        ' The second pass does not stop early and takes every later point with X below Fim. It
        ' therefore matches the count above only when the series' X values ascend.
        For j = pos To Form1.Chart1.Series(NomeS).Points.Count - 1
            xi = Form1.Chart1.Series(NomeS).Points(j).XValue
            If xi < Fim Then
                RawData(k, 0) = xi
                RawData(k, 1) = Form1.Chart1.Series(NomeS).Points(j).YValues(0)
                k = k + 1
            End If
        Next j

        ' LeastSquareFit gives at most numpontos - 1 as the order; the same cap keeps Plot_Fit and
        ' the report within the coefficients it returns.
        Order = Math.Min(Ordem, numpontos - 1)
        ' PolyNomialCoef(j) is read everywhere as the multiplier of X^j for j from 0 to Order.
        PolyNomialCoef = LeastSquareFit(RawData, Order, Origem, 0, 0, 1)

        ' k - 1 is the index of the last row filled, which is numpontos - 1 for ascending data.
        Res = CorrCoeff(RawData, PolyNomialCoef, Order, k - 1)
        ' Plot_Fit reads the shared Order and PolyNomialCoef, so it has to come after both are
        ' assigned here.
        Plot_Fit(Init, Fim, "Fit")

        With Form1
            .RichTextBox1.Text &= vbNewLine
            .RichTextBox1.Text &= "**************************************************" & vbNewLine
            .RichTextBox1.Text &= "************** FITTING RESULTS **************" & vbNewLine
            .RichTextBox1.Text &= "**************************************************" & vbNewLine
            .RichTextBox1.Text &= vbNewLine
            .RichTextBox1.Text &= "  SERIE: " & NomeS & vbNewLine
            .RichTextBox1.Text &= "  RANGE: " & vbNewLine
            ' The printed range is the raw text of the two text boxes, not the Init and Fim values
            ' actually used.
            .RichTextBox1.Text &= "  Xi = " & Form1.TextBox8.Text & vbNewLine
            .RichTextBox1.Text &= "  Xf = " & Form1.TextBox9.Text & vbNewLine
            .RichTextBox1.Text &= "  EQUATION:" & vbNewLine
            .RichTextBox1.Text &= "  Y = "
            ' Str puts a leading space before non-negative numbers, so with Order 2 the line reads
            ' "Y = c0 + c1 X ^  1 + c2 X ^  2".
            For j = 0 To Order
                If j = 0 Then
                    .RichTextBox1.Text &= val2str(PolyNomialCoef(j))
                Else
                    .RichTextBox1.Text &= " + " & val2str(PolyNomialCoef(j)) & " X ^ " & Str(j)
                End If
            Next j
            .RichTextBox1.Text &= vbNewLine
            ' The R^2 line appears only when ComboBox2's text parses to 1.
            If Val(.ComboBox2.Text) = 1 Then .RichTextBox1.Text &= "  R^2 = " & val2str(Res) & vbNewLine
            .RichTextBox1.Text &= vbNewLine
        End With

        With Form1
            ' Fit_Result is cleared on each call so it shows only the latest equation, while
            ' RichTextBox1 keeps accumulating reports.
            .Fit_Result.Clear()
            .Fit_Result.Text &= "Y = "
            For j = 0 To Order
                If j = 0 Then
                    .Fit_Result.Text &= val2str(PolyNomialCoef(j))
                Else
                    .Fit_Result.Text &= " + " & val2str(PolyNomialCoef(j)) & " X ^ " & Str(j)
                End If
            Next j
            .Fit_Result.Text &= vbNewLine
            If Val(.ComboBox2.Text) = 1 Then .Fit_Result.Text &= "R^2 = " & val2str(Res) & vbNewLine
        End With

    End Sub

    ''' <summary>
    ''' Draws the current shared polynomial as a line series over Init to Fim. It reuses a series
    ''' with the same name, replacing its points.
    ''' </summary>
    Sub Plot_Fit(Init As Double, Fim As Double, Nome_Serie As String)
        Dim xp As Double
        Dim yp As Double
        Dim i As Integer
        Dim resolucao As Double


        With Form1
            If .Series_Exist(Nome_Serie) = False Then .Chart1.Series.Add(Nome_Serie)
            .Chart1.Series(Nome_Serie).Points.Clear()
            .Chart1.Series(Nome_Serie).Color = Color.Black
            .Chart1.Series(Nome_Serie).ChartType = DataVisualization.Charting.SeriesChartType.FastLine
            .Chart1.Series(Nome_Serie).BorderDashStyle = DataVisualization.Charting.ChartDashStyle.Solid
            xp = Init
            ' 200 steps across the range. For example, Init 0 and Fim 10 give a step of 0.05.
            ' Accumulated rounding decides whether the end point at Fim is drawn. When Fim is
            ' not above Init, the loop adds no points.
            resolucao = (Fim - Init) / 200
            Do While xp <= Fim And resolucao > 0
                yp = 0
                ' The polynomial is evaluated term by term. In VB, 0.0 ^ 0 is 1, so the constant
                ' term still counts at x = 0.
                For i = 0 To Order
                    yp = yp + PolyNomialCoef(i) * xp ^ i
                Next i
                .Chart1.Series(Nome_Serie).Points.AddXY(xp, yp)
                xp = xp + resolucao
            Loop
        End With
    End Sub

    ''' <summary>
    ''' Least-squares straight line through the first numpoints pairs; the slope goes to declive and
    ''' the intercept to intercepcao. For points (0,1), (1,3), (2,5): N = 3, sx = 3, sy = 9, sxy =
    ''' 13, sx2 = 5. That gives declive = (39 - 27) / (15 - 9) = 2 and intercepcao = (9 - 6) / 3 =
    ''' 1.
    ''' </summary>
    Sub Linear_Fit(X() As Double, Y() As Double, numpoints As Long)
        Dim sy, sx, sxy, sx2 As Double
        Dim N, i As Long
        '/* initialise local variables */
        sx = 0.0
        sy = 0.0
        sxy = 0.0
        sx2 = 0.0
        N = 0
        '/* Calculate the sums needed for the calculation of
        '   'gradient', dx,  y-intercept, lc, and correlation
        '   coefficient, r. This algorithm is the most elemen-
        '   tary calculation which calls for two passes through
        '   the data. This algorithm is an equivalent to the al-
        '   gorithm P.4 recommended by that in the CASIO fx-500S
        '   Operation Manual.
        '*/

        For i = 0 To numpoints - 1
            N = N + 1                   '/* add 1 to number of points or number of data points */
            sx = sx + X(i)      ' Sum x
            sy = sy + Y(i)      ' Sum y
            sxy = sxy + (X(i) * Y(i))       ' Sum (x*y)
            sx2 = sx2 + (X(i) * X(i))       '   Sum (x^2)
        Next


        ' When all X are equal or numpoints is 0, the denominator is 0. Because the arithmetic is
        ' Double, this gives Infinity or NaN rather than an exception.
        declive = ((N * sxy) - (sx * sy)) / ((N * sx2) - (sx * sx))
        intercepcao = (sy - (declive * sx)) / N
    End Sub


    ''' <summary>
    ''' Finds peaks as dips in the smoothed second difference of Y. It records each dip's X and the
    ''' second-difference value there, not the original Y.
    ''' </summary>
    Sub GET_MAx(X() As Double, Y() As Double)
        Dim numavpos As Double
        Dim YAVA(20) As Double
        Dim XAVA(20), xa As Double
        Dim sensebiliti As Integer
        Dim thresold, MiY, MAY As Double
        Dim i As Integer
        Dim XMi_aux(), YMi_aux() As Double
        Dim numMI As Integer
        Dim mesmo As Boolean


        ' These calls overwrite the caller's Y array in place, leaving it holding the
        ' twice-differenced smoothed data.
        Smoth_data(Y)
        Derivada(X, Y)
        Derivada(X, Y)

        MiY = Y(0)
        MAY = Y(0)

        For i = 0 To Y.Length - 1
            If MiY > Y(i) Then MiY = Y(i)
            If MAY < Y(i) Then MAY = Y(i)
        Next

        ' The sensitivity sets how many samples a run must exceed before the early pick below
        ' fires; for example, a Vsens of "0.5" gives 10.
        sensebiliti = Int(20 * Val(Form1.Vsens.Text))
        ' The threshold is a fraction of the second difference's spread, below zero. For example,
        ' a spread from -4 to 2 with a Tval of "1" gives -0.6.
        thresold = -(MAY - MiY) * Val(Form1.Tval.Text) / 10

        ' The candidate arrays are used from index 1, and a sample adds at most one candidate, so
        ' Y.Length + 1 slots suffice.
        ReDim XMi_aux(Y.Length), YMi_aux(Y.Length)
        numavpos = 0
        For i = 0 To Y.Length - 1
            If Y(i) < thresold Then
                ' Inside a long run, the pick fires as soon as the value starts rising again. The
                ' current sample is not buffered, so each further rising sample records the same
                ' buffered minimum again; the X check below removes those repeats.
                If numavpos > sensebiliti And Y(i) > YAVA(19) And i <> 0 Then
                    ' Y(0) is 0 after differencing, above every buffered sample, so the deepest
                    ' one is taken.
                    MAY = Y(0)
                    For j = 0 To 19
                        If MAY > YAVA(j) Then
                            MAY = YAVA(j)
                            xa = XAVA(j)
                        End If
                    Next
                    numMI = numMI + 1
                    XMi_aux(numMI) = xa
                    YMi_aux(numMI) = MAY
                Else
                    If i = 0 Then
                        numavpos = 0
                        XAVA(19) = X(i)
                        YAVA(19) = Y(i)
                    Else
                        ' This is a 20-entry sliding window with the newest sample at index 19;
                        ' numavpos counts the samples of the current run.
                        numavpos = numavpos + 1
                        For j = 0 To 18
                            XAVA(j) = XAVA(j + 1)
                            YAVA(j) = YAVA(j + 1)
                        Next
                        XAVA(19) = X(i)
                        YAVA(19) = Y(i)
                    End If
                End If
            Else
                ' The run has ended: the lowest of its buffered samples becomes a candidate, and
                ' the counter resets for the next run.
                If numavpos <> 0 Then
                    MAY = YAVA(19)
                    xa = XAVA(19)
                    ' The cap keeps j within 0 to 19, so at most the whole window is searched,
                    ' newest entry first.
                    If numavpos >= 20 Then numavpos = 19
                    For j = 19 To 19 - numavpos Step -1
                        If MAY > YAVA(j) Then
                            MAY = YAVA(j)
                            xa = XAVA(j)
                        End If
                    Next
                    numMI = numMI + 1
                    XMi_aux(numMI) = xa
                    YMi_aux(numMI) = MAY
                    numavpos = 0
                Else
                    numavpos = 0
                End If
            End If
        Next
        ' Candidates are copied into XMX and YMX from index 1, leaving slot 0 unused. A candidate
        ' is skipped when its X was already kept or lies below the first X.
        conta_max = 0

        ReDim XMX(numMI)
        ReDim YMX(numMI)
        For i = 1 To numMI
            mesmo = False
            For j = 1 To conta_max
                If XMX(j) = XMi_aux(i) Then mesmo = True
            Next j
            If XMi_aux(i) < X(0) Then mesmo = True
            If mesmo = False Then
                conta_max = conta_max + 1
                XMX(conta_max) = XMi_aux(i)
                YMX(conta_max) = YMi_aux(i)
            End If
        Next i
    End Sub

    ''' <summary>
    ''' Mirror of GET_MAx for valleys: it looks for runs above a positive threshold and takes the
    ''' highest buffered second-difference value in each run.
    ''' </summary>
    Sub GET_Min(X() As Double, Y() As Double)
        Dim numavpos As Double
        Dim YAVA(20) As Double
        Dim XAVA(20), xa As Double
        Dim sensebiliti As Integer
        Dim thresold, MiY, MAY As Double
        Dim i As Integer
        Dim XMi_aux(), YMi_aux() As Double
        Dim numMI As Integer
        Dim mesmo As Boolean


        Smoth_data(Y)
        Derivada(X, Y)
        Derivada(X, Y)

        MiY = Y(0)
        MAY = Y(0)

        For i = 0 To Y.Length - 1
            If MiY > Y(i) Then MiY = Y(i)
            If MAY < Y(i) Then MAY = Y(i)
        Next

        sensebiliti = Int(20 * Val(Form1.Vsens.Text))
        ' The positive threshold is the same fraction of the spread that GET_MAx uses, with the
        ' opposite sign.
        thresold = (MAY - MiY) * Val(Form1.Tval.Text) / 10

        ReDim XMi_aux(Y.Length), YMi_aux(Y.Length)
        numavpos = 0
        For i = 0 To Y.Length - 1
            If Y(i) > thresold Then
                If numavpos > sensebiliti And Y(i) < YAVA(19) And i <> 0 Then
                    ' Y(0) is 0 after differencing, so the search starts at 0, and buffered
                    ' samples above a positive threshold replace it.
                    MiY = Y(0)
                    For j = 0 To 19
                        If MiY < YAVA(j) Then
                            MiY = YAVA(j)
                            xa = XAVA(j)
                        End If
                    Next
                    numMI = numMI + 1
                    XMi_aux(numMI) = xa
                    YMi_aux(numMI) = MiY
                Else
                    If i = 0 Then
                        numavpos = 0
                        XAVA(19) = X(i)
                        YAVA(19) = Y(i)
                    Else
                        numavpos = numavpos + 1
                        For j = 0 To 18
                            XAVA(j) = XAVA(j + 1)
                            YAVA(j) = YAVA(j + 1)
                        Next
                        XAVA(19) = X(i)
                        YAVA(19) = Y(i)
                    End If
                End If
            Else
                If numavpos <> 0 Then
                    MiY = YAVA(19)
                    xa = XAVA(19)
                    If numavpos >= 20 Then numavpos = 19
                    For j = 19 To 19 - numavpos Step -1
                        If MiY < YAVA(j) Then
                            MiY = YAVA(j)
                            xa = XAVA(j)
                        End If
                    Next
                    numMI = numMI + 1
                    XMi_aux(numMI) = xa
                    YMi_aux(numMI) = MiY
                    numavpos = 0
                Else
                    numavpos = 0
                End If
            End If
        Next

        ' XMI and YMI use the same 1-based layout and duplicate filter as XMX and YMX, with
        ' conta_min as their count.
        conta_min = 0

        ReDim XMI(numMI)
        ReDim YMI(numMI)
        For i = 1 To numMI
            mesmo = False
            For j = 1 To conta_min
                If XMI(j) = XMi_aux(i) Then mesmo = True
            Next j
            If XMi_aux(i) < X(0) Then mesmo = True
            If mesmo = False Then
                conta_min = conta_min + 1
                XMI(conta_min) = XMi_aux(i)
                YMI(conta_min) = YMi_aux(i)
            End If
        Next i

    End Sub

    ''' <summary>
    ''' Replaces Y in place with a 9-point weighted moving average.
    ''' </summary>
    Sub Smoth_data(Y() As Double)
        Dim k, j, i, L As Integer
        Dim YN() As Double
        Dim M As Double
        Dim Psi(9) As Double
        L = 9

        ReDim YN(Y.Length)

        Psi = {0.01, 0.05, 0.13, 0.2, 0.23, 0.2, 0.13, 0.05, 0.01}
        For j = 0 To Y.Length - 1
            M = 0
            k = 0
            ' Int floors, so for j = 10 the window covers samples 5 to 13, and the 0.23 weight
            ' falls on sample 9. For j = 0 the window runs from -5 to 3.
            For i = Int(j - L / 2) To Int(j + L / 2) - 1
                ' Indices before the start reuse Y(0), and indices past the end reuse the last
                ' value.
                If i >= 0 And i < Y.Length - 1 Then
                    M = M + Y(i) * Psi(k)
                    k = k + 1
                Else
                    If i < 0 Then
                        M = M + Y(0) * Psi(k)
                        k = k + 1
                    End If
                    If i > Y.Length - 1 Then
                        M = M + Y(Y.Length - 1) * Psi(k)
                        k = k + 1
                    End If
                End If

            Next i
            YN(j) = M
        Next j

        ' Copying back element by element changes the caller's array itself, not a local copy.
        For j = 0 To Y.Length - 1
            Y(j) = YN(j)
        Next j
    End Sub

    ''' <summary>
    ''' Replaces Y in place with the backward difference quotient, leaving Y(0) as 0. For example, X
    ''' = 0,1,2 and Y = 0,1,4 become 0,1,3.
    ''' </summary>
    Sub Derivada(X() As Double, Y() As Double)
        Dim YN() As Double

        ReDim YN(Y.Length)


        For j = 1 To Y.Length - 1
            ' Repeated X values give 0 for that slope instead of a division by zero.
            If X(j) - X(j - 1) <> 0 Then YN(j) = (Y(j) - Y(j - 1)) / (X(j) - X(j - 1)) Else YN(j) = 0
        Next

        For j = 0 To Y.Length - 1
            Y(j) = YN(j)
        Next j
    End Sub

    ''' <summary>
    ''' Appends the peak and valley tables built by GET_MAx and GET_Min, from their 1-based arrays
    ''' and counts, to RichTextBox1.
    ''' </summary>
    Sub Write_Values_MAx_Min(series As Object)
        Dim i As Integer

        With Form1
            ' With no peaks and no valleys found, nothing is written, not even the header.
            If conta_max = 0 And conta_min = 0 Then Exit Sub
            .RichTextBox1.Text &= vbNewLine
            .RichTextBox1.Text &= "**************************************************" & vbNewLine
            .RichTextBox1.Text &= "*********** PEAKS ANALYSIS DATA ***********" & vbNewLine
            .RichTextBox1.Text &= "**************************************************" & vbNewLine
            .RichTextBox1.Text &= vbNewLine
            ' Each table is printed only when its checkbox is ticked and it has at least one
            ' entry.
            If .Find_Max.Checked = True And conta_max <> 0 Then
                .RichTextBox1.Text &= "  MAXIMUM VALUES OF " + series + vbNewLine
                .RichTextBox1.Text &= vbNewLine
                .RichTextBox1.Text &= "    X           Y" & vbNewLine
                For i = 1 To conta_max
                    .RichTextBox1.Text &= val2str(XMX(i)) & "   " & val2str(YMX(i)) & vbNewLine
                Next i
            End If

            If .Find_Min.Checked = True And conta_min <> 0 Then

                .RichTextBox1.Text &= vbNewLine
                .RichTextBox1.Text &= vbNewLine
                .RichTextBox1.Text &= "  MINIMUM VALUES OF " + series + vbNewLine

                .RichTextBox1.Text &= vbNewLine
                .RichTextBox1.Text &= "    X           Y" & vbNewLine
                For i = 1 To conta_min
                    .RichTextBox1.Text &= val2str(XMI(i)) & "   " & val2str(YMI(i)) & vbNewLine
                Next i
            End If
        End With

    End Sub

End Module
