' Saves and restores a chart project as a binary file, exports the chart's points as
' semicolon-separated text, and keeps a ten-slot recent-files list. Save_Project and Load_Project
' must write and read the same fields in the same order with the same sizes, because the only
' structure in the file is the series count, each series' last point index and the strings' length
' prefixes. Changing one routine without the other breaks every existing file. Both work on the
' module-level series arrays and on Form1's chart and controls. Colours are stored as the small
' codes from Color2Code and Code2color, and a loaded series flagged as secondary goes through
' Secundary_axis_set.
Imports System.Windows.Forms.DataVisualization.Charting

Module Save_Load_Project
    ''' <summary>
    ''' Writes the series count, each series' header, the global values, all points, the control
    ''' states, the titles and text, the X limits and the current zoom windows, in that order.
    ''' FileMode.Create replaces any existing file.
    ''' </summary>
    Public Sub Save_Project(ByVal file As String)

        Dim fs_out As System.IO.FileStream
        fs_out = New System.IO.FileStream(file, IO.FileMode.Create)

        Dim myBW As System.IO.BinaryWriter
        myBW = New System.IO.BinaryWriter(fs_out)

        ' npts is sized by CountSeries so that indices 1 to CountSeries are usable; index 0 stays
        ' unused.
        Dim i, npts(CountSeries) As Integer

        myBW.Write(CountSeries)
        ' Estado ends up True when any series is on the secondary axis, and it decides whether the
        ' AxisY2 title is written. The loader rebuilds the same flag from the Secondary values
        ' before it reads that title.
        Estado = False
        For i = 1 To CountSeries
            myBW.Write(SeriesName(i))
            myBW.Write(MaxY(i))
            myBW.Write(MinY(i))
            ' This stores the last index, not the count. A series with 5 points writes 4, and an
            ' empty series writes -1, so the point loop below writes nothing for it.
            npts(i) = Form1.Chart1.Series(SeriesName(i)).Points.Count - 1
            myBW.Write(npts(i))
            myBW.Write(Secondary(i))
            If Secondary(i) Then Estado = True
            ' A colour that is not in Color2Code's table is written as 0.
            myBW.Write(Color2Code(chtColor(i)))
        Next i

        myBW.Write(max)
        myBW.Write(min)
        myBW.Write(Finput)
        myBW.Write(Second)
        myBW.Write(ntotal)

        With Form1
            For i = 1 To CountSeries
                For k = 0 To npts(i)
                    ' Each point takes 16 bytes: X as a Double, then Y as a Double. Only
                    ' YValues(0) is kept, and the loader relies on the 16-byte size to check the
                    ' remaining length.
                    myBW.Write(.Chart1.Series(SeriesName(i)).Points(k).XValue)
                    myBW.Write(.Chart1.Series(SeriesName(i)).Points(k).YValues(0))
                Next
            Next i

            myBW.Write(.RadioLine.Checked)
            myBW.Write(.RadioColumn.Checked)
            myBW.Write(.RadioSpline.Checked)
            myBW.Write(.RadioScatter.Checked)
            myBW.Write(.LineDot.Checked)
            myBW.Write(.CheckBox1.Checked)
            myBW.Write(.CheckInvX.Checked)
            myBW.Write(.CheckInvY.Checked)
            myBW.Write(.HooverLine.Checked)
            myBW.Write(.Point_Type.Text)
            myBW.Write(.ComboLegend.Text)
            myBW.Write(.ComboXscale.Text)
            myBW.Write(.ComboYscale.Text)
            myBW.Write(.ComboGrid.Text)

            myBW.Write(.ComboBackgroud.Text)
            ' Written as a Double so that the loader's ReadDouble matches it.
            myBW.Write(CDbl(.LineSize.Value))
            myBW.Write(.CheckHighlight.Checked)

            myBW.Write(.Chart1.ChartAreas(0).AxisX.Title)
            myBW.Write(.Chart1.ChartAreas(0).AxisY.Title)
            ' This is a conditional field; the loader skips it under the same Estado rule.
            If Estado Then myBW.Write(.Chart1.ChartAreas(0).AxisY2.Title)
            myBW.Write(.ComboFont.Text)
            ' Val yields a Double, which the loader reads back with ReadDouble.
            myBW.Write(Val(.ComboSize.Text))
            ' The grid and background texts appear a second time here, and the loader reads both
            ' copies into the same controls.
            myBW.Write(.ComboGrid.Text)
            myBW.Write(.ComboBackgroud.Text)
            myBW.Write(.RichTextBox1.Text)

        End With

        For i = 1 To CountSeries
            myBW.Write(MaxX(i))
            myBW.Write(MinX(i))
        Next i
        myBW.Write(MaxXTot)
        myBW.Write(MinXTot)

        ' The maximum is written before the minimum; the loader swaps the pair when it calls Zoom.
        myBW.Write(Form1.Chart1.ChartAreas(0).AxisY.ScaleView.ViewMaximum)
        myBW.Write(Form1.Chart1.ChartAreas(0).AxisY.ScaleView.ViewMinimum)
        myBW.Write(Form1.Chart1.ChartAreas(0).AxisX.ScaleView.ViewMaximum)
        myBW.Write(Form1.Chart1.ChartAreas(0).AxisX.ScaleView.ViewMinimum)

        ' Adds the path to the recent-files list, which skips names whose second
        ' underscore-separated piece is "tmp.egf".
        Call Set_recent_Files(file)
        myBW.Close()

        fs_out.Close()

    End Sub
    ''' <summary>
    ''' Reads the fields in exactly Save_Project's order. An empty path returns at once, and any
    ''' read or validation failure jumps to label 10.
    ''' </summary>
    Public Sub Load_Project(ByVal file As String, ByVal temp As Boolean, ByVal e As EventArgs)
        Dim flag As Boolean

        If file = "" Then Exit Sub

        Dim fs_in As System.IO.FileStream
        fs_in = New System.IO.FileStream(file, IO.FileMode.Open)

        Dim myBR As System.IO.BinaryReader
        myBR = New System.IO.BinaryReader(fs_in)

        ' The handler is installed only after the stream and reader exist, so every error path can
        ' close both. End-of-stream errors and the Err.Raise calls land here too.
        On Error GoTo 10

        Form1.Series_list.Items.Clear()
        Dim j, LastP As Integer
        Dim Scale As Decimal
        Dim nSeries As Integer = myBR.ReadInt32()
        ' Series are indexed 1 to nSeries, so a count equal to the smallest array upper bound is
        ' accepted and one more is rejected. Error 9 is Visual Basic's subscript-out-of-range
        ' error.
        If nSeries < 0 OrElse nSeries > UBound(SeriesName) OrElse nSeries > UBound(MaxY) OrElse
            nSeries > UBound(MinY) OrElse nSeries > UBound(NPoints) OrElse nSeries > UBound(Secondary) OrElse
            nSeries > UBound(chtColor) OrElse nSeries > UBound(MaxX) OrElse nSeries > UBound(MinX) Then
            Err.Raise(9)
        End If
        CountSeries = nSeries

        For i = 1 To CountSeries
            SeriesName(i) = myBR.ReadString()
            MaxY(i) = myBR.ReadDouble()
            MinY(i) = myBR.ReadDouble()
            NPoints(i) = myBR.ReadInt32()
            Secondary(i) = myBR.ReadBoolean()
            ' A code outside 1 to 30 produces the default Color.
            chtColor(i) = Code2color(myBR.ReadInt16())
        Next i

        max = myBR.ReadDouble()
        min = myBR.ReadDouble()
        ' The read widths here (Int16, and Int64 below) must match the sizes Save_Project writes
        ' for these variables.
        Finput = myBR.ReadInt16()
        Second = myBR.ReadBoolean()
        ntotal = myBR.ReadInt64()

        Form1.Chart1.Series.Clear()

        For i = 1 To CountSeries
            Form1.Chart1.Series.Add(SeriesName(i))
            Form1.Chart1.Series(SeriesName(i)).Color = chtColor(i)
        Next i
        For i = 1 To CountSeries
            LastP = NPoints(i)
            ' Example: LastP = 99 means 100 points, so 1600 bytes must remain. CLng keeps the
            ' multiplication out of Integer range, and -1 (an empty series) passes.
            If LastP < -1 OrElse (CLng(LastP) + 1) * 16 > fs_in.Length - fs_in.Position Then
                Err.Raise(9)
            End If
            j = 0
            Do Until j > LastP
                ' Visual Basic evaluates arguments left to right, so the first ReadDouble is X and
                ' the second is Y.
                Form1.Chart1.Series(SeriesName(i)).Points.AddXY(myBR.ReadDouble(), myBR.ReadDouble())
                j = j + 1
            Loop
        Next i
        With Form1
            .RadioLine.Checked = myBR.ReadBoolean()
            .RadioColumn.Checked = myBR.ReadBoolean()
            .RadioSpline.Checked = myBR.ReadBoolean()
            .RadioScatter.Checked = myBR.ReadBoolean()
            .LineDot.Checked = myBR.ReadBoolean()
            .CheckBox1.Checked = myBR.ReadBoolean()
            .CheckInvX.Checked = myBR.ReadBoolean()
            .CheckInvY.Checked = myBR.ReadBoolean()
            .HooverLine.Checked = myBR.ReadBoolean()
            .Point_Type.Text = myBR.ReadString()
            .ComboLegend.Text = myBR.ReadString()
            .ComboXscale.Text = myBR.ReadString()
            .ComboYscale.Text = myBR.ReadString()
            .ComboGrid.Text = myBR.ReadString()

            .ComboBackgroud.Text = myBR.ReadString()
        End With

        ' Estado must be rebuilt before the AxisY2 title read below, or the stream position would
        ' drift by one string.
        Estado = False
        For i = 1 To CountSeries
            If Secondary(i) Then
                ' Secundary_axis_set reads nothing from the stream, so calling it between reads
                ' keeps the position intact.
                Call Secundary_axis_set(SeriesName(i))
                Estado = True
            End If
        Next i
        With Form1
            Scale = CDec(myBR.ReadDouble())
            ' Example: a stored 0.1 becomes 1, while 0.25 or more is used as stored.
            If Scale < 0.25 Then
                .LineSize.Value = 1
            Else
                .LineSize.Value = Scale
            End If
            .CheckHighlight.Checked = myBR.ReadBoolean()
            .Chart1.ChartAreas(0).AxisX.Title = myBR.ReadString()
            .Chart1.ChartAreas(0).AxisY.Title = myBR.ReadString()
            If Estado Then .Chart1.ChartAreas(0).AxisY2.Title = myBR.ReadString()
            .ComboFont.Text = myBR.ReadString()
            ' The Double is converted to text implicitly, so a stored 12 shows as "12".
            .ComboSize.Text = myBR.ReadDouble()
            .ComboGrid.Text = myBR.ReadString()
            .ComboBackgroud.Text = myBR.ReadString()
            .RichTextBox1.Text = myBR.ReadString()

        End With



        Dim va1, va2 As Double

        For i = 1 To CountSeries
            MaxX(i) = myBR.ReadDouble()
            MinX(i) = myBR.ReadDouble()
        Next i
        MaxXTot = myBR.ReadDouble()
        MinXTot = myBR.ReadDouble()

        va1 = myBR.ReadDouble()
        va2 = myBR.ReadDouble()

        ' va1 holds the saved maximum and va2 the minimum, so Zoom receives the minimum first and
        ' the maximum second.
        Form1.Chart1.ChartAreas(0).AxisY.ScaleView.Zoom(va2, va1)

        va1 = myBR.ReadDouble()
        va2 = myBR.ReadDouble()

        Form1.Chart1.ChartAreas(0).AxisX.ScaleView.Zoom(va2, va1)

        For i = 1 To CountSeries
            ' Runs for each series only after its points, colours and zoom are restored.
            Form1.Drawitems_series(i)
        Next i

        ' A True flag from any of these routines sends control to label 20, which closes the file
        ' and reports the error.
        Call Form_Plot_On(flag)
        If flag = True Then GoTo 20

        Call Form_On(flag)
        If flag = True Then GoTo 20

        Call Form1.Series_Size(flag)
        If flag = True Then GoTo 20

        'restore settings for format
        Call Scale_Format(flag)
        If flag = True Then GoTo 20

        ' The reader and stream are closed only after the final read.
        myBR.Close()
        fs_in.Close()
        ' Only when temp is True do the title, the project's file name and the temporary-file record change.
        If temp Then Form1.Text = "EasyGraph 2.0 - " & file
        If temp Then strFileName = file
        Call Check_Limits()
        Form1.Chart1.ChartAreas(0).CursorX.IsUserSelectionEnabled = True
        Form1.Chart1.ChartAreas(0).CursorY.IsUserSelectionEnabled = True
        Form1.Chart1.ChartAreas(0).CursorX.Interval = 0.00001
        Form1.Chart1.ChartAreas(0).CursorY.Interval = 0.00001
        ' Selects the first series name in the list.
        Form1.Series_list.Text = SeriesName(1)
        If temp Then RecordNewTempFile()
        Exit Sub

10:     'In case of errors
        ' The error path reruns the first three form routines but not Scale_Format. If one of them
        ' flags, control moves to label 20 instead, so the reader is closed only once.
        Call Form_Plot_On(flag)
        If flag = True Then GoTo 20

        Call Form_On(flag)
        If flag = True Then GoTo 20

        Call Form1.Series_Size(flag)
        If flag = True Then GoTo 20

        myBR.Close()
        fs_in.Close()
        MsgBox("Error opening the file!", vbCritical)
        Exit Sub
20:     myBR.Close()
        fs_in.Close()
        MsgBox("Error opening the file!", vbCritical)

    End Sub
    ''' <summary>
    ''' Codes 1 to 30 must stay the exact inverse of Code2color, because saved files hold only the
    ''' code. Any other colour falls off the end and returns 0. Color equality also compares whether
    ''' a colour is a named one, so a colour built from the same ARGB value does not match here.
    ''' </summary>
    Public Function Color2Code(ByVal cor As Color) As Short
        If cor = Color.Green Then Return 1
        If cor = Color.Blue Then Return 2
        If cor = Color.Violet Then Return 3
        If cor = Color.Red Then Return 4
        If cor = Color.DarkViolet Then Return 5
        If cor = Color.YellowGreen Then Return 6
        If cor = Color.Yellow Then Return 7
        If cor = Color.Gray Then Return 8
        If cor = Color.Black Then Return 9
        If cor = Color.DarkOliveGreen Then Return 10
        If cor = Color.LightSeaGreen Then Return 11
        If cor = Color.MediumAquamarine Then Return 12
        If cor = Color.Navy Then Return 13
        If cor = Color.LightBlue Then Return 14
        If cor = Color.MediumPurple Then Return 15
        If cor = Color.Peru Then Return 16
        If cor = Color.Indigo Then Return 17
        If cor = Color.Tan Then Return 18
        If cor = Color.Tomato Then Return 19
        If cor = Color.DeepSkyBlue Then Return 20
        If cor = Color.GreenYellow Then Return 21
        If cor = Color.DarkCyan Then Return 22
        If cor = Color.Chocolate Then Return 23
        If cor = Color.DarkKhaki Then Return 24
        If cor = Color.Lavender Then Return 25
        If cor = Color.Bisque Then Return 26
        If cor = Color.BurlyWood Then Return 27
        If cor = Color.OrangeRed Then Return 28
        If cor = Color.RoyalBlue Then Return 29
        If cor = Color.Orange Then Return 30
    End Function

    ''' <summary>
    ''' Any code outside 1 to 30, including 0, returns the default Color.
    ''' </summary>
    Public Function Code2color(ByVal ColorRes As Short) As Color
        If ColorRes = 1 Then Return Color.Green
        If ColorRes = 2 Then Return Color.Blue
        If ColorRes = 3 Then Return Color.Violet
        If ColorRes = 4 Then Return Color.Red
        If ColorRes = 5 Then Return Color.DarkViolet
        If ColorRes = 6 Then Return Color.YellowGreen
        If ColorRes = 7 Then Return Color.Yellow
        If ColorRes = 8 Then Return Color.Gray
        If ColorRes = 9 Then Return Color.Black
        If ColorRes = 10 Then Return Color.DarkOliveGreen
        If ColorRes = 11 Then Return Color.LightSeaGreen
        If ColorRes = 12 Then Return Color.MediumAquamarine
        If ColorRes = 13 Then Return Color.Navy
        If ColorRes = 14 Then Return Color.LightBlue
        If ColorRes = 15 Then Return Color.MediumPurple
        If ColorRes = 16 Then Return Color.Peru
        If ColorRes = 17 Then Return Color.Indigo
        If ColorRes = 18 Then Return Color.Tan
        If ColorRes = 19 Then Return Color.Tomato
        If ColorRes = 20 Then Return Color.DeepSkyBlue
        If ColorRes = 21 Then Return Color.GreenYellow
        If ColorRes = 22 Then Return Color.DarkCyan
        If ColorRes = 23 Then Return Color.Chocolate
        If ColorRes = 24 Then Return Color.DarkKhaki
        If ColorRes = 25 Then Return Color.Lavender
        If ColorRes = 26 Then Return Color.Bisque
        If ColorRes = 27 Then Return Color.BurlyWood
        If ColorRes = 28 Then Return Color.OrangeRed
        If ColorRes = 29 Then Return Color.RoyalBlue
        If ColorRes = 30 Then Return Color.Orange
    End Function
    ''' <summary>
    ''' The parameter holds a series name. The routine moves that series onto the secondary Y axis,
    ''' tints the chart area's secondary back colour with the series' colour, marks its legend text,
    ''' and sets its Secondary entry and the global Second flag.
    ''' </summary>
    Public Sub Secundary_axis_set(ByVal file As String)
        Dim Q As Integer = 0
        Dim Serie_selected As String = Nothing
        Dim temp_point As String = Nothing
        ' Any exception from the hit test is discarded, so the axis change below still runs.
        Try
            Dim result As HitTestResult = Form1.Chart1.HitTest(CInt(PosX), CInt(PosY))
            Q = result.PointIndex
            Form1.Series_list.Text = Serie_selected
        Catch ex As Exception
        End Try

        Form1.Series_list.Refresh()

        Form1.Chart1.Series(file).YAxisType = AxisType.Secondary
        ' Serie_Nub's result is the index used here for both chtColor and Secondary.
        Form1.Chart1.ChartAreas(0).BackSecondaryColor = chtColor(Serie_Nub(file))
        Form1.Chart1.Series(file).LegendText = file & " (SECOND)"

        Secondary(Serie_Nub(file)) = True
        Second = True

        Form1.y2_value.Visible = True
        Form1.Chart1.ChartAreas(0).AxisY2.ScrollBar.Enabled = True
        ' Recalculates the axes so the scales take the moved series into account.
        Form1.Chart1.ChartAreas(0).RecalculateAxesScale()

    End Sub

    ''' <summary>
    ''' Overwrites the file (append is False) with three columns per series: X, Y and a blank
    ''' spacer.
    ''' </summary>
    Public Sub Export_Data(ByVal ficheiro As String)

        On Error GoTo 10
        Dim writer As System.IO.StreamWriter = My.Computer.FileSystem.OpenTextFileWriter(ficheiro, False)

        ' The first line declares ';' as the field separator for spreadsheet programs that read
        ' it.
        writer.WriteLine("sep=;")
        Dim stringa As String = ""
        Dim leng, i, k As Integer

        For i = 1 To CountSeries
            ' Example: series A and B give ";A;;;B;;", which puts each name above its Y column.
            stringa = stringa & ";" & SeriesName(i) & ";;"
        Next i

        writer.WriteLine(stringa)

        stringa = ""
        For i = 1 To CountSeries
            stringa = stringa & "X;Y;;"
        Next i

        writer.WriteLine(stringa)

        ' leng is the largest NPoints. Example: NPoints of 3 and 1 give rows j = 0, 1 and 2, and
        ' the second series has values only in row 0.
        leng = NPoints(1)
        For i = 2 To CountSeries
            If leng < NPoints(i) Then leng = NPoints(i)
        Next
        With Form1
            For j = 0 To leng - 1
                stringa = ""
                For k = 1 To CountSeries
                    If j <= NPoints(k) - 1 Then
                        stringa = stringa & .Chart1.Series(SeriesName(k)).Points(j).XValue & ";" &
                            .Chart1.Series(SeriesName(k)).Points(j).YValues(0) & ";;"
                    Else
                        ' Three separators keep the later series in their own columns when a
                        ' shorter series has run out.
                        stringa = stringa & ";;;"
                    End If
                Next
                writer.WriteLine(stringa)
            Next

        End With
        writer.Close()
        Exit Sub
