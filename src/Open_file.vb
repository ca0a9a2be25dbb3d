' Lets the user pick one or more delimited text files, set or detect the delimiter and first data
' line, choose X/Y column pairs, and then plots every pair of every file as a chart series on
' Form1. Button1_Click and Open_Explorer_File put the chosen paths into Filebox joined by ';'.
' Refresh_Click previews the first file, Check_Col_Num counts its columns to fill the X and Y
' lists, and Auto_open_Click tries to guess the whole layout itself. Button2_Click stores pairs in
' ListBox1 as fixed-format text that Done_Click later splits apart to build the series, statistics
' and log. The per-series arrays indexed by CountSeries, the ten-slot File_Path recent list and
' the IsCBC and VidMicro flags carry state between these steps, and most layout controls call
' Check_Col_Num again whenever they change.
Imports System.IO
Imports Microsoft.VisualBasic.FileIO

Public Class Open_file
    ''' <summary>
    ''' Event lines read from a CBC header by Auto_open_Click, stored at indexes 1 to numevents with
    ''' index 0 left unset, and appended to the main log by Done_Click.
    ''' </summary>
    Public Eventts() As String

    ''' <summary>
    ''' Handles the Open button. The dialog may return several paths, but only the extension of the
    ''' first one decides the route. A project file (egf) is loaded directly and added to the recent
    ''' list. Anything else lands in Filebox: a CBC file goes straight to Auto_open_Click, while
    ''' other files get a preview and a column scan. Any runtime error jumps to label 10 and shows
    ''' one generic message.
    ''' </summary>
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        On Error GoTo 10
        Dim Filename() As String
        Dim Chk_filename() As String
        Dim iii, ic, jj, Kk As Integer
        Dim Found, Erros, CBC_ok As Boolean
        Dim Old_Files As String
        ' Kept so the end of the method can tell whether the same selection was chosen again and
        ' skip the rescan.
        Old_Files = Filebox.Text
        ' Reset before every dialog so an earlier CBC choice does not carry over; only the
        ' extension test below can set it again.
        IsCBC = False
        With OpenFile1
            .Multiselect = True
            .Title = "Open File"
            .Filter = "ALL File|*.*"
            ' ShowDialog returns a DialogResult, which is stored as an Integer and compared with
            ' DialogResult.Cancel after FileNames has been read.
            iii = .ShowDialog()
        End With
        Filename = OpenFile1.FileNames
        If iii = DialogResult.Cancel Then Exit Sub 'pressed cancel

        ' The extension is the text after the last dot, as in Open_Explorer_File.
        Chk_filename = Split(Filename(0), ".")
        ' A path with no dot yields a one-element array and skips both special cases, so it is
        ' treated as a plain data file.
        If Chk_filename.Length > 1 Then
            ' Only the all-lower and all-upper forms match; mixed case such as 'Egf' falls through
            ' to the data-file route.
            If Chk_filename(Chk_filename.Length - 1) = "egf" Or Chk_filename(Chk_filename.Length - 1) = "EGF" Then
                Load_Project(Filename(0), True, e)
                Focus_OFF()
                Me.Text = "EasyGraph 2.0 - " + Filename(0)
                ' Erros is filled by Scale_Format. When it comes back True, the message at label
                ' 10 is shown and the dialog stays open because Me.Close is not reached.
                Scale_Format(Erros)
                If Erros = True Then GoTo 10
                Form1.Enabled = True
                Scale_Format(Erros)


                ' The path is split on ';' the same way Done_Click splits Filebox, and each piece
                ' is compared with the ten recent slots.
                Dim str() As String = Split(Filename(0), ";")
                ic = UBound(str)
                For iii = 0 To ic
                    Found = False  'Checking todo
                    For jj = 1 To 10
                        If str(iii) = File_Path(jj) Then Found = True
                    Next
                    ' A path not yet listed is pushed on top: slots 1 to 9 move down one place and
                    ' slot 10 drops off. A path already present keeps its slot here, whereas
                    ' Done_Click moves it to the top.
                    If Found = False Then
                        For Kk = 10 To 2 Step -1
                            File_Path(Kk) = File_Path(Kk - 1)
                        Next
                        File_Path(1) = str(iii)
                    End If
                Next
                Dim Words() As String
                Dim Holder As Integer

                ' Each menu item shows the text after the last backslash and keeps the full path
                ' as its tooltip; for example 'C:\data\run1.txt' shows as 'run1.txt'.
                Words = Split(File_Path(1), "\")
                Holder = UBound(Words)
                Form1.File1.Text = Words(Holder)
                Form1.File1.ToolTipText = File_Path(1)
                Words = Split(File_Path(2), "\")
                Holder = UBound(Words)
                Form1.File2.Text = Words(Holder)
                Form1.File2.ToolTipText = File_Path(2)
                Words = Split(File_Path(3), "\")
                Holder = UBound(Words)
                Form1.File3.Text = Words(Holder)
                Form1.File3.ToolTipText = File_Path(3)
                Words = Split(File_Path(4), "\")
                Holder = UBound(Words)
                Form1.File4.Text = Words(Holder)
                Form1.File4.ToolTipText = File_Path(4)
                Words = Split(File_Path(5), "\")
                Holder = UBound(Words)
                Form1.File5.Text = Words(Holder)
                Form1.File5.ToolTipText = File_Path(5)
                Words = Split(File_Path(6), "\")
                Holder = UBound(Words)
                Form1.File6.Text = Words(Holder)
                Form1.File6.ToolTipText = File_Path(6)
                Words = Split(File_Path(7), "\")
                Holder = UBound(Words)
                Form1.File7.Text = Words(Holder)
                Form1.File7.ToolTipText = File_Path(7)
                Words = Split(File_Path(8), "\")
                Holder = UBound(Words)
                Form1.File8.Text = Words(Holder)
                Form1.File8.ToolTipText = File_Path(8)
                Words = Split(File_Path(9), "\")
                Holder = UBound(Words)
                Form1.File9.Text = Words(Holder)
                Form1.File9.ToolTipText = File_Path(9)
                Words = Split(File_Path(10), "\")
                Holder = UBound(Words)
                Form1.File10.Text = Words(Holder)
                Form1.File10.ToolTipText = File_Path(10)

                ' SaveSetting stores the ten slots in the per-user settings under section MEMFILE,
                ' keys FILE1 to FILE10, in list order.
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
                Me.Close()
                Exit Sub
            ElseIf Chk_filename(Chk_filename.Length - 1) = "CBC" Or Chk_filename(Chk_filename.Length - 1) = "cbc" Then
                ' Only the flag is set here; the CBC handling runs after Filebox has been filled
                ' below.
                IsCBC = True
            End If
        End If

        ' Filebox holds all chosen paths joined by ";". Only the first is previewed, and
        ' Done_Click loads each of them with the same settings.
        For iii = 0 To UBound(Filename)
            If iii = 0 Then
                Filebox.Text = Filename(iii)
            Else

                Filebox.Text = Filebox.Text + ";" + Filename(iii)
            End If
        Next
        Filebox.Refresh()

        ' A CBC file skips the preview and column scan used for other files. Auto_open_Click reads
        ' its header and, when it finds the event count, calls Done_Click itself.
        If IsCBC = True Then
            Me.Show()
            Me.TopMost = True
            Me.Refresh()
            Auto_open.Enabled = True
            DataLine.Enabled = True
            Focus_OFF()
            Me.Text = "EasyGraph 2.0 - " + Filename(0)
            DataLine.Enabled = True
            Filebox.Refresh()
            Scale_Format(Erros)
            Auto_open_Click(sender, e)
            Exit Sub
        End If

        If Old_Files = Filebox.Text Then Exit Sub '' Same file as bofore. Prevent rechecking!


        ' Refresh_Click clears and may set VidMicro from the file text. The later VdMicro_Set call
        ' applies the preset again once Check_Col_Num has rebuilt the column lists.
        Refresh_Click(sender, e)  '' 'Update File Text


        DataLine.Enabled = True
        Auto_open.Enabled = True

        Check_Col_Num()
        If VidMicro = True Then VdMicro_Set()
        Exit Sub
10:
        ' Reached only through On Error; the normal path leaves with Exit Sub before this label.
        MsgBox("Error opening the file!", vbCritical)

    End Sub

    Public Sub VdMicro_Set()
        Label_Series.Text = 2
        DataLine.Text = 3
        CheckUseLabels.Checked = True
        Xvalue_col.Text = Xvalue_col.Items(1)
        Yvalue_col.Text = Yvalue_col.Items(2)
        Exit Sub


    End Sub

    ''' <summary>
    ''' Fills the preview box from the first path in Filebox, numbering each shown line with at
    ''' least two digits ('01: ...', '12: ...') and stopping after 100 lines. It also decides
    ''' VidMicro: the flag is cleared first and set only if a line reads exactly 'VidMicro 1.0'.
    ''' </summary>
    Public Sub Refresh_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Dim FILE As String
        Dim CurrentLine As String
        Dim Files() As String
        Dim RowCount As Integer
        VidMicro = False
        Files = Split(Filebox.Text, ";")  ' Extract the first selected file (if many, of course)


        FILE = Files(0)
        ' The parser is used only through ReadLine here, so each line comes back as raw text and
        ' the delimiter settings play no part in the preview.
        Using MyReader As New TextFieldParser(FILE)

            MyReader.TextFieldType = FieldType.Delimited
            RowCount = 1
            RichTextBox1.Clear()
            Do While Not MyReader.EndOfData
                Try

                    CurrentLine = MyReader.ReadLine()
                    ' A line that is a single space is neither shown nor numbered, so preview
                    ' numbers can differ from the line numbers counted by Check_Col_Num and
                    ' Done_Click.
                    If CurrentLine <> " " Then

                        RichTextBox1.AppendText(Format(RowCount, "00") + ": " + CurrentLine + vbCrLf)
                        If CurrentLine = "VidMicro 1.0" Then VidMicro = True

                        RowCount = RowCount + 1

                    End If

                Catch ex As Microsoft.VisualBasic.FileIO.MalformedLineException
                    MsgBox("Line " & ex.Message & "is not valid and will be skipped.")
                End Try
                If RowCount > 100 Then
                    MyReader.Close()
                    Exit Sub
                End If
            Loop
        End Using
        If VidMicro = True Then VdMicro_Set()

    End Sub

    ''' <summary>
    ''' Scans the first file with the current delimiter to learn how many fields the data line has,
    ''' then refills the X and Y column lists and chooses a default pair. With labels on, the fields
    ''' of line Label_Series become the list entries; otherwise entries are named 'Column 1',
    ''' 'Column 2' and so on. Exits taken after the lists are cleared leave Button2 disabled. Any
    ''' runtime error, such as CInt on non-numeric text, ends the method silently at label 10.
    ''' </summary>
    Public Sub Check_Col_Num()
        ' 'c:\' is the value Done_Click writes into Filebox after a load, so here it means no file
        ' is selected.
        If Filebox.Text = "c:\" Then Exit Sub
        Dim Header(1), File1() As String
        Dim LineNo, jj As Integer
        Dim NFields, Col_X, Col_Y As Integer
        Dim KeyX, KeyY As String
        On Error GoTo 10

        File1 = Split(Filebox.Text, ";")
        Using MyReader As New Microsoft.VisualBasic.FileIO.TextFieldParser(File1(0))

            MyReader.TextFieldType = Microsoft.VisualBasic.FileIO.FieldType.Delimited

            ' Each radio button sets the parser's delimiter, and Other uses the whole SpecBox
            ' text. When Other is chosen but SpecBox is empty, the scan is abandoned before
            ' anything is cleared.
            If RadDot.Checked = True Then MyReader.SetDelimiters(".")
            If RadComma.Checked = True Then MyReader.SetDelimiters(",")
            If RadSpace.Checked = True Then MyReader.SetDelimiters(" ")
            If RadTab.Checked = True Then MyReader.SetDelimiters(vbTab)
            If RadOther.Checked = True Then
                If SpecBox.Text = "" Then Exit Sub
                MyReader.SetDelimiters(SpecBox.Text)
            End If


            Dim currentRow As String()
            LineNo = 0
            NFields = 0
            DataLine.Refresh()
            ' Int(Val(...)) turns the box text into a whole line number: '3' gives 3, '2.7' gives
            ' 2, and text not starting with a number gives 0. Zero or less stops the scan before
            ' the lists are cleared.
            If Int(Val(DataLine.Text)) <= 0 Then Exit Sub
            Xvalue_col.Items.Clear()
            Yvalue_col.Items.Clear()
            Xvalue_col.Text = ""
            Yvalue_col.Text = ""
            ListBox1.Items.Clear()
            Button2.Enabled = False
            Focus_OFF()

            ' The labels are taken from line Label_Series, and the field count of line DataLine
            ' decides the column list.
            While Not MyReader.EndOfData

                currentRow = MyReader.ReadFields
                LineNo = LineNo + 1
                If CheckUseLabels.Checked = True Then
                    ' The Header array gets indexes 0 to the field count, so labels can be stored
                    ' from index 1, matching the 1-based column numbers used elsewhere. It is
                    ' allocated only when the label line is reached.
                    If LineNo = CInt(Label_Series.Text) Then Header = New String(UBound(currentRow) + 1) {}
                End If

                ' NFields is recounted for every line, so at the data line it holds that line's
                ' own count, not the label line's.
                NFields = 0
                If CheckUseLabels.Checked = True Then   ' 15/03/25 Opens a flat file with labels at line "Label_Series.text"
                    ' With labels on but no label line given, counting is skipped and NFields
                    ' stays 0, so the data line below fails the two-field test.
                    If Label_Series.Text = "" Then GoTo 20

                    For Each currentField As String In currentRow
                        If currentField IsNot "" Then
                            NFields = NFields + 1
                            ' A label is stored at its running count, which is the same numbering
                            ' the data line gives its columns.
                            If LineNo = CInt(Label_Series.Text) Then Header(NFields) = currentField
                        End If
                    Next

                Else
                    For Each currentField As String In currentRow
                        If currentField IsNot "" Then
                            NFields = NFields + 1

                        End If
                    Next

                End If
20:
                ' DataLine text of up to three spaces counts as empty and ends the scan; any other
                ' text goes to CInt, and non-numeric text raises an error handled by On Error.
                If DataLine.Text = "" Or DataLine.Text = " " Or DataLine.Text = "  " Or DataLine.Text = "   " Then

                    MyReader.Close()
                    Exit Sub
                End If

                ' Only the line numbered DataLine sizes the lists, and reading stops right after
                ' it.
                If LineNo = CInt(DataLine.Text) Then
                    ' Fewer than two fields cannot give separate X and Y columns, so the lists
                    ' stay empty and Button2 stays disabled.
                    If NFields < 2 Then
                        MyReader.Close()
                        Exit Sub
                    End If

                    ' List entries start at index 0, so entry jj - 1 stands for column jj.
                    ' Done_Click relies on this when it maps a chosen entry back to a column
                    ' number.
                    For jj = 1 To NFields
                        If CheckUseLabels.Checked = True Then
                            Xvalue_col.Items.Add(Header(jj))
                            Yvalue_col.Items.Add(Header(jj))
                        Else
                            Xvalue_col.Items.Add("Column " + CStr(jj))
                            Yvalue_col.Items.Add("Column " + CStr(jj))
                        End If
                    Next

                    ' The last saved choice is text such as "Column 5", and the number after the
                    ' space is reused; a saved label gives its second word's number, or 0. With
                    ' labels on, the first two labels are chosen instead.
                    KeyX = GetSetting("MyApp", "OpenFile", "Col_X", "Column 1")
                    KeyY = GetSetting("MyApp", "OpenFile", "Col_Y", "Column 2")

                    Dim test() As String '' Extract the prefered Col_X. Data Format is like Column 5
                    test = Split(KeyX, " ")
                    If test.Count > 1 Then Col_X = Val(test(1))

                    '' Extract the prefered Col_Y
                    test = Split(KeyY, " ")
                    If test.Count > 1 Then Col_Y = Val(test(1))

                    ' For example, with saved values 'Column 3' and 'Column 4' and a four-field
                    ' data line, the pair 3/4 is kept. With 'Column 5' and the same line, it falls
                    ' back to 1/2. With labels on, either branch picks the first two labels.
                    If Col_X <= NFields And Col_Y <= NFields Then ''Found the right col_X and Col_Y, the table may have added/removes columns 
                        If CheckUseLabels.Checked = True Then
                            Xvalue_col.Text = Header(1)
                            Yvalue_col.Text = Header(2)
                        Else
                            If Col_X = 0 And Col_Y = 0 Then
                                Xvalue_col.Text = "Column 1"
                                Yvalue_col.Text = "Column 2"
                            Else
                                Xvalue_col.Text = "Column " + CStr(Col_X)
                                Yvalue_col.Text = "Column " + CStr(Col_Y)
                            End If
                        End If
                    Else
                        If CheckUseLabels.Checked = True Then
                            Xvalue_col.Text = Header(1)
                            Yvalue_col.Text = Header(2)
                        Else
                            Xvalue_col.Text = "Column 1"
                            Yvalue_col.Text = "Column 2"
                        End If
                    End If


                    ' This is the only path in this method that enables the column controls.
                    Button2.Enabled = True
                    Focus_ON()
                    MyReader.Close()
                    Exit Sub

                End If
            End While


            ' Reached when the file ends before line DataLine; the lists then stay empty.
            MyReader.Close()
        End Using
10:
    End Sub

    ''' <summary>
    ''' Gives SpecBox a ';' default when Other is chosen with an empty box, so Check_Col_Num does
    ''' not stop on an empty delimiter. Changing SpecBox.Text also triggers a rescan through
    ''' SpecBox_TextChanged.
    ''' </summary>
    Private Sub RadOther_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadOther.CheckedChanged


        If RadOther.Checked = True Then
            If SpecBox.Text = "" Then SpecBox.Text = ";"
            SpecBox.Enabled = True
        Else
            SpecBox.Enabled = False
        End If


    End Sub

    ''' <summary>
    ''' Adds the selected X/Y pair to ListBox1 as 'X Values: &lt;x&gt;  ::::  Y Values: &lt;y&gt;'.
    ''' Done_Click later splits this exact text on ':' and spaces, so its wording and spacing must
    ''' stay as they are. A pair with equal X and Y entries, or one already listed, is ignored.
    ''' </summary>
    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        Dim iii As Integer
        Dim Len As Integer
        If Xvalue_col.Items(Xvalue_col.SelectedIndex) = Yvalue_col.Items(Yvalue_col.SelectedIndex) Then Exit Sub
        Len = ListBox1.Items.Count

        If Len > 0 Then
            For iii = 1 To Len
                If Convert.ToString(ListBox1.Items(iii - 1)) = "X Values: " + Convert.ToString(Xvalue_col.Items(Xvalue_col.SelectedIndex)) + "  ::::  Y Values: " + Convert.ToString(Yvalue_col.Items(Yvalue_col.SelectedIndex)) Then
                    Exit Sub
                End If
            Next
        End If
        ListBox1.Items.Add("X Values: " + Convert.ToString(Xvalue_col.Items(Xvalue_col.SelectedIndex)) + "  ::::  Y Values: " + Convert.ToString(Yvalue_col.Items(Yvalue_col.SelectedIndex)))
        ' Button3 and Done become usable only once at least one pair exists.
        Button3.Enabled = True
        Done.Enabled = True

    End Sub


    ''' <summary>
    ''' Removes the selected pair; with no selection nothing happens.
    ''' </summary>
    Private Sub Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button3.Click
        If ListBox1.SelectedIndex = -1 Then Exit Sub
        ListBox1.Items.RemoveAt(ListBox1.SelectedIndex)

    End Sub

    ''' <summary>
    ''' The data line and the delimiter choices below all decide the column count, so each change
    ''' triggers a full rescan.
    ''' </summary>
    Private Sub DataLine_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DataLine.TextChanged
        Check_Col_Num()
    End Sub

    Private Sub RadDot_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadDot.CheckedChanged
        Check_Col_Num()
    End Sub

    Private Sub RadComma_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadComma.CheckedChanged
        Check_Col_Num()
    End Sub

    Private Sub RadTab_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadTab.CheckedChanged
        Check_Col_Num()
    End Sub

    ''' <summary>
    ''' Keeps the box editable while Other is the chosen delimiter.
    ''' </summary>
    Private Sub SpecBox_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SpecBox.TextChanged
        Check_Col_Num()
        If RadOther.Checked = True Then SpecBox.Enabled = True
    End Sub

    ''' <summary>
    ''' Cancels the dialog: the main form is re-enabled and the pair controls disabled before
    ''' closing.
    ''' </summary>
    Private Sub Button4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button4.Click
        Form1.Enabled = True
        Focus_OFF()
        Me.Close()
    End Sub

    ''' <summary>
    ''' Enables the delimiter options and column controls together. Button3 and Done are left as
    ''' they are, because Button2_Click enables them once a pair exists.
    ''' </summary>
    Sub Focus_ON()
        RadSpace.Enabled = True
        RadDot.Enabled = True
        RadComma.Enabled = True
        RadTab.Enabled = True
        RadOther.Enabled = True
        SpecBox.Enabled = True
        Xvalue_col.Enabled = True
        Yvalue_col.Enabled = True
        ListBox1.Enabled = True
        Button2.Enabled = True
    End Sub

    ''' <summary>
    ''' Disables the column-pair controls and the buttons that act on pairs, but leaves the
    ''' delimiter options and DataLine editable so the layout can still be changed.
    ''' </summary>
    Sub Focus_OFF()
        Xvalue_col.Enabled = False
        Yvalue_col.Enabled = False
        ListBox1.Enabled = False
        Button2.Enabled = False
        Button3.Enabled = False
        Done.Enabled = False
    End Sub

    ''' <summary>
    ''' Builds one chart series per pair in ListBox1 for each path in Filebox, file by file, so two
    ''' pairs and three files give six series. For each file it first names and creates that file's
    ''' series. It then reads the file once from line DataLine, filling all of those series row by
    ''' row and tracking point counts, Y sums and extremes. Finally it writes one log block per
    ''' series. Afterwards it saves the layout, applies chart settings and updates the recent-file
    ''' list.
    ''' </summary>
    Private Sub Done_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Done.Click
        Dim TotalSeries As Integer
        Dim jk As Integer
        Dim File(), Key() As String
        Dim RowCount, Last_Line, NSeries, ip, i As Integer
        Dim XData(), YData() As Integer
        Dim X_Data_Array(), Y_Data_Array() As Double
        Dim Erros As Boolean
        Dim jj As Integer
        Dim iii, Kk As Integer
        Dim Found, Reached As Boolean
        Dim str() As String
        Dim Rng As New System.Random()

        Try
            ' Finput = 0 starts a fresh plot: the series list is emptied and color assignment
            ' restarts from the first stored color.
            If Finput = 0 Then
                Form1.Series_list.Items.Clear()
                memcolorexpand = 1
            End If
            str = Split(Filebox.Text, ";")
            Form1.HooverLine.Checked = False
            ' Counts the series this load would add. For example, with CountSeries 28, two pairs
            ' and two files, 28 + 4 = 32 exceeds 30. Every per-series array is then grown with
            ' ReDim Preserve up to index 32, and Series_colors_expand gives indexes 29 to 32 their
            ' colors. At 30 or below, the arrays are used at their current size.
            If (CountSeries + (ListBox1.Items.Count * (UBound(str) + 1))) > 30 Then
                Dim Rr As Integer = ListBox1.Items.Count * (UBound(str) + 1)
                '           30 series maximum.

                For i = 1 To Rr
                    ip = CountSeries + i
                    ReDim Preserve chtColor(ip)
                    ReDim Preserve SeriesName(ip)
                    ReDim Preserve MaxY(ip)
                    ReDim Preserve MinY(ip)
                    ReDim Preserve NPoints(ip)
                    ReDim Preserve MaxX(ip)
                    ReDim Preserve MinX(ip)
                    ReDim Preserve Text_l1(ip)
                    ReDim Preserve Text_l2(ip)
                    ReDim Preserve Average_Y(ip)
                    ReDim Preserve Secondary(ip)

                Next
                Series_colors_expand(Rr)
            End If

            If CDec(Form1.LineSize.Text) < 0.25D Then Form1.LineSize.Text = Convert.ToString(0.25)

            If Finput = 0 Then
                Form1.Chart1.Series.Clear()
                Form1.Series_list.Items.Clear()
                Hover = False
            End If

            If IsCBC = True Then
                ListBox1.Items.Add("X Values: Column 1  ::::  Y Values: Column 2")
                ListBox1.Refresh()
            End If


            ' ip indexes the paths, so each file is fully handled (series created, data read, log
            ' written) before the next one starts.
            For ip = 0 To UBound(str)  'Open File from STR Array will allow for the same type of files (valid only for multi-file open!)

                ' Last_Line is the first series index this file will add; the reading and logging
                ' loops below touch only series Last_Line to CountSeries. With 3 series already
                ' open and two pairs, this file adds series 4 and 5.
                Last_Line = CountSeries + 1


                TotalSeries = ListBox1.Items.Count ' What amount of series we need to read and load in this input
                ' XData and YData hold 1-based column numbers, and X_Data_Array and Y_Data_Array
                ' hold the current row's values, all indexed by series number. They are resized
                ' for each file to CountSeries + TotalSeries, the highest index this file can
                ' reach.
                ReDim XData(TotalSeries + CountSeries) ' The current column number (argument of the ColX)
                ReDim YData(TotalSeries + CountSeries) '

                ReDim X_Data_Array(TotalSeries + CountSeries) ' The data for current column
                ReDim Y_Data_Array(TotalSeries + CountSeries) '


                ' The last piece after '\' is the bare file name used in series names and in the
                ' log; NSeries is only its index here.
                File = Split(str(ip), "\")
                NSeries = UBound(File)



                For jj = 0 To (TotalSeries - 1)
                    If CheckUseLabels.Checked = False Then
                        ' For 'X Values: Column 3  ::::  Y Values: Column 5', splitting on ':'
                        ' gives Key(1) = ' Column 3  ' and Key(6) = ' Column 5'. Splitting those
                        ' on spaces puts '3' and '5' at index 2, because of the leading space.
                        Key = Split(ListBox1.Items(jj), ":")
                        CountSeries = CountSeries + 1
                        Dim sArr() As String
                        sArr = Split(Key(1), " ")
                        XData(CountSeries) = CInt(sArr(2))
                        sArr = Split(Key(6), " ")
                        YData(CountSeries) = CInt(sArr(2))
                        ' With only two columns, the file name alone names the series. Otherwise
                        ' the column numbers are appended, as in 'run1.txt - 3:5'.
                        If Xvalue_col.Items.Count = 2 Then
                            SeriesName(CountSeries) = File(NSeries)
                        Else
                            SeriesName(CountSeries) = File(NSeries) + " - " + CStr(XData(CountSeries)) + ":" + CStr(YData(CountSeries))
                        End If
                        ' Series names must be unique in the chart. A name already used by an
                        ' earlier series is reported, the counter is stepped back, and the pair is
                        ' skipped by jumping to the end of this loop.
                        For jk = 1 To CountSeries - 1
                            If SeriesName(jk) = SeriesName(CountSeries) Then
                                MsgBox("Serie " + SeriesName(jk) + " already open.", MsgBoxStyle.Critical)
                                CountSeries = CountSeries - 1
                                GoTo 10
                            End If
                        Next
                        Form1.Chart1.ChartAreas(0).AxisX.Title = "x_data"
                        Form1.Chart1.ChartAreas(0).AxisY.Title = "y_data"
                    Else
                        Key = Split(ListBox1.Items(jj), ":")
                        CountSeries = CountSeries + 1
                        For i = 1 To Xvalue_col.Items.Count
                            ' The text after "X Values:" or "Y Values:", trimmed, is compared with
                            ' the label list, so matching works for labels without a colon.
                            If Trim(Key(1)) = CStr(Xvalue_col.Items(i - 1)) Then XData(CountSeries) = i
                            If Trim(Key(6)) = CStr(Yvalue_col.Items(i - 1)) Then YData(CountSeries) = i
                        Next

                        ' XData and YData are 1-based, so list entry XData - 1 is the label,
                        ' giving names such as 'run1.txt - Time vs Signal'. The axis titles follow
                        ' the last pair built.
                        SeriesName(CountSeries) = File(NSeries) + " - " + Convert.ToString(Xvalue_col.Items(XData(CountSeries) - 1)) + " vs " + Convert.ToString(Yvalue_col.Items(YData(CountSeries) - 1))
                        Form1.Chart1.ChartAreas(0).AxisX.Title = Convert.ToString(Xvalue_col.Items(XData(CountSeries) - 1))
                        Form1.Chart1.ChartAreas(0).AxisY.Title = Convert.ToString(Yvalue_col.Items(YData(CountSeries) - 1))
                        For jk = 1 To CountSeries - 1
                            If SeriesName(jk) = SeriesName(CountSeries) Then
                                MsgBox("Serie " + SeriesName(jk) + " already open.", MsgBoxStyle.Critical)
                                CountSeries = CountSeries - 1
                                GoTo 10
                            End If
                        Next

                    End If

                    ' The first series of a plot writes the log header and zeroes the running Y
                    ' sums at indexes 0 to 30, so sums from earlier plots do not carry over.
                    If CountSeries = 1 Then
                        RichTextBox_Header()
                        For jk = 0 To 30   ' Takes care if the series is replaced/open again/recycledstructure
                            Average_Y(jk) = 0
                        Next
                    End If
                    ' Text_l1 and Text_l2 are kept per series and written to the main log after
                    ' the file has been read.
                    Text_l1(CountSeries) = "Opening file:   " + File(NSeries)

                    If CheckUseLabels.Checked = False Then
                        Text_l2(CountSeries) = "Column " + XData(CountSeries).ToString + " vs. Column " + YData(CountSeries).ToString
                    Else
                        Text_l2(CountSeries) = "Column " + CStr(Xvalue_col.Items(XData(CountSeries) - 1)) + " vs. Column " + CStr(Yvalue_col.Items(YData(CountSeries) - 1))
                    End If

                    ' The series is added under its unique name and looked up by that name from
                    ' here on, including when points are added.
                    Form1.Chart1.Series.Add(SeriesName(CountSeries))
                    Form1.Chart1.Series(SeriesName(CountSeries)).Points.Clear()
                    Form1.Chart1.Series(SeriesName(CountSeries)).Color = chtColor(CountSeries)

                    Form1.Drawitems_series(CountSeries)
                    Secondary(CountSeries) = False


                    ' NPoints restarts at 0 for each new series; the reading loop adds one per
                    ' plotted row.
                    NPoints(CountSeries) = 0

10:
                Next
                Dim first As Boolean
                first = True

                ' The chosen pair is saved as list text, which Check_Col_Num reads back next time
                ' as its preferred X and Y.
                SaveSetting("MyApp", "OpenFile", "Col_X", Xvalue_col.Text)
                SaveSetting("MyApp", "OpenFile", "Col_Y", Yvalue_col.Text)
                Using MyReader As New Microsoft.VisualBasic.FileIO.TextFieldParser(str(ip))
                    MyReader.TextFieldType = Microsoft.VisualBasic.FileIO.FieldType.Delimited

                    ' The delimiter is chosen exactly as in Check_Col_Num, so the column numbers
                    ' found there match the fields read here.
                    If RadDot.Checked = True Then MyReader.SetDelimiters(".")
                    If RadComma.Checked = True Then MyReader.SetDelimiters(",")
                    If RadSpace.Checked = True Then MyReader.SetDelimiters(" ")
                    If RadTab.Checked = True Then MyReader.SetDelimiters(vbTab)
                    If RadOther.Checked = True Then
                        If SpecBox.Text = "" Then Exit Sub
                        MyReader.SetDelimiters(SpecBox.Text)
                    End If

                    Dim currentRow As String()
                    Dim Col_Count As Integer
                    RowCount = 0
                    Col_Count = 0
                    DataLine.Refresh()
                    If Int(Val(DataLine.Text)) <= 0 Then Exit Sub
                    Button2.Enabled = False


                    While Not MyReader.EndOfData

                        Try

                            currentRow = MyReader.ReadFields

                            ' This test runs for every row; blank DataLine text stops the load
                            ' with a message.
                            If DataLine.Text = "" Or DataLine.Text = " " Or DataLine.Text = "  " Or DataLine.Text = "   " Then
                                MsgBox("Initial Data Line is invalid!", MsgBoxStyle.Critical)
                                MyReader.Close()
                                Exit Sub
                            Else
                                RowCount = RowCount + 1


                                ' Rows before DataLine, such as headers, are read and counted but
                                ' not plotted. RowCount counts the rows returned by ReadFields.
                                If RowCount >= CInt(DataLine.Text) Then
                                    ' Col_Count gives each field that passes the test a 1-based
                                    ' column number matching XData and YData. Each field is
                                    ' offered to every series of this file, so one row can feed
                                    ' several series.
                                    Col_Count = 1

                                    For Each currentField As String In currentRow

                                        If currentField IsNot "" Then
                                            For jk = Last_Line To CountSeries

                                                ' Val reads the leading number of the field and
                                                ' gives 0 when there is none, so a text field plots
                                                ' as 0.
                                                If Col_Count = XData(jk) Then X_Data_Array(jk) = Val(currentField)
                                                If Col_Count = YData(jk) Then Y_Data_Array(jk) = Val(currentField)

                                            Next
                                            Col_Count = Col_Count + 1
                                        End If
                                    Next
                                    For jk = Last_Line To CountSeries
                                        Form1.Chart1.Series(SeriesName(jk)).Points.AddXY(X_Data_Array(jk), Y_Data_Array(jk))
                                        NPoints(jk) = NPoints(jk) + 1
                                        Average_Y(jk) = Y_Data_Array(jk) + Average_Y(jk)

                                        ' first is shared by all series of the file. The first
                                        ' plotted row seeds every series' extremes, and later rows
                                        ' only widen them; Y values 4, 9, 2 end with MaxY 9 and
                                        ' MinY 2.
                                        If first = True Then
                                            MaxY(jk) = Y_Data_Array(jk)
                                            MinY(jk) = Y_Data_Array(jk)
                                            MaxX(jk) = X_Data_Array(jk)
                                            MinX(jk) = X_Data_Array(jk)
                                        Else
                                            If MaxY(jk) < Y_Data_Array(jk) Then MaxY(jk) = Y_Data_Array(jk)
                                            If MinY(jk) > Y_Data_Array(jk) Then MinY(jk) = Y_Data_Array(jk)
                                            If MaxX(jk) < X_Data_Array(jk) Then MaxX(jk) = X_Data_Array(jk)
                                            If MinX(jk) > X_Data_Array(jk) Then MinX(jk) = X_Data_Array(jk)
                                        End If

                                    Next
                                    If first = True Then
                                        first = False
                                    End If

                                End If

                            End If
                        Catch ex As Microsoft.VisualBasic.FileIO.MalformedLineException
                            MsgBox("Line " & ex.Message & "is not valid and will be skipped.")

                        End Try
                    End While
                    MyReader.Close()
                End Using

                ' Writes one log block per series of this file: point count, extremes, and mean Y.
                ' The mean is the running sum divided by NPoints, shown with three decimals, so a
                ' sum of 30 over 4 points shows 7.500.
                For jk = Last_Line To CountSeries
                    Form1.RichTextBox1.Text = Form1.RichTextBox1.Text + vbCrLf
                    Form1.RichTextBox1.Text = Form1.RichTextBox1.Text + Text_l1(jk) + vbCrLf
                    Form1.RichTextBox1.Text = Form1.RichTextBox1.Text + Text_l2(jk) + vbCrLf
                    Form1.RichTextBox1.Text = Form1.RichTextBox1.Text + "Number Points =" + vbTab + NPoints(jk).ToString + vbCrLf
                    Form1.RichTextBox1.Text = Form1.RichTextBox1.Text + "X_Max =" + vbTab + vbTab + MaxX(jk).ToString + vbCrLf
                    Form1.RichTextBox1.Text = Form1.RichTextBox1.Text + "X_Min =" + vbTab + vbTab + MinX(jk).ToString + vbCrLf
                    Form1.RichTextBox1.Text = Form1.RichTextBox1.Text + "Y_Max =" + vbTab + vbTab + MaxY(jk).ToString + vbCrLf
                    Form1.RichTextBox1.Text = Form1.RichTextBox1.Text + "Y_Min =" + vbTab + vbTab + MinY(jk).ToString + vbCrLf

                    Form1.RichTextBox1.Text = Form1.RichTextBox1.Text + "Average YY's =" + vbTab + FormatNumber(Average_Y(jk) / NPoints(jk), 3).ToString + vbCrLf

                    ' For a CBC file, the event lines kept in Eventts follow each series block,
                    ' fixed axis titles are set, and the main form switches to tab index 3.
                    If IsCBC = True Then

                        Form1.RichTextBox1.Text = Form1.RichTextBox1.Text + vbCrLf
                        Form1.RichTextBox1.Text = Form1.RichTextBox1.Text + "**************************************************" + vbCrLf
                        Form1.RichTextBox1.Text = Form1.RichTextBox1.Text + "********* EXPERIMENT EVENTS LOG *********" + vbCrLf
                        Form1.RichTextBox1.Text = Form1.RichTextBox1.Text + "**************************************************" + vbCrLf
                        For i = 1 To numevents
                            Form1.RichTextBox1.Text = Form1.RichTextBox1.Text + Eventts(i) + vbCrLf
                        Next

                        Form1.Chart1.ChartAreas(0).AxisX.Title = "Time / s"
                        Form1.Chart1.ChartAreas(0).AxisY.Title = "Heat Flow / uV"
                        Form1.TabComments.SelectedIndex = 3
                    End If
                Next

                ' The chart is redrawn once per file.
                Form1.Chart1.Refresh()
            Next
        Catch ex As Microsoft.VisualBasic.FileIO.MalformedLineException
            MsgBox("Error opening the file! Check opening  settings.", MsgBoxStyle.Critical)
            Exit Sub
        End Try

        ' Erros from each plotting call decides whether to continue. The layout settings saved
        ' here are the ones Open_file_Load restores when the dialog is next loaded.
        Try
            Form_Plot_On(Erros)
            SaveSetting("MyApp", "OpenFile", "DataLine", DataLine.Text)
            SaveSetting("MyApp", "OpenFile", "RadSpace", CStr(RadSpace.Checked))
            SaveSetting("MyApp", "OpenFile", "RadDot", CStr(RadDot.Checked))
            SaveSetting("MyApp", "OpenFile", "RadComma", CStr(RadComma.Checked))
            SaveSetting("MyApp", "OpenFile", "RadTab", CStr(RadTab.Checked))
            SaveSetting("MyApp", "OpenFile", "RadOther", CStr(RadOther.Checked))
            SaveSetting("MyApp", "OpenFile", "SpecBox", SpecBox.Text)
            SaveSetting("MyApp", "OpenFile", "CheckUseLabels", Convert.ToString(CheckUseLabels.Checked))
            SaveSetting("MyApp", "OpenFile", "Label_Series", Label_Series.Text)

            ' On a fresh plot, the main form's font, size, grid and background choices are
            ' restored from saved settings, with fixed defaults when none exist.
            If Finput = 0 Then
                Form1.ComboFont.Text = GetSetting("MyApp", "Main", "ComboFont", "Microsoft Sans Serif")
                Form1.ComboSize.Text = GetSetting("MyApp", "Main", "ComboSize", "8")
                Form1.ComboGrid.Text = GetSetting("MyApp", "Main", "ComboGrid", "Gainsboro")
                Form1.ComboBackgroud.Text = GetSetting("MyApp", "Main", "ComboBackgroud", "White")
            End If

            Form1.Enabled = True
            Form1.Chart1.Refresh()
            Form_On(Erros)
            ' Erros is set by these calls. True ends with the error message and leaves the
            ' dialog open, because Me.Hide is never reached.
            If Erros = True Then GoTo 30
            Form1.Series_Size(Erros)
            If Erros = True Then GoTo 30
            Form1.Max_min_plot()
            Form1.ComboBox1.Text = "None" ' Visible but None Points/line

            ' User selection is enabled on both axes with a very small cursor step, so selections
            ' are not snapped to coarse values.
            Form1.Chart1.ChartAreas(0).CursorX.IsUserSelectionEnabled = True
            Form1.Chart1.ChartAreas(0).CursorY.IsUserSelectionEnabled = True
            Form1.Chart1.ChartAreas(0).CursorX.Interval = 0.0000001
            Form1.Chart1.ChartAreas(0).CursorY.Interval = 0.0000001



            Scale_Format(Erros)
            If Erros = True Then GoTo 30
            RichTextBox1.Clear()
            ' Setting 'c:\' marks Filebox as empty; Check_Col_Num and Auto_open_Click return at
            ' once while it holds this value.
            Filebox.Text = "c:\"
            Me.Hide()
            Form1.Text = "EasyGraph 2.0"
            If Finput = 0 Then Index_temp = 0
        Catch ex As Microsoft.VisualBasic.FileIO.MalformedLineException
            MsgBox("Error opening the file! Check opening  settings.", MsgBoxStyle.Critical)
            Exit Sub
        End Try


        RecordNewTempFile()
        ' Legend entries follow the main form's checkbox for every series, addressed by position 0
        ' to CountSeries - 1.
        If Form1.CheckBox1.Checked = True Then
            For i = 1 To CountSeries
                Form1.Chart1.Series(i - 1).IsVisibleInLegend = True
            Next

        Else
            For i = 1 To CountSeries
                Form1.Chart1.Series(i - 1).IsVisibleInLegend = False

            Next
        End If
        ' Both axes return to their unzoomed view after a load.
        Form1.Chart1.ChartAreas(0).AxisX.ScaleView.ZoomReset(0)
        Form1.Chart1.ChartAreas(0).AxisY.ScaleView.ZoomReset(0)
        ' Cleared once the data is loaded, so the next open starts as a plain file.
        IsCBC = False
        ' The recent list is updated only when fewer than ten pairs were used.
        If ListBox1.Items.Count < 10 Then

            For iii = 0 To UBound(str)  'Open File from STR Array will allow for the same type of files (valid only for multi-file open!)


                Found = False  'Checking todo
                For jj = 1 To 10
                    If str(iii) = File_Path(jj) Then Found = True
                Next
                If Found = False Then
                    For Kk = 10 To 2 Step -1
                        File_Path(Kk) = File_Path(Kk - 1)
                    Next
                    File_Path(1) = str(iii)
                Else
                    ' A path already listed moves to the top. With A, B, C in slots 1 to 3 and C
                    ' opened again, the loop finds C at slot 3 and shifts B and A down one slot
                    ' each. C is then written to slot 1, giving C, A, B; slots below C's old
                    ' position are untouched.
                    Reached = False
                    For Kk = 10 To 2 Step -1
                        If str(iii) = File_Path(Kk) Then Reached = True
                        If Reached = True Then File_Path(Kk) = File_Path(Kk - 1)
                        'Putting it on top, and updating array.
                        'Need to check all elements in the path array.

                    Next
                    File_Path(1) = str(iii)
                End If
            Next


            'Update Drop Down Menu Lists
            Dim fn() As String
            fn = Split(File_Path(1), "\")
            NSeries = UBound(fn)
            Form1.File1.Text = fn(NSeries)
            Form1.File1.ToolTipText = File_Path(1)
            fn = Split(File_Path(2), "\")
            NSeries = UBound(fn)
            Form1.File2.Text = fn(NSeries)
            Form1.File2.ToolTipText = File_Path(2)
            fn = Split(File_Path(3), "\")
            NSeries = UBound(fn)
            Form1.File3.Text = fn(NSeries)
            Form1.File3.ToolTipText = File_Path(3)
            fn = Split(File_Path(4), "\")
            NSeries = UBound(fn)
            Form1.File4.Text = fn(NSeries)
            Form1.File4.ToolTipText = File_Path(4)
            fn = Split(File_Path(5), "\")
            NSeries = UBound(fn)
            Form1.File5.Text = fn(NSeries)
            Form1.File5.ToolTipText = File_Path(5)
            fn = Split(File_Path(6), "\")
            NSeries = UBound(fn)
            Form1.File6.Text = fn(NSeries)
            Form1.File6.ToolTipText = File_Path(6)
            fn = Split(File_Path(7), "\")
            NSeries = UBound(fn)
            Form1.File7.Text = fn(NSeries)
            Form1.File7.ToolTipText = File_Path(7)
            fn = Split(File_Path(8), "\")
            NSeries = UBound(fn)
            Form1.File8.Text = fn(NSeries)
            Form1.File8.ToolTipText = File_Path(8)
            fn = Split(File_Path(9), "\")
            NSeries = UBound(fn)
            Form1.File9.Text = fn(NSeries)
            Form1.File9.ToolTipText = File_Path(9)
            fn = Split(File_Path(10), "\")
            NSeries = UBound(fn)
            Form1.File10.Text = fn(NSeries)
            Form1.File10.ToolTipText = File_Path(10)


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
        End If
        baselinecorr_stat = True
        If CountSeries > 30 Then Form1.CheckBox1.Checked = False
        Exit Sub

30:
        MsgBox("Error opening the file! Check opening  settings.", MsgBoxStyle.Critical)

    End Sub


    Private Sub Open_file_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load


        DataLine.Text = GetSetting("MyApp", "OpenFile", "DataLine", "1")
        RadSpace.Checked = GetSetting("MyApp", "OpenFile", "RadSpace", "True")
        RadDot.Checked = GetSetting("MyApp", "OpenFile", "RadDot", "False")
        RadComma.Checked = GetSetting("MyApp", "OpenFile", "RadComma", "False")
        RadTab.Checked = GetSetting("MyApp", "OpenFile", "RadTab", "False")
        RadOther.Checked = GetSetting("MyApp", "OpenFile", "RadOther", "False")
        SpecBox.Text = GetSetting("MyApp", "OpenFile", "SpecBox", ";")
        CheckUseLabels.Checked = GetSetting("MyApp", "OpenFile", "CheckUseLabels", "False") 'Set a series number for col X and Yvalue_col
        Label_Series.Text = GetSetting("MyApp", "OpenFile", "Label_Series", "")

    End Sub

    ''' <summary>
    ''' Guesses the layout of the first file in Filebox. A CBC file is handled from its header
    ''' alone. Any other file is sampled up to 100 lines with tab, space, ';' and ',' in turn. The
    ''' first delimiter for which at least twelve lines at the end of the sample share one field
    ''' count wins, and it and the first line of that run are put into the controls. A two-column
    ''' file is then loaded at once through Done_Click; otherwise the dialog is shown so pairs can
    ''' be picked by hand.
    ''' </summary>
    Public Sub Auto_open_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Auto_open.Click
        Dim Erros As Boolean
        Dim firstcount(100), iii, word As Integer
        Dim row1, Key As Integer
        Dim jj As Short
        Dim Use_File() As String
        If Filebox.Text = "c:\" Then Exit Sub
        ListBox1.Items.Clear() ' Use single open 'listbox1.enable = false after (no action is taken)
        ListBox1.Refresh()
        ' Labels are switched off and the list cleared, since the guess below names columns
        ' 'Column 1' and 'Column 2'.
        Label_Series.Text = ""
        CheckUseLabels.Checked = False
        Use_File = Split(Filebox.Text, ";")

        Estado = False

        If IsCBC = True Then ' CBC File open is just complete and go!
            Using reader As New FileIO.TextFieldParser(Use_File(0))
                Dim beg = reader.ReadLine

                For iii = 0 To 3
                    beg = reader.ReadLine

                    Dim find() As String
                    find = Split(beg, "=")
                    If find(0) = "NUM_EVENTS" Then
                        numevents = Convert.ToInt16(find(1))
                        ReDim Eventts(numevents)
                        For word = 1 To numevents
                            Eventts(word) = reader.ReadLine
                        Next
                        ListBox1.Enabled = True
                        ListBox1.Items.Add("X Values: Column 1  ::::  Y Values: Column 2")

                        ListBox1.Refresh()
                        RadOther.Checked = True
                        RadOther.Refresh()
                        SpecBox.Text = ";"
                        SpecBox.Refresh()
                        DataLine.Enabled = True
                        DataLine.Text = Convert.ToString(numevents + 3)
                        DataLine.Refresh()
                        Xvalue_col.Text = "Column 1"
                        Xvalue_col.Enabled = True
                        Xvalue_col.Refresh()

                        Yvalue_col.Text = "Column 2"
                        Yvalue_col.Enabled = True
                        Yvalue_col.Refresh()
                        Button3.Enabled = True
                        reader.Close()
                        Done.Enabled = True
                        System.Threading.Thread.Sleep(150)
                        Me.TopMost = True
                        DataLine.Enabled = True
                        Auto_open.Enabled = True

                        Check_Col_Num()
                        Filebox.Refresh()
                        Done_Click(sender, e)
                        Exit Sub
                    End If
                Next
                IsCBC = False

                reader.Close()
            End Using

        End If

        ' word selects the delimiter tried: 1 tab, 2 space, 3 ';', 4 ','. The file is reopened for
        ' each attempt.
        For word = 1 To 4

            Using reader As New FileIO.TextFieldParser(Use_File(0))

                reader.TextFieldType = Microsoft.VisualBasic.FileIO.FieldType.Delimited

                If word = 1 Then reader.SetDelimiters(vbTab)
                If word = 2 Then reader.SetDelimiters(" ")
                If word = 3 Then reader.SetDelimiters(";")
                If word = 4 Then reader.SetDelimiters(",")
                Dim currentRow As String()

                iii = 0
                'Loop through all fields in the file. 
                'If any lines are corrupt, report an error and continue parsing. 
                While Not reader.EndOfData
                    Try
                        currentRow = reader.ReadFields()

                        row1 = 0

                        For Each currentField In currentRow
                            If currentField IsNot "" Then
                                row1 = row1 + 1
                            End If
                        Next
                        iii = iii + 1
                        ' firstcount(k) is the field count of the k-th line read, starting at
                        ' index 1, and at most 100 lines are sampled. Malformed lines are reported
                        ' and not stored.
                        firstcount(iii) = row1  'Use an array to improve speed
                        If iii = 100 Then Exit While


                    Catch ex As Microsoft.VisualBasic.FileIO.MalformedLineException
                        MsgBox("Line " & ex.Message & "is not valid and will be skipped.")
                    End Try
                End While
10:
                reader.Close()
            End Using

            row1 = 0
            jj = iii
            If firstcount(jj) > 1 Then
                For Key = jj - 1 To 1 Step -1
                    If firstcount(Key) = firstcount(Key + 1) Then row1 = row1 + 1 Else Exit For

                Next

            End If  ' Will go through the entire data file lines.
20:

            ' More than ten equal neighbours, that is a run of at least twelve lines, are needed
            ' to accept this delimiter; otherwise the next one is tried.
            If row1 > 10 Then
                DataLine.Text = Convert.ToString(jj - row1)
                DataLine.Refresh()
                If word = 1 Then
                    RadTab.Checked = True
                    RadTab.Refresh()
                End If
                If word = 2 Then
                    RadSpace.Checked = True
                    RadSpace.Refresh()
                End If
                If word = 3 Then
                    RadOther.Checked = True
                    RadOther.Refresh()
                    SpecBox.Text = ";"
                    SpecBox.Refresh()
                End If
                If word = 4 Then
                    RadComma.Checked = True
                End If

                Xvalue_col.Text = "Column 1"
                Xvalue_col.Refresh()
                Yvalue_col.Text = "Column 2"
                Yvalue_col.Refresh()

                ' A two-column file gets its only pair listed at once, so Done_Click can load it
                ' without user input.
                If firstcount(jj) = 2 Then
                    ListBox1.Items.Add("X Values: Column 1  ::::  Y Values: Column 2")
                    Done.Enabled = True
                End If
                GoTo 30
            End If
        Next
        ' All four delimiters failed: the data line is reset to 1 and the layout must be set by
        ' hand.
        DataLine.Text = 1
        MsgBox("The program was not able to automatically open the file. Use manual setup.", MsgBoxStyle.Critical)
        Exit Sub
30:
        System.Threading.Thread.Sleep(50)
        Scale_Format(Erros)
        If firstcount(jj) = 2 Then
            Done_Click(sender, e)
        Else
            Me.Show()
        End If
    End Sub
    ''' <summary>
    ''' Replaces the main form's log with a fixed header. Done_Click calls it only when the first
    ''' series of a plot is created, so later series append below it.
    ''' </summary>
    Sub RichTextBox_Header()
        Form1.RichTextBox1.Clear()
        Form1.RichTextBox1.Text = "------------------------------------------------------------------------" + vbCrLf
        Form1.RichTextBox1.Text = Form1.RichTextBox1.Text + "                      EASYGRAP II LOG" + vbCrLf
        Form1.RichTextBox1.Text = Form1.RichTextBox1.Text + "------------------------------------------------------------------------" + vbCrLf

    End Sub

    ''' <summary>
    ''' Opens a list of paths given by the caller, choosing the route from the first path's
    ''' extension as Button1_Click does. A project file is loaded and the dialog closed, and a CBC
    ''' file is auto-opened on its own. Any other set of paths goes into Filebox, is previewed and
    ''' scanned, and Auto_open_Click tries to guess the layout. An exception in that second stage
    ''' shows one message and hides the dialog.
    ''' </summary>
    Public Sub Open_Explorer_File(ByVal strFileName() As String, ByVal sender As System.Object, ByVal e As System.EventArgs)
        Dim Erros As Boolean
        Dim Key As String
        Dim Use_File() As String

        Dim iii, ic As Integer
        Dim error_i As Short
        error_i = 0

        Key = ""
        Try
            ic = UBound(strFileName)
            ' Several paths are joined with ";", the same form Button1_Click writes to Filebox
            ' and later code splits on ";".
            For iii = 0 To ic
                If iii = 0 Then
                    Key = strFileName(0)
                Else
                    ' Entries after the first are left out when they are blank after trimming.
                    If Trim(strFileName(iii)) <> "" And Trim(strFileName(iii)) <> " " Then
                        Key = Key + ";" + strFileName(iii)
                    End If
                End If
            Next


        Catch ex As Exception
            ' If joining the paths fails, only the first path is kept.
            error_i = 1
        End Try  ' It was only one file selected (place it quotes if it has space on the directory name
        If error_i = 1 Then
            Key = strFileName(0)
        End If

        Try
            Use_File = Split(strFileName(0), ".")

            If Use_File.Length > 1 Then
                If Use_File(Use_File.Length - 1) = "egf" Or Use_File(Use_File.Length - 1) = "EGF" Then
                    Load_Project(strFileName(0), True, e)
                    Focus_OFF()
                    Me.Text = "EasyGraph 2.0 - " + strFileName(0)
                    Scale_Format(Erros)
                    If Erros = True Then
                        error_i = 2
                        GoTo Error3
                    End If
                    Form1.Enabled = True
                    Me.Close()

                    Exit Sub

                ElseIf Use_File(Use_File.Length - 1) = "cbc" Or Use_File(Use_File.Length - 1) = "CBC" Then

                    IsCBC = True
                    Me.Show()
                    Me.TopMost = True
                    Me.Refresh()
                    DataLine.Enabled = True
                    Auto_open.Enabled = True
                    Check_Col_Num()
                    ' Only the part before the first ';' of the first path is used, so a CBC file
                    ' is always opened alone.
                    Use_File = Split(strFileName(0), ";")


                    Filebox.Text = Use_File(0)
                    Filebox.Refresh()
                    Auto_open_Click(sender, e)
                    Scale_Format(Erros)

                    Exit Sub

                ElseIf Use_File(Use_File.Length - 1) = "exe" Or Use_File(Use_File.Length - 1) = "EXE" Then
                    ' Open again the data console, change the original data to be plot!!!
                End If
            End If


            ' The form is shown and then hidden at once, so it exists for the preview and scan but
            ' stays invisible until Auto_open_Click shows it for manual pair selection.
            Me.Show()

            Me.Visible = False
            Me.TopMost = True


            System.Threading.Thread.Sleep(50)
            ' With a single path, the text before any ';' is used; with several paths, the joined
            ' Key is used.
            If strFileName.Length = 1 Then
                Use_File = Split(strFileName(0), ";")
                Filebox.Text = Use_File(0)
            Else
                Filebox.Text = Key
            End If

            Filebox.Refresh()

            Refresh_Click(sender, e)  'Update File Text


            DataLine.Enabled = True
            Auto_open.Enabled = True


            Check_Col_Num()   ' Checks number of numbers per line ... returns the col num.
            Auto_open_Click(sender, e)

            Scale_Format(Erros)

        Catch ex As Exception
            error_i = 2
        End Try
