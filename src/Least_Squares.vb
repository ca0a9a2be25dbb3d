''' <summary>
''' Fits polynomials to tabulated x,y points by weighted least squares and measures how well data
''' correlate. LeastSquareFit builds the normal equations, a matrix of weighted power sums of x and
''' a vector of weighted y times powers of x, both stored 1-based, and passes them to
''' SolveSetOfEquations. SolveSetOfEquations factors the matrix by LU decomposition with scaled row
''' pivoting and then solves by forward and back substitution. The fit with a free intercept shifts
''' the 1-based solution to base 0, so element j is the coefficient of x^j. CorrelationCoefficient
''' gives a weighted Pearson coefficient straight from the points, while CorrCoeff squares the
''' correlation between observed y and a polynomial evaluated at each x.
''' </summary>
Module Least_Squares
    ' MyArray[x, 1...n]: x-value at index 0, y-value at index 1
    ' Order: [0 .. n] with '0' fixing only the y-offset and '1' for linear problems
    ' flg_ThroughOrigin: instead fixing the y-offset (intercept) it's forced to be 0.
    ' asWeight
    '   0: constant, no weighting
    '   1: Error as 1/x
    '   2: Error as 1/x²
    '   3: Error as 1/y
    '   4: Error as 1/y²
    ' asX : x-index (default: 0)
    ' asY : y-index (default: 1)
    Public Function LeastSquareFit(ByVal MyArray As Double(,),
                                   Optional ByVal Order As Integer = 1,
                                   Optional ByVal flg_ThroughOrigin As Boolean = False,
                                   Optional ByVal asWeight As Long = 0,
                                   Optional ByVal asX As Integer = 0,
                                   Optional ByVal asY As Integer = 1) As Double()
        Dim ii As Integer, kk As Integer, nn As Integer
        Dim Sum1 As Double, q As Double ' q: weights!!
        Dim A(,) As Double ' sums, URL=http://de.wikipedia.org/wiki/Methode_der_kleinsten_Quadrate
        Dim B() As Double
        Dim FitVal() As Double ' calculated coefficients (result)
        ' Order is clamped to 0 .. last row index, so a fit never has more coefficients than
        ' points: with 3 rows (UBound 2), an Order of 5 becomes 2.
        If Order < 0 Then Order = 0
        If Order > UBound(MyArray, 1) Then Order = UBound(MyArray, 1)
        ' Out-of-range weight modes fall back to 0, and out-of-range column indices fall back to
        ' their defaults 0 and 1.
        If asWeight < 0 Then asWeight = 0
        If asWeight > 4 Then asWeight = 0 ' constant, no weighting
        If asX < 0 Then asX = 0
        If asX > UBound(MyArray, 2) Then asX = 0
        If asY < 0 Then asY = 1
        If asY > UBound(MyArray, 2) Then asY = 1
        If flg_ThroughOrigin = False Then ' (fixing y-offset = intercept)
            ' calculate sums and convert into a linear set of equations
            ReDim Preserve A(Order + 1, Order + 1)
            ' Rows and columns run 1 .. Order+1 while the powers run 0 .. Order. Entry (ii+1,
            ' kk+1) is the weighted sum of x^(ii+kk), the 1-based layout SolveSetOfEquations
            ' expects, and row and column 0 stay unused.
            For ii = 0 To UBound(A, 1) - 1
                For kk = 0 To UBound(A, 1) - 1
                    Sum1 = 0
                    For nn = 0 To UBound(MyArray, 1)
                        ' Weight per point: mode 1 at x = 2 gives q = 0.5 and mode 2 gives 0.25. A
                        ' zero x or y falls back to q = 1, so no division by zero occurs. The same
                        ' selection is repeated in each sum below.
                        Select Case asWeight
                            Case 0 : q = 1
                            Case 1 : If MyArray(nn, asX) <> 0 Then q = 1 / (MyArray(nn, asX)) Else q = 1
                            Case 2 : If MyArray(nn, asX) * MyArray(nn, asX) <> 0 Then q = 1 / (MyArray(nn, asX) * MyArray(nn, asX)) Else q = 1
                            Case 3 : If MyArray(nn, asY) <> 0 Then q = 1 / (MyArray(nn, asY)) Else q = 1
                            Case 4 : If MyArray(nn, asY) * MyArray(nn, asY) <> 0 Then q = 1 / (MyArray(nn, asY) * MyArray(nn, asY)) Else q = 1
                        End Select
                        Sum1 += q * (MyArray(nn, asX) ^ (ii + kk))
                    Next nn
                    A(ii + 1, kk + 1) = Sum1
                Next kk
            Next ii

            ' Right-hand side: B(ii+1) is the weighted sum of y·x^ii, and index 0 stays 0.
            ReDim B(Order + 1)
            For ii = 0 To UBound(B) - 1
                Sum1 = 0
                For nn = 0 To UBound(MyArray, 1)
                    Select Case asWeight
                        Case 0 : q = 1
                        Case 1 : If MyArray(nn, asX) <> 0 Then q = 1 / (MyArray(nn, asX)) Else q = 1
                        Case 2 : If MyArray(nn, asX) * MyArray(nn, asX) <> 0 Then q = 1 / (MyArray(nn, asX) * MyArray(nn, asX)) Else q = 1
                        Case 3 : If MyArray(nn, asY) <> 0 Then q = 1 / (MyArray(nn, asY)) Else q = 1
                        Case 4 : If MyArray(nn, asY) * MyArray(nn, asY) <> 0 Then q = 1 / (MyArray(nn, asY) * MyArray(nn, asY)) Else q = 1
                    End Select
                    Sum1 += q * (MyArray(nn, asY)) * (MyArray(nn, asX) ^ ii)
                Next nn
                B(ii + 1) = Sum1
            Next ii
            ReDim FitVal(Order + 1)
            ' For Order 1 and the unweighted points (0,1), (1,3), (2,5), A holds rows 3, 3 and 3,
            ' 5 and B holds 9, 13. This gives 1 and 2 at indices 1 and 2, that is y = 1 + 2x.
            FitVal = SolveSetOfEquations(A, B) ' solve linear set of equation A*FitValues = B
            ' Dropping the unused index 0 leaves FitVal(j) as the coefficient of x^j for j in 0 ..
            ' Order. If the solver returned Nothing, the conversion lands in its error handler.
            FitVal = ConvertMatrixToBase0_one(FitVal) ' convert matrix to base zero
            Return FitVal
        Else ' (fixing y-offset = 0)
            ' Without an intercept the powers start at 1: A(ii, kk) sums q·x^(ii+kk) for ii, kk in
            ' 1 .. Order, so only the terms x^1 .. x^Order are fitted.
            ReDim A(Order, Order)
            For ii = 1 To UBound(A, 1)
                For kk = 1 To UBound(A, 1)
                    Sum1 = 0
                    For nn = 0 To UBound(MyArray, 1)
                        Select Case asWeight
                            Case 0 : q = 1
                            Case 1 : If MyArray(nn, asX) <> 0 Then q = 1 / (MyArray(nn, asX)) Else q = 1
                            Case 2 : If MyArray(nn, asX) * MyArray(nn, asX) <> 0 Then q = 1 / (MyArray(nn, asX) * MyArray(nn, asX)) Else q = 1
                            Case 3 : If MyArray(nn, asY) <> 0 Then q = 1 / (MyArray(nn, asY)) Else q = 1
                            Case 4 : If MyArray(nn, asY) * MyArray(nn, asY) <> 0 Then q = 1 / (MyArray(nn, asY) * MyArray(nn, asY)) Else q = 1
                        End Select
                        Sum1 += q * (MyArray(nn, asX) ^ (ii + kk))
                    Next nn
                    A(ii, kk) = Sum1
                Next kk
            Next ii
            ' B(ii) sums q·y·x^ii for ii in 1 .. Order, matching the rows of A.
            ReDim B(Order)
            For ii = 1 To UBound(B)
                Sum1 = 0
                For nn = 0 To UBound(MyArray, 1)
                    Select Case asWeight
                        Case 0 : q = 1
                        Case 1 : If MyArray(nn, asX) <> 0 Then q = 1 / (MyArray(nn, asX)) Else q = 1
                        Case 2 : If MyArray(nn, asX) * MyArray(nn, asX) <> 0 Then q = 1 / (MyArray(nn, asX) * MyArray(nn, asX)) Else q = 1
                        Case 3 : If MyArray(nn, asY) <> 0 Then q = 1 / (MyArray(nn, asY)) Else q = 1
                        Case 4 : If MyArray(nn, asY) * MyArray(nn, asY) <> 0 Then q = 1 / (MyArray(nn, asY) * MyArray(nn, asY)) Else q = 1
                    End Select
                    Sum1 += q * (MyArray(nn, asY)) * (MyArray(nn, asX) ^ ii)
                Next nn
                B(ii) = Sum1
            Next ii
            ReDim FitVal(Order + 1)
            ' The result stays 1-based: element 0 remains 0, matching the forced zero intercept,
            ' and element j is the coefficient of x^j. With Order 0 the matrix has only index 0,
            ' so MultiDimensional reports False and Nothing comes back.
            FitVal = SolveSetOfEquations(A, B)
            Return FitVal
        End If
    End Function

    ''' <summary>
    ''' Solves MA·x = MB for a 1-based square system, ignoring index 0 of both. MA is overwritten by
    ''' its LU factors and MB by the solution, which is also what is returned. A singular row, a
    ''' non-square matrix or a runtime error leaves the result as Nothing.
    ''' </summary>
    Public Function SolveSetOfEquations(ByVal MA(,) As Double, ByVal MB() As Double) As Double()
        Dim ii As Integer, kk As Integer, ll As Integer, MaxR As Integer ' counter
        Dim DoIt As Integer, TINY As Double ' special marker
        Dim Sum1 As Double, MDum2 As Double, MDum1 As Double ' dummies
        Dim Dimn As Integer ' number of columns and rows of MyArray[0 .. n][0 .. n] = MA[][]; they're the same
        Dim VV() As Double ' backup
        Dim MyArr() As Double ' pivot rows
        ' Needs a two-dimensional MA with at least two columns and a one-dimensional MB; otherwise
        ' nothing is computed.
        If MultiDimensional(MA) = True And MultiDimensional1(MB) = False Then
            On Error GoTo ErrHere
            If UBound(MA, 1) <> UBound(MA, 2) Then GoTo ErrHere ' not quadratic
            Dimn = UBound(MA, 2)
            ' TINY replaces an exactly zero pivot, so the divisions below stay finite.
            TINY = 0.00000000000000000001
            ReDim VV(Dimn), MyArr(Dimn)
            ' DoIt flips sign on every row swap, recording the parity of the permutation.
            DoIt = 1 ' unknown, 1 or -1??
            ' VV(ii) is the reciprocal of the largest absolute entry in row ii, so pivots are
            ' compared relative to their row's size; a row whose largest entry is 4 gets 0.25. An
            ' all-zero row means the matrix is singular.
            For ii = 1 To Dimn
                Sum1 = 0
                For kk = 1 To Dimn
                    If Math.Abs(MA(ii, kk)) > Sum1 Then Sum1 = Math.Abs(MA(ii, kk))
                Next kk
                If Sum1 = 0 Then ' singular???
                    MsgBox("Singular Matrix!", MsgBoxStyle.OkOnly, "Attention!")
                    GoTo EndHere
                End If
                VV(ii) = 1 / (Sum1)
            Next ii
            ' Column by column, entries above the diagonal become U by subtracting products of L
            ' and U entries already finished. This needs columns 1 .. kk-1 to be complete before
            ' column kk.
            For kk = 1 To Dimn
                For ii = 1 To kk - 1
                    Sum1 = MA(ii, kk)
                    For ll = 1 To ii - 1
                        Sum1 -= MA(ii, ll) * MA(ll, kk)
                    Next ll
                    MA(ii, kk) = Sum1
                Next ii
                '****************************************************************
                'SearchForLargestPivotElement
                Sum1 = 0
                ' The diagonal and the entries below it get the same reduction, and the row with
                ' the largest scaled magnitude becomes the pivot. Because the test is >=, a later
                ' row wins a tie.
                For ii = kk To Dimn
                    MDum2 = MA(ii, kk)
                    For ll = 1 To kk - 1
                        MDum2 -= (MA(ii, ll)) * (MA(ll, kk))
                    Next ll
                    MA(ii, kk) = MDum2
                    MDum1 = VV(ii) * Math.Abs(MDum2)
                    If MDum1 >= Sum1 Then
                        MaxR = ii
                        Sum1 = MDum1
                    End If
                Next ii
                '****************************************************************
                'ResortPivotRowsIfNecessary
                If kk <> MaxR Then
                    ' Swapping whole rows keeps earlier L multipliers with their rows. The scale
                    ' of the row moved down is carried to MaxR, and VV(kk) is not read again.
                    For ll = 1 To Dimn
                        MDum1 = MA(MaxR, ll)
                        MA(MaxR, ll) = MA(kk, ll)
                        MA(kk, ll) = MDum1
                    Next ll
                    DoIt = -DoIt
                    VV(MaxR) = VV(kk)
                End If
                ' MyArr(kk) remembers which row was swapped in, so the right-hand side can be
                ' permuted the same way.
                MyArr(kk) = MaxR
                If MA(kk, kk) = 0 Then MA(kk, kk) = TINY
                ' Dividing the entries below the pivot by it turns them into L multipliers with an
                ' implied unit diagonal. The last column has no entries below.
                If kk <> Dimn Then
                    MDum1 = 1 / (MA(kk, kk))
                    For ii = (kk + 1) To Dimn
                        MA(ii, kk) = (MA(ii, kk)) * (MDum1)
                    Next ii
                End If
            Next kk
            '****************************************************************
            Sum1 = 0
            ' Forward substitution with L: each MB entry is first exchanged according to the
            ' recorded pivot. Sum1 holds the index of the first nonzero right-hand value, so the
            ' sums skip the leading zero entries, whose products would be zero anyway.
            For ii = 1 To Dimn
                MaxR = CInt(MyArr(ii))
                MDum2 = MB(MaxR)
                MB(MaxR) = MB(ii)
                If Sum1 <> 0 Then
                    For kk = CInt(Sum1) To ii - 1
                        MDum2 -= (MA(ii, kk)) * (MB(kk))
                    Next kk
                Else
                    If MDum2 <> 0 Then Sum1 = ii
                End If
                MB(ii) = MDum2
            Next ii
            '****************************************************************
            For ii = Dimn To 1 Step -1
                MDum2 = MB(ii)
                If ii < Dimn Then
                    For kk = ii + 1 To Dimn
                        MDum2 -= (MA(ii, kk)) * (MB(kk))
                    Next kk
                End If
                MB(ii) = (MDum2) / (MA(ii, ii))
            Next ii
            SolveSetOfEquations = MB
            Exit Function
EndHere:
        End If
        Exit Function
ErrHere:
        MsgBox("Error in module SolveSetOfEquations!", MsgBoxStyle.OkOnly, "Attention!")
        Exit Function


    End Function


    ''' <summary>
    ''' True when the second dimension has at least two elements. A single column gives False, and
    ''' an error such as a Nothing argument is caught and also gives False.
    ''' </summary>
    Private Function MultiDimensional(ByVal CheckArray As Double(,)) As Boolean
        On Error GoTo GetOut
        If UBound(CheckArray, 2) > 0 Then
            Return True
        End If
        Exit Function
GetOut:
        Return False
    End Function
    ''' <summary>
    ''' Asking a one-dimensional array for its second bound raises an error, so any one-dimensional
    ''' array, or Nothing, returns False, which is what the solver requires for MB.
    ''' </summary>
    Private Function MultiDimensional1(ByVal CheckArray As Double()) As Boolean
        On Error GoTo GetOut
        If UBound(CheckArray, 2) > 0 Then
            Return True
        End If
        Exit Function
GetOut:
        Return False
    End Function

    ' asWeight
    '   0: constant, no weighting
    '   1: Error as 1/x
    '   2: Error as 1/x²
    '   3: Error as 1/y
    '   4: Error as 1/y²
    ' asX : x-index (default: -1 = index 0)
    ' asY : y-index (default: -1 = index 1)
    Public Function CorrelationCoefficient(ByVal MyArray As Double(,),
                                           Optional ByVal asX As Integer = -1,
                                           Optional ByVal asY As Integer = -1,
                                           Optional ByVal asWeight As Long = 0) As Double
        Dim ii As Integer
        Dim avr_x As Double = 0
        Dim avr_x_2 As Double = 0
        Dim avr_y As Double = 0
        Dim avr_y_2 As Double = 0
        Dim avr_x_y As Double = 0
        Dim avr_w As Double = 0
        Dim q As Double ' weight
        On Error GoTo EndHere ' (in case of errors)
        ' Fewer than three rows or fewer than two columns returns the marker 99, which lies
        ' outside -1 .. 1. Or evaluates both sides, so a Nothing array fails in UBound and goes to
        ' the error handler.
        If MultiDimensional(MyArray) = False Or UBound(MyArray, 1) < 2 Then Return 99

        If asWeight < 0 Then asWeight = 0
        If (asWeight > 4) Then asWeight = 0
        ' The defaults of -1 map to columns 0 and 1.
        If (asX < 0) Then asX = 0
        If asX > UBound(MyArray, 2) Then asX = 0
        If (asY < 0) Then asY = 1
        If asY > UBound(MyArray, 2) Then asY = 1
        For ii = 0 To UBound(MyArray, 1)
            Select Case asWeight
                Case 0 : q = 1
                Case 1 : If MyArray(ii, asX) <> 0 Then q = 1 / (MyArray(ii, asX)) Else q = 1
                Case 2 : If MyArray(ii, asX) * MyArray(ii, asX) <> 0 Then q = 1 / (MyArray(ii, asX) * MyArray(ii, asX)) Else q = 1
                Case 3 : If MyArray(ii, asY) <> 0 Then q = 1 / (MyArray(ii, asY)) Else q = 1
                Case 4 : If MyArray(ii, asY) * MyArray(ii, asY) <> 0 Then q = 1 / (MyArray(ii, asY) * MyArray(ii, asY)) Else q = 1
            End Select
            ' Accumulates the weighted sums of x, x², y, y² and xy, and the total of the weights.
            avr_x += MyArray(ii, asX) * q
            avr_x_2 += MyArray(ii, asX) * MyArray(ii, asX) * q
            avr_y += MyArray(ii, asY) * q
            avr_y_2 += MyArray(ii, asY) * MyArray(ii, asY) * q
            avr_x_y += MyArray(ii, asX) * MyArray(ii, asY) * q
            avr_w += q
        Next ii
        ' Covariance sum over the square root of the two variance sums, each centered by dividing
        ' by the weight total. For the unweighted points (0,0), (1,1), (2,2): 5 - 3·3/3 = 2,
        ' divided by √(2·2) = 2, gives 1.
        Dim Summe As Double = avr_x_y - avr_x * avr_y / avr_w
        Dim Nenner As Double = Math.Sqrt((avr_x_2 - avr_x * avr_x / avr_w) * (avr_y_2 - avr_y * avr_y / avr_w))
        ' A zero denominator, as when all x or all y are equal, falls through and returns 0.
        If Nenner <> 0 Then Return Summe / Nenner
        Exit Function
EndHere:
        MsgBox("Error in module CorrelationCoefficient!", MsgBoxStyle.OkOnly, "Attention!")
    End Function

    ''' <summary>
    ''' Drops element 0 and shifts elements 1 .. n down to 0 .. n-1, so {0, a, b} becomes {a, b}. An
    ''' error, such as a Nothing or empty array, shows a message and returns Nothing.
    ''' </summary>
    Public Function ConvertMatrixToBase0_one(ByVal MyMat() As Double) As Double()
        On Error GoTo ErrHere
        Dim x As Integer
        Dim MatDum(UBound(MyMat, 1) - 1) As Double
        For x = 1 To UBound(MyMat, 1)
            MatDum(x - 1) = MyMat(x)
        Next x
        Return MatDum
ErrHere:
        MsgBox("Error in module ConvertMatrixToBase0!", MsgBoxStyle.OkOnly, "Attention!")
    End Function

    ''' <summary>
    ''' Same shift for a two-dimensional matrix: row 0 and column 0 are dropped.
    ''' </summary>
    Public Function ConvertMatrixToBase0_multi(ByVal MyMat(,) As Double) As Double(,)
        On Error GoTo ErrHere
        Dim x As Integer, y As Integer
        Dim MatDum(UBound(MyMat, 1) - 1, UBound(MyMat, 2) - 1) As Double
        For x = 1 To UBound(MyMat, 1)
            For y = 1 To UBound(MyMat, 2)
                MatDum(x - 1, y - 1) = MyMat(x, y)
            Next y
        Next x
        Return MatDum
