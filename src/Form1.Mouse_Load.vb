' Handles the chart's mouse interaction and the form's startup and shutdown. MouseDown starts a
' drag by storing the hit series name and the start position in axis units in shared fields. Each
' MouseMove then shifts that series by the change since the previous event and recomputes the
' per-series and overall limits. MouseUp clears the drag flag and runs the limit, size and
' temp-file routines once. MouseMove also updates the x/y readouts and a vertical hover line with
' per-series values. Load restores stored settings, fills the color and font pickers, manages
' launch counting, file association and temp-file naming, and opens a file passed on the command
' line.
Imports System.Runtime.InteropServices
Imports System
Imports System.Math
Imports System.Windows.Forms.DataVisualization.Charting
Imports System.Data.OleDb
Imports System.Drawing.Printing
Imports System.Reflection

Partial Public Class Form1
    Inherits System.Windows.Forms.Form

    Public Sub New()
        InitializeComponent()
    End Sub

    Public Property ChartType As SeriesChartType

    Private Sub Chart1_MouseMove(sender As Object, e As MouseEventArgs) Handles Chart1.MouseMove
        Dim maxXL As Double
        Dim minXL As Double
        Dim maxYL As Double
        Dim minYL As Double
        ' Any runtime error, such as a missing "HooverLine" series or a point index out of range,
        ' jumps to label 10 and silently ends this handler.
        On Error GoTo 10
        Dim xPixelPos As String
        Dim yPixelPos As String
        Dim y2PixelPos As String
        ' The axis values are formatted to strings and parsed back with Val, so every comparison
        ' below works on the parsed numbers rather than the raw Double results.
        xPixelPos = Chart1.ChartAreas(0).AxisX.PixelPositionToValue(e.X).ToString("#.#######")
        yPixelPos = Chart1.ChartAreas(0).AxisY.PixelPositionToValue(e.Y).ToString("#.#######")
        y2PixelPos = Chart1.ChartAreas(0).AxisY2.PixelPositionToValue(e.Y).ToString("#.#######")
        '***********************************************
        PosX = e.X
        ' PosX/PosY keep the raw pixel position. The totals and max/min are shared fields
        ' refreshed from the current axis limits, and the drag code below may overwrite them with
        ' limits computed from the data.
        PosY = e.Y
        MinXTot = Chart1.ChartAreas(0).AxisX.Minimum
        MaxXTot = Chart1.ChartAreas(0).AxisX.Maximum
        max = Chart1.ChartAreas(0).AxisY.Maximum
        min = Chart1.ChartAreas(0).AxisY.Minimum
        '******************************** axis x, y left
        If Val(xPixelPos) < MaxXTot And Val(xPixelPos) > MinXTot Then
            If Val(yPixelPos) > min And Val(yPixelPos) < max Then
                x_value.Text = "x = " + val2str(Val(xPixelPos))
                y_value.Text = "y = " + val2str(Val(yPixelPos))
            End If
        End If
        '******************************** axis y2 right
        If Second = True Then
            ' max/min are reused here for the right axis, so the y2 readout is tested against
            ' AxisY2's range while the x test still uses the X totals.
            max = Chart1.ChartAreas(0).AxisY2.Maximum
            min = Chart1.ChartAreas(0).AxisY2.Minimum
            If Val(xPixelPos) < MaxXTot And Val(xPixelPos) > MinXTot Then
                If Val(y2PixelPos) > min And Val(y2PixelPos) < max Then
                    y2_value.Text = "y2 = " + val2str(Val(y2PixelPos))
                End If
            End If
        End If
        ' With hover on, a cursor beyond the X range exits the whole handler, which also skips the
        ' series-move block below for that event.
        If Hover = True Then
            If Val(xPixelPos) > MaxXTot Then
                Exit Sub
            End If
            If Val(xPixelPos) < MinXTot Then
                Exit Sub
            End If
            ' Two points at the same X, at the left axis maximum and minimum, make the hover
            ' series draw a vertical line across the plot. It is cleared first so only one line
            ' exists.
            Chart1.Series("HooverLine").Points.Clear()
            max = Chart1.ChartAreas(0).AxisY.Maximum
            min = Chart1.ChartAreas(0).AxisY.Minimum
            Chart1.Series("HooverLine").Points().AddXY(Val(xPixelPos), max)
            Chart1.Series("HooverLine").Points().AddXY(Val(xPixelPos), min)
            ' Each Tool_Sn label shows the Y of series n at the point index DataPosition returns
            ' for the cursor X. SeriesName is 1-based, and series beyond the tenth get no label.
            Tool_S1.Text = val2str(Chart1.Series(SeriesName(1)).Points(DataPosition(SeriesName(1), Val(xPixelPos))).YValues(0))
            If CountSeries >= 2 Then
                Tool_S2.Text = val2str(Chart1.Series(SeriesName(2)).Points(DataPosition(SeriesName(2), Val(xPixelPos))).YValues(0))
            End If
            If CountSeries >= 3 Then
                Tool_S3.Text = val2str(Chart1.Series(SeriesName(3)).Points(DataPosition(SeriesName(3), Val(xPixelPos))).YValues(0))
            End If
            If CountSeries >= 4 Then
                Tool_S4.Text = val2str(Chart1.Series(SeriesName(4)).Points(DataPosition(SeriesName(4), Val(xPixelPos))).YValues(0))
            End If
            If CountSeries >= 5 Then
                Tool_S5.Text = val2str(Chart1.Series(SeriesName(5)).Points(DataPosition(SeriesName(5), Val(xPixelPos))).YValues(0))
            End If
            If CountSeries >= 6 Then
                Tool_S6.Text = val2str(Chart1.Series(SeriesName(6)).Points(DataPosition(SeriesName(6), Val(xPixelPos))).YValues(0))
            End If
            If CountSeries >= 7 Then
                Tool_S7.Text = val2str(Chart1.Series(SeriesName(7)).Points(DataPosition(SeriesName(7), Val(xPixelPos))).YValues(0))
            End If
            If CountSeries >= 8 Then
                Tool_S8.Text = val2str(Chart1.Series(SeriesName(8)).Points(DataPosition(SeriesName(8), Val(xPixelPos))).YValues(0))
            End If
            If CountSeries >= 9 Then
                Tool_S9.Text = val2str(Chart1.Series(SeriesName(9)).Points(DataPosition(SeriesName(9), Val(xPixelPos))).YValues(0))
            End If
            If CountSeries >= 10 Then
                Tool_S10.Text = val2str(Chart1.Series(SeriesName(10)).Points(DataPosition(SeriesName(10), Val(xPixelPos))).YValues(0))
            End If

        End If


        '******************************** Move Series
        Dim idx As Integer
        ' Move_Series is set by Chart1_MouseDown and cleared by Chart1_MouseUp. idx is the series
        ' number used to index the NPoints, MaxX/MinX and MaxY/MinY arrays.
        If Move_Series = True Then
            idx = Serie_Nub(Move_Name)
            If Move_LR.Checked = True Then
                ' dx is measured from the previous event, not from the mouse-down, because x_move
                ' is reset below after each shift. For example, with x_move at 2.0 and the cursor
                ' at 2.3, every point gains 0.3. A later move to 2.5 adds 0.2, for 0.5 in total.
                dx = Val(xPixelPos) - x_move
                For ii = 0 To NPoints(idx) - 1
                    Chart1.Series(Move_Name).Points(ii).XValue = Chart1.Series(Move_Name).Points(ii).XValue + dx
                    If MoveUD.Checked = False Then
                        Chart1.Series(Move_Name).Points(ii).YValues(0) = Chart1.Series(Move_Name).Points(ii).YValues(0)
                    End If
                    ' The first point seeds both bounds. The Else chain is enough because a value
                    ' below the current minimum cannot also be above the current maximum.
                    If ii = 0 Then
                        maxXL = (Chart1.Series(Move_Name).Points(ii).XValue)
                        minXL = (Chart1.Series(Move_Name).Points(ii).XValue)
                    Else
                        If minXL > (Chart1.Series(Move_Name).Points(ii).XValue) Then
                            minXL = (Chart1.Series(Move_Name).Points(ii).XValue)
                        Else
                            If maxXL < (Chart1.Series(Move_Name).Points(ii).XValue) Then
                                maxXL = (Chart1.Series(Move_Name).Points(ii).XValue)
                            End If
                        End If
                    End If
                Next
                MaxX(idx) = maxXL
                MinX(idx) = minXL
                x_move = Val(xPixelPos)
                ' Switching the timer off and on restarts its interval, so TimerUndo only ticks
                ' once dragging has paused for a full interval.
                TimerUndo.Enabled = False
                TimerUndo.Enabled = True
            End If
            If MoveUD.Checked = True Then
                ' Vertical moves work the same way in left-axis units. y_move carries the last
                ' cursor Y so each event applies only the new increment.
                dy = Val(yPixelPos) - y_move
                For ii = 0 To NPoints(idx) - 1
                    If Move_LR.Checked = False Then
                        Chart1.Series(Move_Name).Points(ii).XValue = Chart1.Series(Move_Name).Points(ii).XValue
                    End If
                    Chart1.Series(Move_Name).Points(ii).YValues(0) = Chart1.Series(Move_Name).Points(ii).YValues(0) + dy

                    If ii = 0 Then
                        maxYL = (Chart1.Series(Move_Name).Points(ii).YValues(0))
                        minYL = (Chart1.Series(Move_Name).Points(ii).YValues(0))
                    Else
                        If minYL > (Chart1.Series(Move_Name).Points(ii).YValues(0)) Then
                            minYL = (Chart1.Series(Move_Name).Points(ii).YValues(0))
                        Else
                            If maxYL < (Chart1.Series(Move_Name).Points(ii).YValues(0)) Then
                                maxYL = (Chart1.Series(Move_Name).Points(ii).YValues(0))
                            End If
                        End If
                    End If
                Next
                MaxY(idx) = maxYL
                MinY(idx) = minYL
                y_move = Val(yPixelPos)
                TimerUndo.Enabled = False
                TimerUndo.Enabled = True
            End If
            '**************** Update Limits
            ntotal = 0
            ' Overall limits are rebuilt from every series' stored bounds, with series 1 seeding
            ' them, and ntotal sums the point counts. With CountSeries at 0 the loop does not run
            ' and max/min keep the axis values read earlier.
            For ii = 1 To CountSeries
                ntotal = ntotal + NPoints(ii)
                If ii = 1 Then
                    max = MaxY(ii)
                    min = MinY(ii)
                    MaxXTot = MaxX(ii)
                    MinXTot = MinX(ii)
                Else
                    If max < MaxY(ii) Then
                        max = MaxY(ii)
                    End If
                    If min > MinY(ii) Then
                        min = MinY(ii)
                    End If
                    If MaxXTot < MaxX(ii) Then
                        MaxXTot = MaxX(ii)
                    End If
                    If MinXTot > MinX(ii) Then
                        MinXTot = MinX(ii)
                    End If
                End If
            Next
        End If