10:     If writer IsNot Nothing Then writer.Close()
        MsgBox("Problem writing file!", vbCritical) 'Treat errors
    End Sub

    Public Sub Set_recent_Files(ByVal File As String)
        Dim separa() As String
        separa = Split(File, "_")
        ' Example: "C:\data\run_tmp.egf" splits into "C:\data\run" and "tmp.egf", so that path is
        ' not recorded.
        If separa.Length > 1 Then If separa(1) = "tmp.egf" Then Exit Sub
        Dim j, n As Integer
        ' Shifts slots 1 to 9 down one place and drops slot 10. There is no duplicate check, so
        ' saving the same file twice fills slots 1 and 2 with it.
        For j = 10 To 2 Step -1
            File_Path(j) = File_Path(j - 1)
        Next j
        File_Path(1) = File
        Dim separa2() As String
        ' Each menu item shows the last backslash-separated piece as its text and the full path as
        ' its tooltip, so "C:\data\a.egf" shows "a.egf".
        separa2 = Split(File_Path(1), "\")
        n = UBound(separa2)
        Form1.File1.Text = separa2(n)
        Form1.File1.ToolTipText = File_Path(1)
        separa2 = Split(File_Path(2), "\")
        n = UBound(separa2)
        Form1.File2.Text = separa2(n)
        Form1.File2.ToolTipText = File_Path(2)
        separa2 = Split(File_Path(3), "\")
        n = UBound(separa2)
        Form1.File3.Text = separa2(n)
        Form1.File3.ToolTipText = File_Path(3)
        separa2 = Split(File_Path(4), "\")
        n = UBound(separa2)
        Form1.File4.Text = separa2(n)
        Form1.File4.ToolTipText = File_Path(4)
        separa2 = Split(File_Path(5), "\")
        n = UBound(separa2)
        Form1.File5.Text = separa2(n)
        Form1.File5.ToolTipText = File_Path(5)
        separa2 = Split(File_Path(6), "\")
        n = UBound(separa2)
        Form1.File6.Text = separa2(n)
        Form1.File6.ToolTipText = File_Path(6)
        separa2 = Split(File_Path(7), "\")
        n = UBound(separa2)
        Form1.File7.Text = separa2(n)
        Form1.File7.ToolTipText = File_Path(7)
        separa2 = Split(File_Path(8), "\")
        n = UBound(separa2)
        Form1.File8.Text = separa2(n)
        Form1.File8.ToolTipText = File_Path(8)
        separa2 = Split(File_Path(9), "\")
        n = UBound(separa2)
        Form1.File9.Text = separa2(n)
        Form1.File9.ToolTipText = File_Path(9)
        separa2 = Split(File_Path(10), "\")
        n = UBound(separa2)
        Form1.File10.Text = separa2(n)
        Form1.File10.ToolTipText = File_Path(10)
        ' Persists all ten slots with SaveSetting under the MEMFILE section, as keys FILE1 to
        ' FILE10.
        SaveSetting("MyApp", "MEMFILE", "FILE1", File_Path(1))
        SaveSetting("MyApp", "MEMFILE", "FILE2", File_Path(2))
        SaveSetting("MyApp", "MEMFILE", "FILE3", File_Path(3))
        SaveSetting("MyApp", "MEMFILE", "FILE4", File_Path(4))
        SaveSetting("MyApp", "MEMFILE", "FILE5", File_Path(5))
        SaveSetting("MyApp", "MEMFILE", "FILE6", File_Path(6))
        SaveSetting("MyApp", "MEMFILE", "FILE7", File_Path(7))
        SaveSetting("MyApp", "MEMFILE", "FILE8", File_Path(8))
        SaveSetting("MyApp", "MEMFILE", "FILE9", File_Path(9))
        SaveSetting("MyApp", "MEMFILE", "FILE10", File_Path(10))
    End Sub
End Module