ErrHere:
        MsgBox("Error in module ConvertMatrixToBase0!", MsgBoxStyle.OkOnly, "Attention!")
    End Function

    ''' <summary>
    ''' Squared correlation between the observed y in column 1 and Poly(0) + Poly(1)·x + ... +
    ''' Poly(Order)·x^Order evaluated at column 0. It therefore takes base-0 coefficients, as the
    ''' intercept fit returns. Rows 0 .. UBound(MyArray) are all used.
    ''' </summary>
    Public Function CorrCoeff(ByVal MyArray As Double(,), ByVal Poly() As Double, ByVal Order As Short, ByVal n As Short) As Double
        Dim SumYW As Double
        Dim SumYA As Double
        Dim SumYP As Double
        Dim Num1 As Long
        Dim i As Long
        Dim SasW() As Double
        Dim SasA() As Double
        Dim SasP() As Double
        Dim SasA2() As Double
        Dim Avr As Double
        Dim AvrA As Double
        Dim j As Integer
        '*********************************************************
        ' number of data
        Num1 = UBound(MyArray)
        ReDim SasW(Num1)
        ReDim SasA(Num1)
        ReDim SasP(Num1)
        ReDim SasA2(Num1)
        '*********************************************************
        'FIRST WE WANT THE Average VALUES OF BOTH THE ACTUAL AND
        'THE POLY DATA
        '*********************************************************
        Avr = 0
        AvrA = 0
        ' SasA holds the polynomial's value at each x and SasW a copy of the observed y. The means
        ' divide by Num1 + 1 because rows start at 0.
        For i = 0 To Num1
            Avr = Avr + (MyArray(i, 1))
            SasW(i) = MyArray(i, 1)
            SasA(i) = 0
            For j = 0 To Order
                SasA(i) = SasA(i) + Poly(j) * (MyArray(i, 0) ^ j)
            Next j
            AvrA = AvrA + (SasA(i))
        Next i
        Avr = Avr / (Num1 + 1)
        AvrA = AvrA / (Num1 + 1)
        '*********************************************************
        'NOW THE MEANS ARE SUBTRACTED OUT
        '*********************************************************
        SumYW = 0
        SumYP = 0
        SumYA = 0
        ' Centered sums of squares and cross-products; the result is the squared covariance over
        ' the product of the two variances. If all y or all fitted values are equal, a variance
        ' sum is 0 and the Double division yields NaN or infinity rather than an error.
        For i = 0 To Num1
            SumYW = SumYW + ((SasW(i) - Avr) ^ 2#)
            SumYP = SumYP + ((SasA(i) - AvrA) ^ 2#)
            SumYA = SumYA + ((SasW(i) - Avr) * (SasA(i) - AvrA))
        Next i
        '*********************************************************
        '*********************************************************
        'NOW THE CORRELATION COEFFICIENT SQUARED MAY BE RETURNED
        '*********************************************************
        CorrCoeff = SumYA * SumYA / (SumYW * SumYP)
    End Function

End Module