10:
    End Sub

    ''' <summary>
    ''' A click records its position both in axis units (x_pos, y_pos) and in pixels before any hit
    ''' test, so those values update even when no point is hit.
    ''' </summary>
    Private Sub Chart1_Click(sender As Object, e As MouseEventArgs) Handles Chart1.MouseClick
        Dim xPixelPos As String
        Dim yPixelPos As String
        Dim PointIndex As Integer
        Dim SerieName As String = Nothing
        Dim ChartAreaName As String = Nothing
        xPixelPos = Chart1.ChartAreas(0).AxisX.PixelPositionToValue(e.X).ToString("#.######")
        yPixelPos = Chart1.ChartAreas(0).AxisY.PixelPositionToValue(e.Y).ToString("#.######")
        x_pos = Val(xPixelPos)
        y_pos = Val(yPixelPos)
        PosX = e.X
        PosY = e.Y
        Scale_Format()
        Try
            Dim hitTest = Me.Chart1.HitTest(e.X, e.Y)

            PointIndex = hitTest.PointIndex
            ' HitTest reports a negative PointIndex when the click is not on a data point. Nothing
            ' is selected in that case.
            If PointIndex < 0 Then
                Exit Sub
            End If
            SerieName = hitTest.Series.Name
            ChartAreaName = hitTest.ChartArea.Name
            ' Clicking a point of a user series makes it the current entry of Series_list. The
            ' helper series "HooverLine" and "Baseline" are excluded.
            If Not SerieName Is "HooverLine" And Not SerieName Is "Baseline" Then
                For ii = 0 To Series_list.Items.Count - 1
                    If Series_list.Items(ii).ToString Is SerieName Then
                        Series_list.Text = Series_list.Items(ii).ToString
                    End If
                Next
            End If
            ' Series_Size runs after the list selection has been updated, and only when
            ' highlighting is enabled. Any exception in this block is swallowed.
            If CheckHighlight.Checked Then
                Series_Size()
            End If

        Catch ex As Exception
        End Try

    End Sub

    Private Sub Chart1_MouseUp(sender As Object, e As MouseEventArgs) Handles Chart1.MouseUp
        On Error GoTo 10
        ' The flag is cleared first so later MouseMove events stop shifting points. The limit
        ' check, resize and temp-file recording then run once per completed drag, while
        ' Scale_Format runs on every button release.
        If Move_Series = True Then
            Move_Series = False
            Check_Limits()
            Series_Size()
            RecordNewTempFile()
        End If

        Scale_Format()
