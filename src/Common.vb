''' <summary>
''' Holds the state shared across the charting program and the routines that switch Form1 between
''' its empty and loaded states. Per-series arrays (names, colours, X and Y limits, point counts)
''' share one index from 1 to CountSeries, so at most 30 series fit. Check_Limits refills those
''' limits and the overall totals from the chart points; DataPosition then uses them to find the
''' point nearest an X value. Form_On and Form_Plot_On show and enable the controls once data is
''' loaded, and Form_Off hides them and sets CountSeries to 0. Desenha_Dados draws a straight line
''' or a polynomial from the shared coefficients. RecordNewTempFile saves numbered project snapshots
''' named from NameCore for undo, and the two temp-file routines delete those files.
''' </summary>
Module Common
    Public NameCore As String
    Public ntotal As Long
    ''' <summary>
    ''' Series_Colors fills slots 1 to 30 and copies them into chtColormem, so slot 0 of both arrays
    ''' is never set here.
    ''' </summary>
    Public chtColor(30) As System.Drawing.Color
    Public chtColormem(30) As System.Drawing.Color
    Public Estado As Boolean
    ''' <summary>
    ''' Slot i of SeriesName and of the arrays below belongs to series i; the loops here run 1 To
    ''' CountSeries and never read slot 0.
    ''' </summary>
    Public SeriesName(30) As String
    ''' <summary>
    ''' MaxY, MinY, MaxX, MinX and NPoints are refilled from the chart points by Check_Limits, and
    ''' DataPosition relies on MinX, MaxX and NPoints being current.
    ''' </summary>
    Public MaxY(30) As Double
    Public MinY(30) As Double
    Public NPoints(30) As Integer
    Public MaxX(30) As Double
    Public MinX(30) As Double
    ''' <summary>
    ''' Overall X extent across all series, set by Check_Limits together with min and max.
    ''' </summary>
    Public MaxXTot As Double
    Public MinXTot As Double
    ''' <summary>
    ''' Number of occupied series slots; Form_Off sets it to 0, so the arrays' old contents are
    ''' ignored afterwards.
    ''' </summary>
    Public CountSeries As Integer
    Public File_Path(10) As String
    Public strFileName As String
    Public TimesRun As Long
    Public Secondary(30) As Boolean
    Public memcolorexpand As Integer
    Public PrintSetup As Boolean
    Public Finput As Short
    Public Second As Boolean
    Public PosX As Double
    Public PosY As Double
    Public Hover As Boolean
    ''' <summary>
    ''' Both are Double: the lowest and highest Y over all series, set by Check_Limits.
    ''' </summary>
    Public min, max As Double
    Public Text_l1(30) As String
    Public Text_l2(30) As String
    Public Download_stat As Boolean
    Public DownloadFile As String
    Public Average_Y(30) As Double
    Public mouse_down As Boolean
    Public PosXmem As Double
    Public PosYmem As Double
    ''' <summary>
    ''' Desenha_Dados type 1 draws y = declive * x + intercept.
    ''' </summary>
    Public declive, intercept, intercepcao As Double
    Public XMX(), YMX() As Double
    Public conta_max As Integer
    Public XMI(), YMI() As Double
    Public conta_min As Integer
    Public x_pos As Double
    ''' <summary>
    ''' Highest power used by Desenha_Dados type 2, so PolyNomialCoef must have at least Order + 1
    ''' entries.
    ''' </summary>
    Public Order As Integer
    Public y_pos As Double
    Public Apply_deriv As Boolean
    Public RawData(,) As Double
    Public PolyNomialCoef() As Double
    Public VidMicro As Boolean
    ''' <summary>
    ''' Index_temp is the current snapshot number and Index_max the highest one saved;
    ''' RecordNewTempFile advances both.
    ''' </summary>
    Public Index_temp As Long
    Public Index_max As Long
    Public baselinecorr_stat As Boolean
    Public Move_Series As Boolean
    Public Move_Name As String
    Public x_move As Double
    Public y_move As Double
    Public dx As Double
    Public dy As Double
    Public IsCBC As Boolean
    Public numevents As Short

    ''' <summary>
    ''' Erros comes back True if any step raises, because the handler at label 10 only sets the
    ''' flag.
    ''' </summary>
    Public Sub Form_On(ByRef Erros As Boolean)
        On Error GoTo 10
        Erros = False
        ntotal = 0
        Dim i As Integer
        ' ntotal is the total over all series, so the 10000-point switch to the fast chart types
        ' applies to the whole chart. For example, three series of 4000 points give 12000, and
        ' every series becomes FastLine or FastPoint.
        For i = 1 To CountSeries
            ntotal = ntotal + NPoints(i)
        Next i
        With Form1
        .Series_list.Visible = True ' Visible series in Series List
        .Close_series.Visible = True ' Unload series selected
        .Chart1.Visible = True
        .TabComments.Visible = True 'Put visible the comments
        For i = 1 To CountSeries
            ' Only the checked radio button changes the type; if none is checked, each series
            ' keeps its current chart type.
            If .RadioLine.Checked Then
                If ntotal < 10000 Then
                    .Chart1.Series(SeriesName(i)).ChartType = DataVisualization.Charting.SeriesChartType.Line
                Else
                    .Chart1.Series(SeriesName(i)).ChartType = DataVisualization.Charting.SeriesChartType.FastLine
                End If

            End If
            If .RadioScatter.Checked Then
                If ntotal < 10000 Then
                    .Chart1.Series(SeriesName(i)).ChartType = DataVisualization.Charting.SeriesChartType.Point
                Else
                    .Chart1.Series(SeriesName(i)).ChartType = DataVisualization.Charting.SeriesChartType.FastPoint
                End If
            End If
            If .RadioSpline.Checked Then
                .Chart1.Series(SeriesName(i)).ChartType = DataVisualization.Charting.SeriesChartType.Spline
            End If
            If .RadioColumn.Checked Then
                .Chart1.Series(SeriesName(i)).ChartType = DataVisualization.Charting.SeriesChartType.Column
            End If
            .PictureBox1.Visible = False
            Dim seg As String()
            ' Any series whose name's first space-separated word is MAX-MIN is styled again after
            ' the type set above, so it stays a cross marker whichever radio button is checked.
            For k As Integer = 1 To CountSeries
                seg = Split(SeriesName(k), " ")
                If seg(0) = "MAX-MIN" Then
                    .Chart1.Series(SeriesName(k)).Color = chtColor(k)
                    .Chart1.Series(SeriesName(k)).ChartType = DataVisualization.Charting.SeriesChartType.Point
                    .Chart1.Series(SeriesName(k)).MarkerStyle = DataVisualization.Charting.MarkerStyle.Cross
                    ' Marker size is 20 times the LineSize value; for example, 1 gives 20 and 2
                    ' gives 40.
                    .Chart1.Series(SeriesName(k)).MarkerSize = .LineSize.Value * 20
                    If .Show_Labels.Checked = True Then 'Put Label in point
                        For Each cosa As DataVisualization.Charting.DataPoint In .Chart1.Series(SeriesName(k)).Points
                            ' Each marker is labelled with its X value, not its Y.
                            cosa.Label = cosa.XValue.ToString ' Show label in value
                        Next
                    End If
                End If
            Next k
        Next
        End With
        Integral_Form.Hide()
        Edit_Legend.Hide()
        AboutForm.Hide()
        Form1.Clean_Plot.Enabled = True
        ' Reset to 1, as Form_Off also does.
        memcolorexpand = 1

        Exit Sub
10:
        Erros = True
    End Sub

    ''' <summary>
    ''' A series stays in Chart1 after this call; only the controls, the readouts, baselinecorr_stat
    ''' and CountSeries are reset.
    ''' </summary>
    Public Sub Form_Off()
        With Form1
            .Series_list.Visible = False
            .Close_series.Visible = False
            .Chart1.Visible = False
            .TabComments.Visible = False
            .PictureBox1.Visible = True
            .ToolStripButton2.Enabled = False
            .ToolStripButton3.Enabled = False
            .ToolStripZoomOut.Enabled = False
            .AddToolStripMenuItem.Enabled = False
            .Up.Enabled = False
            .Down.Enabled = False
            .AutoStack.Enabled = False
            .Normalizar.Enabled = False
            .Norm_All.Enabled = False
            .PrintToolStripMenuItem.Enabled = False
            .MenuPrintSetup.Enabled = False
            .CopyToolStripMenuItem.Enabled = False
            .SaveToolStripMenuItem.Enabled = False
            .ExportDataToolStripMenuItem.Enabled = False
            .SaveButton.Enabled = False
            .Text = "EasyGraph 2.0"
            .Save_Cont.Enabled = False
            .SaveRichText.Enabled = False
            .Integrate.Enabled = False
            .CalculationToolStripMenuItem.Enabled = False
            .Cut_Left.Enabled = False
            .Cut_right.Enabled = False
            .Split_Data.Enabled = False
            .DataTool.Enabled = False
            .MenuEdit.Enabled = False
            .Move_LR.Enabled = False
            .MoveUD.Enabled = False
            .MoveLeftRightToolStripMenuItem.Enabled = False
            .MoveUpDownToolStripMenuItem.Checked = False
            .Operations.Enabled = False
            .MathematicalOperationsMenu.Enabled = False
            .Undo.Enabled = False
            .redo.Enabled = False
            .Smooth_btn.Enabled = False
            .Fit_btn.Enabled = False
            .ButtonMaxMin.Enabled = False
            .x_value.Text = "x = ?"
            .y_value.Text = "y = ?"
            .ComboBox1.Text = "None"
            .Ref_Line.Checked = False
            baselinecorr_stat = False
            .AppBS.Enabled = False
            .Clean_Plot.Enabled = False
            .Intercept_Button.Enabled = False
        End With
        CountSeries = 0
        memcolorexpand = 1
    End Sub

    Public Sub Form_Plot_On(ByRef Erros As Boolean)
        ' Scale_Format runs first; if it reports an error, control jumps to label 10, Erros stays
        ' True and no control is enabled.
        On Error GoTo 10
        Erros = False
        Scale_Format(Erros)
        If Erros = True Then GoTo 10
        Form1.Chart1.ChartAreas(0).AxisY2.LabelStyle.Format = "#.##" 'Put Labels format in second axis Y
        With Form1
            .ToolStripButton2.Enabled = True
            .ToolStripButton3.Enabled = True
            .ToolStripZoomOut.Enabled = True
            .Up.Enabled = True
            .Down.Enabled = True
            ' Stacking needs at least two series.
            If CountSeries > 1 Then
                .AutoStack.Enabled = True
            End If
            .Operations.Enabled = True
            .MathematicalOperationsMenu.Enabled = True
            .Normalizar.Enabled = True
            .Norm_All.Enabled = True
            .AddToolStripMenuItem.Enabled = True
            .PrintToolStripMenuItem.Enabled = True
            .MenuPrintSetup.Enabled = True
            .CopyToolStripMenuItem.Enabled = True
            .SaveToolStripMenuItem.Enabled = True
            .ExportDataToolStripMenuItem.Enabled = True
            .SaveButton.Enabled = True
            .SaveRichText.Enabled = True
            .Integrate.Enabled = True
            .CalculationToolStripMenuItem.Enabled = True
            ' The comments tab goes back to its first page unless IsCBC is set.
            If IsCBC = False Then .TabComments.SelectedIndex = 0
            .Cut_Left.Enabled = True
            .Cut_right.Enabled = True
            .Split_Data.Enabled = True
            .DataTool.Enabled = True
            .MenuEdit.Enabled = True
            .Move_LR.Enabled = True
            .MoveUD.Enabled = True
            .Smooth_btn.Enabled = True
            .Fit_btn.Enabled = True
            .Intercept_Button.Enabled = True
            .UseAll.Checked = True
            .CheckBox2.Checked = False
            .ButtonMaxMin.Enabled = True
        End With

        Exit Sub
10:
        Erros = True
    End Sub

    Public Sub Scale_Format(Optional ByRef Erros As Boolean = False)
        Dim Maximo, Minimo As Double
        On Error GoTo 10
        ' The axes are recalculated first so that ViewMaximum and ViewMinimum reflect the current
        ' points before they are read.
        Form1.Chart1.ChartAreas(0).RecalculateAxesScale()
        Maximo = Form1.Chart1.ChartAreas(0).AxisY.ScaleView.ViewMaximum
        Minimo = Form1.Chart1.ChartAreas(0).AxisY.ScaleView.ViewMinimum
        ' The label format follows the visible span. For example, a span of 0.5 passes the 0.1
        ' test and gets "0.000". Spans above 100000, or of 0.001 and less, use scientific
        ' notation, and spans from 10 to 100000 both get "0".
        If Math.Abs(Maximo - Minimo) > 100000 Then
            Form1.Chart1.ChartAreas(0).AxisY.LabelStyle.Format = "0.00E00"
        ElseIf Math.Abs(Maximo - Minimo) > 10000 Then
            Form1.Chart1.ChartAreas(0).AxisY.LabelStyle.Format = "0"
        ElseIf Math.Abs(Maximo - Minimo) > 10 Then
            Form1.Chart1.ChartAreas(0).AxisY.LabelStyle.Format = "0"
        ElseIf Math.Abs(Maximo - Minimo) > 1 Then
            Form1.Chart1.ChartAreas(0).AxisY.LabelStyle.Format = "0.00"
        ElseIf Math.Abs(Maximo - Minimo) > 0.1 Then
            Form1.Chart1.ChartAreas(0).AxisY.LabelStyle.Format = "0.000"
        ElseIf Math.Abs(Maximo - Minimo) > 0.01 Then
            Form1.Chart1.ChartAreas(0).AxisY.LabelStyle.Format = "0.0000"
        ElseIf Math.Abs(Maximo - Minimo) > 0.001 Then
            Form1.Chart1.ChartAreas(0).AxisY.LabelStyle.Format = "0.00000"
        Else
            Form1.Chart1.ChartAreas(0).AxisY.LabelStyle.Format = "0.00E00"
        End If

        ' The X axis is formatted with the same span table as the Y axis.
        Maximo = Form1.Chart1.ChartAreas(0).AxisX.ScaleView.ViewMaximum
        Minimo = Form1.Chart1.ChartAreas(0).AxisX.ScaleView.ViewMinimum

        If Math.Abs(Maximo - Minimo) > 100000 Then
            Form1.Chart1.ChartAreas(0).AxisX.LabelStyle.Format = "0.00E00"
        ElseIf Math.Abs(Maximo - Minimo) > 10000 Then
            Form1.Chart1.ChartAreas(0).AxisX.LabelStyle.Format = "0"
        ElseIf Math.Abs(Maximo - Minimo) > 10 Then
            Form1.Chart1.ChartAreas(0).AxisX.LabelStyle.Format = "0"
        ElseIf Math.Abs(Maximo - Minimo) > 1 Then
            Form1.Chart1.ChartAreas(0).AxisX.LabelStyle.Format = "0.00"
        ElseIf Math.Abs(Maximo - Minimo) > 0.1 Then
            Form1.Chart1.ChartAreas(0).AxisX.LabelStyle.Format = "0.000"
        ElseIf Math.Abs(Maximo - Minimo) > 0.01 Then
            Form1.Chart1.ChartAreas(0).AxisX.LabelStyle.Format = "0.0000"
        ElseIf Math.Abs(Maximo - Minimo) > 0.001 Then
            Form1.Chart1.ChartAreas(0).AxisX.LabelStyle.Format = "0.00000"
        Else
            Form1.Chart1.ChartAreas(0).AxisX.LabelStyle.Format = "0.00E00"
        End If
        Exit Sub
10:
        Erros = True
    End Sub

    Public Sub Series_Colors()
        chtColor(1) = Drawing.Color.Green
        chtColor(2) = Drawing.Color.Blue
        chtColor(3) = Drawing.Color.Violet
        chtColor(4) = Drawing.Color.Red
        chtColor(5) = Drawing.Color.DarkViolet
        chtColor(6) = Drawing.Color.YellowGreen
        chtColor(7) = Drawing.Color.Yellow
        chtColor(8) = Drawing.Color.Gray
        chtColor(9) = Drawing.Color.Black
        chtColor(10) = Drawing.Color.DarkOliveGreen
        chtColor(11) = Drawing.Color.LightSeaGreen
        chtColor(12) = Drawing.Color.MediumAquamarine
        chtColor(13) = Drawing.Color.Navy
        chtColor(14) = Drawing.Color.LightBlue
        chtColor(15) = Drawing.Color.MediumPurple
        chtColor(16) = Drawing.Color.Peru
        chtColor(17) = Drawing.Color.Indigo
        chtColor(18) = Drawing.Color.Tan
        chtColor(19) = Drawing.Color.Tomato
        chtColor(20) = Drawing.Color.DeepSkyBlue
        chtColor(21) = Drawing.Color.GreenYellow
        chtColor(22) = Drawing.Color.DarkCyan
        chtColor(23) = Drawing.Color.Chocolate
        chtColor(24) = Drawing.Color.DarkKhaki
        chtColor(25) = Drawing.Color.Lavender
        chtColor(26) = Drawing.Color.Bisque
        chtColor(27) = Drawing.Color.BurlyWood
        chtColor(28) = Drawing.Color.OrangeRed
        chtColor(29) = Drawing.Color.RoyalBlue
        chtColor(30) = Drawing.Color.Orange
        ' After this loop, chtColormem holds the same 30 colours as chtColor.
        For i As Integer = 1 To 30
            chtColormem(i) = chtColor(i)
        Next
    End Sub

    ''' <summary>
    ''' Linear search by exact name. A duplicate name returns the last match, and a missing name
    ''' returns 0, the unused slot whose limits are all 0.
    ''' </summary>
    Public Function Serie_Nub(ByVal file As String) As Integer
        Dim serie As Integer = 0
        For i As Integer = 1 To CountSeries
            If (file = SeriesName(i)) Then serie = i
        Next
        Return serie
    End Function

    Public Function DataPosition(ByVal series As String, ByVal Value As Double) As Integer
        On Error GoTo 10
        Dim Nserie As Integer
        Dim difX1, difX2, difX3 As Double
        Nserie = Serie_Nub(series)
        ' A series with MinX equal to MaxX gives a step of 0, so the guess below becomes infinity
        ' or NaN. Converting that to Integer raises, and the handler returns -10.
        Dim stepX As Double = (MaxX(Nserie) - MinX(Nserie)) / NPoints(Nserie)
        Dim i As Integer
        Dim XData(Form1.Chart1.Series(series).Points.Count) As Double
        Dim YData(Form1.Chart1.Series(series).Points.Count) As Double
        ' The first guess assumes evenly spaced X from MinX. For example, MinX 0, MaxX 100 and 200
        ' points give a step of 0.5, so Value 30 starts the search at index 60. The scans below
        ' move from this guess to the real crossing.
        DataPosition = (Value - MinX(Nserie)) / stepX

        ' The guess is clamped to the last index, and values outside the series' X range return an
        ' end index at once without scanning.
        If DataPosition >= NPoints(Nserie) Then DataPosition = NPoints(Nserie) - 1
        If Value > MaxX(Nserie) Then
            DataPosition = NPoints(Nserie) - 1
            Exit Function
        End If
        If Value < MinX(Nserie) Then
            DataPosition = 0
            Exit Function
        End If
        ' The guess point's X decides the direction of the scan. If no point lies past Value in
        ' that direction, the clamped guess itself is returned.
        If Form1.Chart1.Series(series).Points(DataPosition).XValue > Value Then
            ' Walks down to the first point left of Value, then picks the closest of that point
            ' and its two neighbours. On a tie with the right neighbour, the right one wins; a
            ' missing neighbour never wins.
            For i = DataPosition To 0 Step -1
                If Form1.Chart1.Series(series).Points(i).XValue < Value Then
                    difX1 = Math.Abs(Form1.Chart1.Series(series).Points(i).XValue - Value)
                    difX2 = If(i > 0, Math.Abs(Form1.Chart1.Series(series).Points(i - 1).XValue - Value), Double.MaxValue)
                    difX3 = Math.Abs(Form1.Chart1.Series(series).Points(i + 1).XValue - Value)
                    If difX1 < difX2 Then
                        If difX1 < difX3 Then
                            DataPosition = i
                        Else
                            DataPosition = i + 1
                        End If
                    Else
                        If difX2 < difX3 Then
                            DataPosition = i - 1
                        Else
                            DataPosition = i + 1
                        End If
                    End If
                    Exit For
                End If
            Next i
        Else
            ' Walks up to the first point right of Value and compares it with its left neighbour
            ' and its right neighbour; a missing right neighbour never wins. For example, if point
            ' 60 has X 30 exactly and Value is 30, point 61 at 30.5 is found first, the left
            ' neighbour's distance of 0 beats 0.5 and 1, and the result is 60.
            For i = DataPosition To Form1.Chart1.Series(series).Points.Count - 1
                If Form1.Chart1.Series(series).Points(i).XValue > Value Then
                    difX1 = Math.Abs(Form1.Chart1.Series(series).Points(i).XValue - Value)
                    difX2 = Math.Abs(Form1.Chart1.Series(series).Points(i - 1).XValue - Value)
                    difX3 = If(i < Form1.Chart1.Series(series).Points.Count - 1, Math.Abs(Form1.Chart1.Series(series).Points(i + 1).XValue - Value), Double.MaxValue)
                    If difX1 < difX2 Then
                        If difX1 < difX3 Then
                            DataPosition = i
                        Else
                            DataPosition = i + 1
                        End If
                    Else
                        If difX2 < difX3 Then
                            DataPosition = i - 1
                        Else
                            DataPosition = i + 1
                        End If
                    End If
                    Exit For
                End If
            Next i
        End If
        Exit Function
10:
        ' -10 marks any runtime failure, such as a series name that is not in Chart1, so callers
        ' must test for it before indexing.
        Return -10
    End Function

    ''' <summary>
    ''' Tipo 1 draws a line and Tipo 2 a polynomial between xi and xf into the series Titulo, which
    ''' is created if missing and otherwise emptied; any other Tipo does nothing.
    ''' </summary>
    Public Sub Desenha_Dados(ByVal Tipo As Integer, ByVal xi As Double, ByVal xf As Double, ByVal Titulo As String)
        Dim Yi, Yf As Double
        Dim passo As Double
        Dim I As Double, J As Integer
        Select Case Tipo
            Case 1
                With Form1
                    If Not .Series_Exist(Titulo) Then .Chart1.Series.Add(Titulo)
                    .Chart1.Series(Titulo).Points.Clear()
                    .Chart1.Series(Titulo).Color = Drawing.Color.Black
                    .Chart1.Series(Titulo).ChartType = DataVisualization.Charting.SeriesChartType.FastLine
                    .Chart1.Series(Titulo).BorderDashStyle = DataVisualization.Charting.ChartDashStyle.Solid
                    ' The line is drawn in 200 steps, so the loop runs only when xf is greater
                    ' than xi.
                    passo = (xf - xi) / 200
                    I = xi
                    While I <= xf And passo > 0
                        Yi = declive * I + intercept
                        .Chart1.Series(Titulo).Points.AddXY(I, Yi)
                        I = I + passo
                    End While
                    Yf = declive * xf + intercept
                    .Chart1.Series(Titulo).Points.AddXY(xf, Yf)
                    I = I + passo
                    ' This acts on the series named Baseline, whatever Titulo is.
                    .Chart1.Series("Baseline").MarkerSize = Convert.ToInt32(.LineSize.Value) + 1
                End With
            Case 2
                With Form1
                    If Not .Series_Exist(Titulo) Then .Chart1.Series.Add(Titulo)
                    .Chart1.Series(Titulo).Points.Clear()
                    .Chart1.Series(Titulo).Color = Drawing.Color.Black
                    .Chart1.Series(Titulo).ChartType = DataVisualization.Charting.SeriesChartType.FastLine
                    .Chart1.Series(Titulo).BorderDashStyle = DataVisualization.Charting.ChartDashStyle.Solid
                    passo = (xf - xi) / 200
                    I = xi
                    Dim Fx As Double
                    Do While I <= xf And passo > 0
                        Fx = 0
                        ' Sums PolyNomialCoef(J) * I ^ J for J from 0 to Order. For example,
                        ' coefficients 1, 0, 2 at I = 3 give 1 + 0 + 18 = 19; at I = 0 the J = 0
                        ' term still counts, because 0 ^ 0 is 1.
                        For J = 0 To Order
                            Fx = Fx + PolyNomialCoef(J) * I ^ J
                        Next J
                        .Chart1.Series(Titulo).Points.AddXY(I, Fx)
                        I = I + passo
                    Loop
                    Yf = 0
                    For J = 0 To Order
                        Yf = Yf + PolyNomialCoef(J) * xf ^ J
                    Next J
                    .Chart1.Series(Titulo).Points.AddXY(xf, Yf)
                    .Chart1.Series("Baseline").MarkerSize = Convert.ToInt32(.LineSize.Value) + 1
                End With
        End Select
    End Sub

    ''' <summary>
    ''' Splitting on "." and joining the pieces removes every dot, and the joined string is
    ''' converted to Integer on return. For example, "1.234" gives 1234; an empty or non-numeric
    ''' result raises on that conversion.
    ''' </summary>
    Public Function String2int(ByVal texto As String) As Integer
        Dim Lista() As String
        Lista = Split(texto, ".")
        Dim Str As String = ""
        For i As Integer = 0 To Lista.Length - 1
            Str = Str + Lista(i)
        Next i
        Return Str
    End Function

    Public Function val2str(ByVal valor As Double) As String
        ' The number of decimals falls as the magnitude rises. For example, 12345.6 takes 5
        ' decimals, 5.5 takes 7 and 0.0005 uses the E4 form. Magnitudes above 999999999, or of
        ' 0.001 and less, use exponent notation.
        If Math.Abs(valor) > 999999999 Then
            Return valor.ToString("E8")
        ElseIf Math.Abs(valor) > 99999999 Then
            Return Str(FormatNumber(valor, 1, , , True))
        ElseIf Math.Abs(valor) > 9999999 Then
            Return Str(FormatNumber(valor, 2, , , True))
        ElseIf Math.Abs(valor) > 999999 Then
            Return Str(FormatNumber(valor, 3, , , True))
        ElseIf Math.Abs(valor) > 99999 Then
            Return Str(FormatNumber(valor, 4, , , True))
        ElseIf Math.Abs(valor) > 9999 Then
            Return Str(FormatNumber(valor, 5, , , True))
        ElseIf Math.Abs(valor) > 9.9 Then
            Return Str(FormatNumber(valor, 6, , , True))
        ElseIf Math.Abs(valor) > 0.001 Then
            Return Str(FormatNumber(valor, 7, , , True))
        Else
            Return valor.ToString("E4")
        End If
    End Function

    ''' <summary>
    ''' Recomputes each series' X and Y limits from its points, reading only the first Y value of
    ''' each point, then the overall totals.
    ''' </summary>
    Public Sub Check_Limits()
        Dim Xtemp, Ytemp, MaxXtemp, MinXtemp, MaxYtemp, MinYtemp As Double
        Dim i, J As Integer
        Dim NameSerie As String
        For i = 1 To CountSeries
            NameSerie = SeriesName(i)
            For J = 0 To Form1.Chart1.Series(NameSerie).Points.Count - 1
                Xtemp = Form1.Chart1.Series(NameSerie).Points(J).XValue
                Ytemp = Form1.Chart1.Series(NameSerie).Points(J).YValues(0)
                ' The first point seeds all four limits. A series with no points skips this loop
                ' and keeps the limits left from the series before it, or zeros for the first
                ' series, and its NPoints becomes 0.
                If J = 0 Then
                    MaxXtemp = Xtemp
                    MinXtemp = Xtemp
                    MaxYtemp = Ytemp
                    MinYtemp = Ytemp
                Else
                    If MaxXtemp < Xtemp Then MaxXtemp = Xtemp
                    If MinXtemp > Xtemp Then MinXtemp = Xtemp
                    If MaxYtemp < Ytemp Then MaxYtemp = Ytemp
                    If MinYtemp > Ytemp Then MinYtemp = Ytemp
                End If
            Next J
            MaxY(i) = MaxYtemp
            MinY(i) = MinYtemp
            MaxX(i) = MaxXtemp
            MinX(i) = MinXtemp
            NPoints(i) = Form1.Chart1.Series(NameSerie).Points.Count
        Next i
        ' The second pass rebuilds ntotal and the overall limits, seeded from series 1.
        ntotal = 0
        For i = 1 To CountSeries
            ntotal = ntotal + NPoints(i)
            If i = 1 Then
                max = MaxY(i)
                min = MinY(i)
                MaxXTot = MaxX(i)
                MinXTot = MinX(i)
            Else
                If max < MaxY(i) Then max = MaxY(i)
                If min > MinY(i) Then min = MinY(i)
                If MaxXTot < MaxX(i) Then MaxXTot = MaxX(i)
                If MinXTot > MinX(i) Then MinXTot = MinX(i)
            End If
        Next i
    End Sub

    Public Sub TempFilesMenagement()
        Dim filePath As String
        ' Looks for .egf files in the parent folder of the common application data path.
        Dim FilestoDelete() As String = IO.Directory.GetFiles(System.Windows.Forms.Application.CommonAppDataPath + "\..", "*.egf")
        Dim datafile, datenow As Date
        Dim diff As Long
        For Each filePath In FilestoDelete
            If IO.File.Exists(filePath) = True Then
                ' Going through ToLongDateString and Parse drops the time of day, so the age is
                ' counted from the midnight that begins the write date; files more than two days
                ' old by that count are deleted.
                datafile = DateTime.Parse(IO.File.GetLastWriteTime(filePath).ToLongDateString)
                datenow = Now
                diff = DateDiff(DateInterval.Day, datafile, datenow)
                If diff > 2 Then
                    IO.File.Delete(filePath)
                End If
            End If
        Next filePath
    End Sub

    Public Sub TempFilesClean()
        Dim label As String
        Dim filePath As String
        ' The prefix is the last backslash-separated segment of NameCore followed by "*". Every
        ' file in that folder whose name starts with it is deleted, which includes the snapshots
        ' written by RecordNewTempFile.
        Dim Seg() As String = Split(NameCore, "\")
        label = Seg(UBound(Seg)) + "*"
        Dim FilestoDelete() As String = IO.Directory.GetFiles(System.Windows.Forms.Application.CommonAppDataPath + "\..", label)
        For Each filePath In FilestoDelete
            IO.File.Delete(filePath)
        Next filePath
    End Sub

    Public Sub RecordNewTempFile()
        ' Saving while behind the newest snapshot disables redo, and Index_max then drops to the
        ' new index. For example, Index_temp 3 with Index_max 5 becomes 4 and 4, and NameCore
        ' followed by "4_tmp.egf" is written.
        If Index_temp <> Index_max Then
            Form1.redo.Enabled = False
        End If
        Index_temp = Index_temp + 1
        Index_max = Index_temp

        Dim file2save As String = NameCore + Index_temp.ToString + "_tmp.egf"

        Save_Load_Project.Save_Project(file2save)
        ' Undo is enabled once a second snapshot exists, that is, when the index first reaches 2.
        If Index_temp = 2 Then Form1.Undo.Enabled = True

    End Sub

End Module