Error3:
        If error_i = 2 Then
            MsgBox("Error opening the file!", MsgBoxStyle.Critical)
            Me.Hide()
        End If

        If VidMicro = True Then VdMicro_Set()

    End Sub

    ''' <summary>
    ''' Turning labels on enables the label-line box and rescans only when it holds a positive whole
    ''' number; text CInt cannot convert jumps to label 10 and nothing happens. Turning labels off
    ''' disables the box and rescans with plain column names.
    ''' </summary>
    Private Sub CheckUseLabels_CheckedChanged(sender As Object, e As EventArgs) Handles CheckUseLabels.CheckedChanged
        If CheckUseLabels.Checked = True Then
            On Error GoTo 10
            Label_Series.Enabled = True

            If Label_Series.Text = "" Then Exit Sub
            If Label_Series.Text = " " Then Exit Sub
            If Label_Series.Text = "  " Then Exit Sub
            If Label_Series.Text = "   " Then Exit Sub
            If CInt(Label_Series.Text) <= 0 Then Exit Sub
            Check_Col_Num()

        Else
            Label_Series.Enabled = False
            Check_Col_Num()
        End If
10:
    End Sub

    ''' <summary>
    ''' Rescans when the label line becomes a positive number. Blank text of up to three spaces,
    ''' zero, negatives and non-numbers are ignored.
    ''' </summary>
    Private Sub Label_Series_TextChanged(sender As Object, e As EventArgs) Handles Label_Series.TextChanged
        On Error GoTo 10
        If Label_Series.Text = "" Then Exit Sub
        If Label_Series.Text = " " Then Exit Sub
        If Label_Series.Text = "  " Then Exit Sub
        If Label_Series.Text = "   " Then Exit Sub
        If CInt(Label_Series.Text) <= 0 Then Exit Sub
        Check_Col_Num()
10:
    End Sub

    Private Sub RadSpace_CheckedChanged(sender As Object, e As EventArgs) Handles RadSpace.CheckedChanged
        Check_Col_Num()

    End Sub

    ''' <summary>
    ''' Gives series CountSeries + 1 to CountSeries + k a color from chtColormem, taking stored
    ''' colors in turn from memcolorexpand and wrapping from 30 back to 1. For example, with
    ''' memcolorexpand at 29 and k = 3, colors 29, 30 and 1 are used. chtColor must already reach
    ''' index CountSeries + k, as Done_Click ensures before calling.
    ''' </summary>
    Private Sub Series_colors_expand(k As Integer)
        Dim iii As Integer

        For iii = 1 To k   ' This does not reset the chtcolor array if you remove the series
            'New colors, offset the series count to avoid replacement
            chtColor(CountSeries + iii) = chtColormem(memcolorexpand)
            memcolorexpand = memcolorexpand + 1
            If memcolorexpand > 30 Then memcolorexpand = 1
        Next
    End Sub
End Class