10:
    End Sub
    ''' <summary>
    ''' A drag begins only when the press lands on a data point of a non-helper series and at least
    ''' one move direction is checked. The press position in axis units becomes the baseline for the
    ''' first dx/dy in Chart1_MouseMove.
    ''' </summary>
    Private Sub Chart1_MouseDown(sender As Object, e As MouseEventArgs) Handles Chart1.MouseDown
        Dim xPixelPos As String
        Dim yPixelPos As String
        Dim PointIndex As Integer
        Dim SerieName As String = Nothing
        Dim ChartAreaName As String = Nothing
        xPixelPos = Chart1.ChartAreas(0).AxisX.PixelPositionToValue(e.X).ToString("#.######")
        yPixelPos = Chart1.ChartAreas(0).AxisY.PixelPositionToValue(e.Y).ToString("#.######")
        Try
            Dim hitTest = Me.Chart1.HitTest(e.X, e.Y)
            PointIndex = hitTest.PointIndex
            If PointIndex < 0 Then
                Exit Sub
            End If
            SerieName = hitTest.Series.Name
            ChartAreaName = hitTest.ChartArea.Name
            If SerieName = "HooverLine" Or SerieName = "Baseline" Then
                Exit Sub
            End If
            If Move_LR.Checked = True Or MoveUD.Checked = True Then
                Move_Name = SerieName
                Move_Series = True
                x_move = Val(xPixelPos)
                y_move = Val(yPixelPos)
            End If
        Catch ex As Exception
        End Try
    End Sub

    Private Sub Form1_Load(sender As Object, e As EventArgs) Handles Me.Load
        Dim terms As String
        ' "NO" is also the default when the setting has never been saved, so a first launch
        ' disables the form and shows Start.
        terms = GetSetting("MyApp", "terms", "terms", "NO")
        If terms = "NO" Then
            Me.Enabled = False
            Start.Show()
        End If


        ' The picker lists are filled with the names of Color's static Color properties, found
        ' through reflection. The owner-draw handlers below turn each name back into a color with
        ' Color.FromName.
        ComboGrid.DrawMode = DrawMode.OwnerDrawFixed
        ComboGrid.ItemHeight = 20

        'Bind the Background Color system property
        ComboBackgroud.DrawMode = DrawMode.OwnerDrawFixed
        ComboBackgroud.ItemHeight = 20
        Dim t As Type = GetType(Color)

        'Get color props
        Dim props() As System.Reflection.PropertyInfo = t.GetProperties()
        For Each pi As System.Reflection.PropertyInfo In props
            ' Color also exposes non-Color properties such as its byte channels, and this type
            ' test keeps them out of the lists.
            If pi.PropertyType Is GetType(Color) Then
                ComboGrid.Items.Add(pi.Name)
                ComboBackgroud.Items.Add(pi.Name)
            End If
        Next

        CountSeries = 0
        Series_Colors()
        Call CheckForUpdates(False)
        PrintSetup = False
        ' LineSize falls back to "0.5" when no value has been stored.
        LineSize.Text = GetSetting("MyApp", "Main", "LineSize", "0.5")

        Dim facename As String
        Dim split_name() As String
        Dim u_bound As Integer
        Dim Variables As Boolean
        mouse_down = False
        Apply_deriv = False
        ' Ten recent-file paths are read from settings, each defaulting to a single space when
        ' absent.
        File_Path(1) = GetSetting("MyApp", "MEMFILE", "FILE1", " ")
        File_Path(2) = GetSetting("MyApp", "MEMFILE", "FILE2", " ")
        File_Path(3) = GetSetting("MyApp", "MEMFILE", "FILE3", " ")
        File_Path(4) = GetSetting("MyApp", "MEMFILE", "FILE4", " ")
        File_Path(5) = GetSetting("MyApp", "MEMFILE", "FILE5", " ")
        File_Path(6) = GetSetting("MyApp", "MEMFILE", "FILE6", " ")
        File_Path(7) = GetSetting("MyApp", "MEMFILE", "FILE7", " ")
        File_Path(8) = GetSetting("MyApp", "MEMFILE", "FILE8", " ")
        File_Path(9) = GetSetting("MyApp", "MEMFILE", "FILE9", " ")
        File_Path(10) = GetSetting("MyApp", "MEMFILE", "FILE10", " ")

        ' Each menu entry shows only the text after the last backslash, while its tooltip keeps
        ' the full path. For example, "C:\data\run1.egf" shows "run1.egf", and the default " "
        ' shows a blank entry.
        split_name = Split(File_Path(1), "\")
        u_bound = UBound(split_name)
        File1.Text = split_name(u_bound)
        File1.ToolTipText = File_Path(1)

        split_name = Split(File_Path(2), "\")
        u_bound = UBound(split_name)
        File2.Text = split_name(u_bound)
        File2.ToolTipText = File_Path(2)

        split_name = Split(File_Path(3), "\")
        u_bound = UBound(split_name)
        File3.Text = split_name(u_bound)
        File3.ToolTipText = File_Path(3)

        split_name = Split(File_Path(4), "\")
        u_bound = UBound(split_name)
        File4.Text = split_name(u_bound)
        File4.ToolTipText = File_Path(4)

        split_name = Split(File_Path(5), "\")
        u_bound = UBound(split_name)
        File5.Text = split_name(u_bound)
        File5.ToolTipText = File_Path(5)

        split_name = Split(File_Path(6), "\")
        u_bound = UBound(split_name)
        File6.Text = split_name(u_bound)
        File6.ToolTipText = File_Path(6)

        split_name = Split(File_Path(7), "\")
        u_bound = UBound(split_name)
        File7.Text = split_name(u_bound)
        File7.ToolTipText = File_Path(7)

        split_name = Split(File_Path(8), "\")
        u_bound = UBound(split_name)
        File8.Text = split_name(u_bound)
        File8.ToolTipText = File_Path(8)

        split_name = Split(File_Path(9), "\")
        u_bound = UBound(split_name)
        File9.Text = split_name(u_bound)
        File9.ToolTipText = File_Path(9)

        split_name = Split(File_Path(10), "\")
        u_bound = UBound(split_name)
        File10.Text = split_name(u_bound)
        File10.ToolTipText = File_Path(10)

        Dim installedFonts As New System.Drawing.Text.InstalledFontCollection()
        For Each ff As FontFamily In installedFonts.Families()
            facename = ff.Name
            Me.ComboFont.Items.Add(facename)
        Next
        ' TimesRun counts launches from 1. The first launch asks about the file association,
        ' launches 1 to 3 re-register it if the answer was yes, and later launches only increase
        ' the counter.
        TimesRun = CInt(GetSetting("MyApp", "Main", "TimesRun", "1"))
        Variables = Convert.ToBoolean(GetSetting("MyApp", "Main", "Variables", "False"))
        If TimesRun < 4 Then
            If TimesRun = 1 Then
                Variables = (MsgBox("Do you want EasyGraph to be your default program for *.egf files?", MsgBoxStyle.YesNo) = MsgBoxResult.Yes)
            End If
            If Variables = True Then
                CheckAssociation()
            End If

            TimesRun += 1
            SaveSetting("MyApp", "Main", "TimesRun", Convert.ToString(TimesRun))
            SaveSetting("MyApp", "Main", "Variables", Convert.ToString(Variables))
        Else
            TimesRun += 1
            SaveSetting("MyApp", "Main", "TimesRun", Convert.ToString(TimesRun))
        End If

        Index_temp = 0
        ' NameCore is a temp-file prefix in the folder one level above CommonAppDataPath, named
        ' with the launch time down to the second. Index_temp is reset before TempFilesMenagement
        ' uses them.
        Dim currentDate As DateTime = DateTime.Now
        Dim Fn As String = "yyyyMMMdHHmmss"
        NameCore = Application.CommonAppDataPath + "\.." + "\" + currentDate.ToString(Fn)
        TempFilesMenagement()

        Dim rc As String
        Dim curr As String
        curr = My.Application.Info.Version.ToString
        rc = GetSetting("MyApp", "Main", "News", "1")
        ' The release notes open when the running version differs from the stored one as compared
        ' by String2int. The new version is saved first, so the notes appear once per version.
        If (String2int(curr) <> String2int(rc)) Then
            SaveSetting("MyApp", "Main", "News", curr)
            Release_Notes.Show()
        End If

        ' Element 0 of GetCommandLineArgs is the executable itself, so element 1 is the first
        ' argument, which is the quoted "%1" path written by CheckAssociation when a file is
        ' opened from the shell.
        Dim arguments As String() = System.Environment.GetCommandLineArgs
        If arguments.Length > 1 Then
            Finput = 0
            If arguments(1) <> "" Then
                Dim fileArray(1) As String
                fileArray(0) = arguments(1)
                Open_file.Open_Explorer_File(fileArray, sender, e)
            End If

        End If
        memcolorexpand = 1
    End Sub

    Private Sub Form1_Closing(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Closing
        ' Temp files are removed before Close_Program runs.
        TempFilesClean()
        Close_Program()
    End Sub

    ''' <summary>
    ''' Registers both lowercase and uppercase forms of the extension under HKEY_CLASSES_ROOT. Each
    ''' form gets a class key whose open command and DefaultIcon point to this executable and
    ''' EG_NEW.ico in the startup folder. Any registry exception is swallowed, so a failure can
    ''' leave the keys partly written with no message.
    ''' </summary>
    Public Sub CheckAssociation()
        Try
            Dim icon_path As String

            Dim filePath As String = Application.StartupPath + "\EG_NEW.ico"
            icon_path = filePath
            Dim key As Microsoft.Win32.RegistryKey

            'Create(add) association
            'Inscrivez la clé "egf" dans la base de registre
            key = My.Computer.Registry.ClassesRoot.CreateSubKey(".egf")
            ' The extension key's default value names the class key created next, which links the
            ' extension to its command and icon.
            key.SetValue("", "egf", Microsoft.Win32.RegistryValueKind.String)

            'Inscrivez l’association de l’extension à EasyGraph.exe
            key = My.Computer.Registry.ClassesRoot.CreateSubKey("egf\shell\open\command")
            ' Quoting the program path and %1 keeps a path that contains spaces as one argument.
            key.SetValue("", Chr(34) + Application.ExecutablePath + Chr(34) + " " + Chr(34) + "%1" + Chr(34) + " ", Microsoft.Win32.RegistryValueKind.String)

            'Inscrivez le chemin et le nom de l’icone associé à l’extension du nom de fichier
            key = My.Computer.Registry.ClassesRoot.CreateSubKey("egf\DefaultIcon")
            ' The icon path is stored as a plain string value.
            key.SetValue("", icon_path)

            'Create(add) association
            'Inscrivez la clé "egf" dans la base de registre
            key = My.Computer.Registry.ClassesRoot.CreateSubKey(".EGF")
            ' Uppercase extension and class keys repeat the same command and icon settings.
            key.SetValue("", "EGF", Microsoft.Win32.RegistryValueKind.String)

            'Inscrivez l’association de l’extension à EasyGraph.exe
            key = My.Computer.Registry.ClassesRoot.CreateSubKey("EGF\shell\open\command")
            key.SetValue("", Chr(34) + Application.ExecutablePath + Chr(34) + " " + Chr(34) + "%1" + Chr(34) + " ", Microsoft.Win32.RegistryValueKind.String)

            'Inscrivez le chemin et le nom de l’icone associé à l’extension du nom de fichier
            key = My.Computer.Registry.ClassesRoot.CreateSubKey("EGF\DefaultIcon")
            key.SetValue("", icon_path)

        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' Does the same as the Load code but lists SystemColors names, which Color.FromName also
    ''' resolves. It adds to the same two combos, so running it after Load appends more entries
    ''' rather than replacing them.
    ''' </summary>
    Private Sub BindSysColors()
        '------------------------------------------------------------------
        'This method binds all system colors to our combobox controls
        '------------------------------------------------------------------

        On Error GoTo 10
        'Set property of the combobox to owner dram fixed
        ComboGrid.DrawMode = DrawMode.OwnerDrawFixed
        ComboGrid.ItemHeight = 20

        'Bind the Background Color system property
        ComboBackgroud.DrawMode = DrawMode.OwnerDrawFixed
        ComboBackgroud.ItemHeight = 20

        'Load all system colors
        Dim t As Type = GetType(SystemColors)

        'Get color props
        Dim props() As System.Reflection.PropertyInfo = t.GetProperties()
        For Each pi As System.Reflection.PropertyInfo In props
            If pi.PropertyType Is GetType(Color) Then
                ComboGrid.Items.Add(pi.Name)
                ComboBackgroud.Items.Add(pi.Name)
            End If
        Next
10:
    End Sub

    Private Sub ComboGrid_DrawItem(ByVal sender As Object, ByVal e As DrawItemEventArgs) Handles ComboGrid.DrawItem
        '------------------------------------------------------------------------
        'Handles The Drawing of the combobox item to get color shape for grid color
        '------------------------------------------------------------------------
        On Error GoTo 10
        ' An index of -1 means there is no item to draw, for example in an empty list.
        If e.Index = -1 Then Exit Sub
        'Attach The color brush with the given system color
        Dim b As System.Drawing.Brush

        'Set the color in the brush
        b = New System.Drawing.SolidBrush(System.Drawing.Color.FromName(ComboGrid.Items(e.Index)))

        'Draw the rectangle with the color
        e.Graphics.DrawRectangle(Pens.Black, (e.Bounds.Left + 2), (e.Bounds.Top + 2), 30, (e.Bounds.Height - 5))
        ' The 30-pixel black frame is filled one pixel inside with the named color, and the name
        ' is drawn at x = 35 to the right of the swatch. Each item creates and disposes its own
        ' brush.
        e.Graphics.FillRectangle(b, (e.Bounds.Left + 3), (e.Bounds.Top + 3), 29, (e.Bounds.Height - 6))
        b.Dispose()

        'Draw the string
        e.Graphics.DrawString(ComboGrid.Items(e.Index), ComboGrid.Font, Brushes.Black, 35, e.Bounds.Top + 2)

10:
    End Sub

    Private Sub ComboBackgroud_DrawItem(ByVal sender As Object, ByVal e As DrawItemEventArgs) Handles ComboBackgroud.DrawItem
        '------------------------------------------------------------------------
        'Handles The Drawing of the combobox item to get color shape for background color
        '------------------------------------------------------------------------
        On Error GoTo 10
        ' Mirrors ComboGrid_DrawItem, reading names from the background list instead.
        If e.Index = -1 Then Exit Sub
        'Attach The color brush with the given system color
        Dim b As System.Drawing.Brush

        'Set the color in the brush
        b = New System.Drawing.SolidBrush(System.Drawing.Color.FromName(ComboBackgroud.Items(e.Index)))

        'Draw the rectangle with the color
        e.Graphics.DrawRectangle(Pens.Black, (e.Bounds.Left + 2), (e.Bounds.Top + 2), 30, (e.Bounds.Height - 5))
        e.Graphics.FillRectangle(b, (e.Bounds.Left + 3), (e.Bounds.Top + 3), 29, (e.Bounds.Height - 6))
        b.Dispose()

        'Draw the string
        e.Graphics.DrawString(ComboBackgroud.Items(e.Index), ComboBackgroud.Font, Brushes.Black, 35, e.Bounds.Top + 2)

10:
    End Sub


    Private Sub Chart1_GetToolTipText(sender As Object, e As ToolTipEventArgs) Handles Chart1.GetToolTipText
        On Error GoTo 10
        ' Tooltips appear only over data points. The text shows the cursor position converted to
        ' axis values with three decimals, not the stored values of the hit point.
        If e.HitTestResult.ChartElementType = ChartElementType.DataPoint Then
            Dim Xvalue As String
            Dim Yvalue As String
            Xvalue = Chart1.ChartAreas(0).AxisX.PixelPositionToValue(e.X).ToString("#.###")
            Yvalue = Chart1.ChartAreas(0).AxisY.PixelPositionToValue(e.Y).ToString("#.###")
            e.Text = Xvalue + ", " + Yvalue
        End If
10:
    End Sub


End Class
