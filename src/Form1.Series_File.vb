' Handles the chart menus and buttons. They remove series, move a series between the primary and
' secondary Y axis, show a dashed hover line and a reference line, set point markers, and
' normalize or shift series vertically. They also print or copy the chart image, check for a newer
' version, save and load projects with a ten-entry recent-file list, and export CSV. The handlers
' share form state: PosX/PosY from the last plot click, Series_list.Text as the current series,
' and per-series arrays (MinY, MaxY, NPoints, Secondary) indexed by Serie_Nub from 1 to
' CountSeries. Handlers that edit data change the points first and then call Scale_Format,
' RecordNewTempFile and Clean_Plot_Click in that order.
Imports System.Windows.Forms.DataVisualization.Charting
Imports System.Drawing.Imaging
Imports System.Net
Imports System.IO
Imports Microsoft.VisualBasic.FileIO
Partial Public Class Form1
    Inherits Form

    ''' <summary>
    ''' Removes one series after a Yes/No confirmation. The target is the series under the last
    ''' clicked plot position if the hit test finds one; otherwise it is whatever Series_list
    ''' already shows.
    ''' </summary>
    Private Sub DeleteSeriesToolStripMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs) Handles DeleteSeriesToolStripMenuItem.Click
        Dim Reply As Integer
        'messy code to update series_list.text cuz this menu was called from another click on the plot area
        Dim i As Integer = 0
        Dim Serie As String = Nothing
        Dim ChartArea As String = Nothing
        Try
            ' If the hit lands on empty plot area, results.Series is Nothing and reading .Name
            ' throws. The empty Catch then leaves Series_list.Text unchanged, so the current
            ' selection is used instead.
            Dim results As System.Windows.Forms.DataVisualization.Charting.HitTestResult = Chart1.HitTest(PosX, PosY)

            i = results.PointIndex
            Serie = results.Series.Name
            ChartArea = results.ChartArea.Name
            Series_list.Text = Serie
        Catch ex As Exception

        End Try 'end of the messy code
        Series_list.Refresh()
        ' With MsgBoxStyle.YesNo the result is vbYes or vbNo, so anything but vbNo continues to
        ' the removal.
        Reply = MsgBox("Remove series " & Series_list.Text & " ?", MsgBoxStyle.YesNo)
        If Reply = vbNo Then
            Exit Sub
        End If

        Dim Series_toRemove As Series
        ' Lookup by name, so Series_list.Text must match an existing series name exactly.
        Series_toRemove = Chart1.Series.Item(Series_list.Text)
        Clean_series(Series_toRemove)

    End Sub

    Private Sub SecondaryAxisToolStripMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs) Handles SecondaryAxisToolStripMenuItem.Click

        Dim Y2 As Series
        Y2 = Chart1.Series.Item(Series_list.Text)
        Dim i As Integer = 0
        Dim Serie As String = Nothing
        Dim ChartArea As String = Nothing
        Try
            Dim results As System.Windows.Forms.DataVisualization.Charting.HitTestResult = Chart1.HitTest(PosX, PosY)

            i = results.PointIndex
            Serie = results.Series.Name
            ChartArea = results.ChartArea.Name
            Series_list.Text = Serie
        Catch ex As Exception

        End Try

        Series_list.Refresh()


        ' Secondary holds one flag per series, indexed through Serie_Nub, while Second and
        ' y2_value describe the chart as a whole.
        If Secondary(Serie_Nub(Series_list.Text)) = False Then 'create secondary axis on series y2
            Chart1.Series.Item(Series_list.Text).YAxisType = AxisType.Secondary
            ' Only ChartAreas(0) is used here and throughout the file, so a single chart area is
            ' assumed.
            Chart1.ChartAreas(0).BackSecondaryColor = chtColor(Serie_Nub(Series_list.Text))
            Chart1.Series.Item(Series_list.Text).LegendText = Series_list.Text & " (SECOND)"
            Secondary(Serie_Nub(Series_list.Text)) = True

            Second = True ' for lables
            y2_value.Visible = True
            Chart1.ChartAreas(0).AxisY2.ScrollBar.Enabled = True
        Else 'delete secondary axis of series y2
            Chart1.Series.Item(Series_list.Text).YAxisType = AxisType.Primary
            Chart1.Series.Item(Series_list.Text).LegendText = Series_list.Text
            Secondary(Serie_Nub(Series_list.Text)) = False

            ' Second and y2_value are reset and then rebuilt by scanning every series. They stay
            ' on while any other series is still secondary. Example: with series 2 and 4
            ' secondary, turning 2 off keeps Second True because of 4.
            Second = False
            y2_value.Visible = False
            For i = 1 To CountSeries
                If Secondary(i) = True Then
                    Second = True
                    y2_value.Visible = True
                End If
            Next
        End If
        ' Refits both Y axes after a series has moved between them.
        Chart1.ChartAreas(0).RecalculateAxesScale()
    End Sub


    'hoover line function

    Private Sub HooverLine_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles HooverLine.CheckedChanged
        ' Shows one hover label per series, coloured with chtColor(n), through the chain of
        ' CountSeries thresholds. Only ten labels exist, so series 11 and beyond get none.
        ' Add_Hooverline then draws the line itself.
        If HooverLine.Checked = True Then
            Hover = True
            ToolIntercept.Visible = True
            Tool_S1.Visible = True
            Tool_S1.ForeColor = chtColor(1)
            If CountSeries >= 2 Then
                Tool_S2.Visible = True
                Tool_S2.ForeColor = chtColor(2)
            End If
            If CountSeries >= 3 Then
                Tool_S3.ForeColor = chtColor(3)
                Tool_S3.Visible = True
            End If
            If CountSeries >= 4 Then
                Tool_S4.ForeColor = chtColor(4)
                Tool_S4.Visible = True
            End If
            If CountSeries >= 5 Then
                Tool_S5.ForeColor = chtColor(5)
                Tool_S5.Visible = True
            End If
            If CountSeries >= 6 Then
                Tool_S6.ForeColor = chtColor(6)
                Tool_S6.Visible = True
            End If
            If CountSeries >= 7 Then
                Tool_S7.ForeColor = chtColor(7)
                Tool_S7.Visible = True
            End If
            If CountSeries >= 8 Then
                Tool_S8.ForeColor = chtColor(8)
                Tool_S8.Visible = True
            End If
            If CountSeries >= 9 Then
                Tool_S9.ForeColor = chtColor(9)
                Tool_S9.Visible = True
            End If
            If CountSeries >= 10 Then
                Tool_S10.ForeColor = chtColor(10)
                Tool_S10.Visible = True
            End If
            Add_Hooverline()
        Else
            Hover = False
            Dim series_todelete As Series
            ' Removal by the fixed name "HooverLine" relies on the checked branch having added
            ' that series earlier.
            series_todelete = Chart1.Series.Item("HooverLine")
            Chart1.Series.Remove(series_todelete)
            ToolIntercept.Visible = False
            Tool_S1.Visible = False
            If CountSeries >= 2 Then
                Tool_S2.Visible = False
            End If
            If CountSeries >= 3 Then
                Tool_S3.Visible = False
            End If
            If CountSeries >= 4 Then
                Tool_S4.Visible = False
            End If
            If CountSeries >= 5 Then
                Tool_S5.Visible = False
            End If
            If CountSeries >= 6 Then
                Tool_S6.Visible = False
            End If
            If CountSeries >= 7 Then
                Tool_S7.Visible = False
            End If
            If CountSeries >= 8 Then
                Tool_S8.Visible = False
            End If
            If CountSeries >= 9 Then
                Tool_S9.Visible = False
            End If
            If CountSeries >= 10 Then
                Tool_S10.Visible = False
            End If
        End If
    End Sub

    ''' <summary>
    ''' Builds a dashed two-point FastLine series named HooverLine, one X value spanning the visible
    ''' Y range. The checked and unchecked branches of HooverLine_CheckedChanged add and remove it
    ''' in pairs, which keeps one copy at most.
    ''' </summary>
    Public Sub Add_Hooverline()
        Chart1.Series.Add("HooverLine")

        Chart1.Series("HooverLine").Points.Clear()
        Chart1.Series("HooverLine").Color = Color.Black
        Chart1.Series("HooverLine").ChartType = SeriesChartType.FastLine
        ' Max_min_plot must run first so MinXTot, max and min hold the current axis limits used by
        ' the two points.
        Max_min_plot()
        Chart1.Series("HooverLine").Points.AddXY(MinXTot, max)
        Chart1.Series("HooverLine").Points.AddXY(MinXTot, min)
        Chart1.Series("HooverLine").BorderDashStyle = ChartDashStyle.Dash
    End Sub

    ''' <summary>
    ''' Draws a dashed horizontal reference line across the current X axis range at the height typed
    ''' in refhorizontal. The series is created once and then cleared and redrawn on each call.
    ''' </summary>
    Public Sub Add_Horixontalline()
        If Series_Exist("Horizontal Line") = False Then Chart1.Series.Add("Horizontal Line")
        If Series_Exist("Horizontal Line") = True Then
            Chart1.Series("Horizontal Line").Points.Clear()
            Chart1.Series("Horizontal Line").Color = Color.Black
            ' Line width scales with the LineSize control, e.g. a value of 2 gives width 8.
            Chart1.Series("Horizontal Line").BorderWidth = LineSize.Value * 4
            Chart1.Series("Horizontal Line").ChartType = SeriesChartType.FastLine
            ' Val reads the leading number and ignores the rest, so "12.5abc" gives 12.5 and
            ' non-numeric text gives 0.
            Chart1.Series("Horizontal Line").Points.AddXY(Chart1.ChartAreas(0).AxisX.Minimum, Val(refhorizontal.Text))
            Chart1.Series("Horizontal Line").Points.AddXY(Chart1.ChartAreas(0).AxisX.Maximum, Val(refhorizontal.Text))
            Chart1.Series("Horizontal Line").BorderDashStyle = ChartDashStyle.Dash
        End If
    End Sub

    ''' <summary>
    ''' Copies the current axis limits into the shared fields MinXTot, MaxXTot, max and min. If
    ''' reading a limit raises an error, the jump to 10 skips the remaining assignments, and those
    ''' fields keep their previous values.
    ''' </summary>
    Public Sub Max_min_plot() 'search min and max values of the plot according to the visible x axis
        On Error GoTo 10
        MinXTot = Chart1.ChartAreas(0).AxisX.Minimum
        MaxXTot = Chart1.ChartAreas(0).AxisX.Maximum
        max = Chart1.ChartAreas(0).AxisY.Maximum
        min = Chart1.ChartAreas(0).AxisY.Minimum
10:
    End Sub

    Private Sub LineDot_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles LineDot.CheckedChanged
        ' Checking switches every series to Spline and applies the chosen marker. Unchecking only
        ' disables Point_Type and leaves chart types and markers as they are.
        ' Check_MaxMin_Presence runs in both cases.
        If LineDot.Checked = True Then
            Point_Type.Enabled = True
            For i = 1 To CountSeries
                Chart1.Series(SeriesName(i)).ChartType = SeriesChartType.Spline
                Set_Points(SeriesName(i))
            Next
        Else
            Point_Type.Enabled = False
        End If
        Check_MaxMin_Presence()
    End Sub

    ''' <summary>
    ''' Maps the Point_Type text to a MarkerStyle; "Star" becomes Star6. Text matching none of the
    ''' six names leaves the series marker unchanged.
    ''' </summary>
    Public Sub Set_Points(serie As String)
        If Point_Type.Text = "Circle" Then
            Chart1.Series(serie).MarkerStyle = MarkerStyle.Circle
        End If
        If Point_Type.Text = "Triangle" Then
            Chart1.Series(serie).MarkerStyle = MarkerStyle.Triangle
        End If
        If Point_Type.Text = "Square" Then
            Chart1.Series(serie).MarkerStyle = MarkerStyle.Square
        End If
        If Point_Type.Text = "Diamond" Then
            Chart1.Series(serie).MarkerStyle = MarkerStyle.Diamond
        End If
        If Point_Type.Text = "Cross" Then
            Chart1.Series(serie).MarkerStyle = MarkerStyle.Cross
        End If
        If Point_Type.Text = "Star" Then
            Chart1.Series(serie).MarkerStyle = MarkerStyle.Star6
        End If
    End Sub

    Private Sub Point_Type_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles Point_Type.SelectedIndexChanged
        ' Reapplies the marker to every series on each selection change, whether or not LineDot is
        ' checked.
        For i = 1 To CountSeries
            Set_Points(SeriesName(i))
        Next
    End Sub

    'normalization from 0 to 1
    Public Sub Normalization(series As String)
        ' Rescales a series' Y values to 0..1 with (y - MinY) / (MaxY - MinY), using the cached
        ' MinY/MaxY for that series rather than rescanning the points. Example: MinY 2, MaxY 10, y
        ' 6 gives 0.5. Any run-time error jumps to 10 and exits without a message.
        On Error GoTo 10
        Dim SerieLines As Integer
        SerieLines = Serie_Nub(series)
        If Chart1.ChartAreas(0).AxisY.IsLogarithmic = True Then MsgBox("Impossible to comply while Y scale is logarithmic.", MsgBoxStyle.Critical) : Exit Sub
        If Chart1.ChartAreas(0).AxisX.IsLogarithmic = True Then MsgBox("Impossible to comply while X scale is logarithmic.", MsgBoxStyle.Critical) : Exit Sub
        ' Equal bounds would make the divisor zero, so that case is refused before any point is
        ' touched.
        If MaxY(SerieLines) = MinY(SerieLines) Then MsgBox("Impossible to comply while all Y values are equal.", MsgBoxStyle.Critical) : Exit Sub
        ' VB array bounds are upper indexes, so each array has Count + 1 slots and the last one is
        ' not filled.
        Dim x(Chart1.Series(series).Points.Count) As Double
        Dim y(Chart1.Series(series).Points.Count) As Double

        For k = 0 To Chart1.Series(series).Points.Count - 1 'increments for lists the size of the number of points
            x(k) = Chart1.Series(series).Points(k).XValue 'yvalues contains two values (ymax and ymin), so it can accommodate possible ribbons
            y(k) = Chart1.Series(series).Points(k).YValues(0) 'an error bar will be created by adding position 1 (-> ycyel(k).YValues(1))
            y(k) = (y(k) - MinY(SerieLines)) / (MaxY(SerieLines) - MinY(SerieLines))
        Next
        ' Points are cleared and re-added with AddXY. Only X and the first Y value survive, and
        ' the rebuild counts up to NPoints(SerieLines), so NPoints must match the series point
        ' count.
        Chart1.Series(series).Points.Clear()
        For k = 0 To NPoints(SerieLines) - 1
            Chart1.Series(series).Points.AddXY(x(k), y(k))
        Next
        ' The cached bounds are set to the new range so later UpDown or Normalization calls start
        ' from 0..1.
        MinY(SerieLines) = 0
        MaxY(SerieLines) = 1
10:
    End Sub

    Private Sub Normalizar_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Normalizar.Click, NormalizeToolStripMenuItem.Click
        ' Confirms, normalizes the selected series, then runs the standard refresh sequence.
        ' ScaleUni is never assigned, so Scale_Format receives False.
        On Error GoTo 10
        Dim ScaleUni As Boolean
        Series_list.Refresh()
        Dim reply As Integer
        reply = MsgBox("Normalize series " & Series_list.Text & " between 0 and 1?", MsgBoxStyle.YesNo)
        If reply = vbNo Then Exit Sub
        Normalization(Series_list.Text)

        Scale_Format(ScaleUni)
        RecordNewTempFile()
        Clean_Plot_Click(sender, e)
10:
    End Sub

    'lines up or down in relation to others     
    Private Sub Up_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Up.Click
        Max_min_plot()
        ' The step is 5% of the visible Y span, e.g. an axis from 0 to 200 moves the series up by
        ' 10.
        Dim k As Double = Math.Abs((max - min)) * 0.05

        UpDown(Series_list.Text, k)
        RecordNewTempFile()
        Clean_Plot_Click(sender, e)
    End Sub

    Private Sub Down_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Down.Click
        Max_min_plot()
        ' Same 5% step as Up_Click but negated, e.g. an axis from 0 to 200 moves the series down
        ' by 10.
        Dim k As Double = -(Math.Abs((max - min)) * 0.05)

        UpDown(Series_list.Text, k)
        RecordNewTempFile()
        Clean_Plot_Click(sender, e)
    End Sub

    Private Sub AutoStack_Click(ByVal sender As Object, ByVal e As EventArgs) Handles AutoStack.Click
        Dim ScaleUni As Boolean
        Dim i As Integer

        ' Normalizes every series and then shifts series i by (i - 1) / CountSeries. With four
        ' series the offsets are 0, 0.25, 0.5 and 0.75. With no series both loops are skipped, and
        ' 1 / 0 in Double gives Infinity without an error.
        For i = 1 To CountSeries
            Normalization(SeriesName(i))
        Next
        Dim k As Double = 1 / CountSeries
        For i = 1 To CountSeries
            UpDown(SeriesName(i), k * (i - 1))
        Next
        Scale_Format(ScaleUni)
        RecordNewTempFile()
        Clean_Plot_Click(sender, e)
    End Sub

    ''' <summary>
    ''' Adds Interval to every point's first Y value and shifts the cached MinY/MaxY by the same
    ''' amount. This keeps the range that Normalization divides by correct. Example: bounds 0..1
    ''' shifted by 0.25 become 0.25..1.25.
    ''' </summary>
    Public Sub UpDown(Series As String, Interval As Double) 'moves series up or down acording to tha interval variable
        Dim x(Chart1.Series(Series).Points.Count) As Double
        Dim y(Chart1.Series(Series).Points.Count) As Double
        Dim SeriesNumber As Integer
        SeriesNumber = Serie_Nub(Series)
        For k = 0 To Chart1.Series(Series).Points.Count - 1 'increments for lists the size of the number of points
            x(k) = Chart1.Series(Series).Points(k).XValue 'yvalues contains two values (ymax and ymin), so it can accommodate possible ribbons
            y(k) = Chart1.Series(Series).Points(k).YValues(0) + Interval 'increment of y values while x give them initial value
            'an error bar will be created by adding position 1 (-> ycyel(k).YValues(1))
        Next
        ' Same clear-and-rebuild as in Normalization. Only X and the first Y value are kept, and
        ' the rebuild counts up to NPoints(SeriesNumber).
        Chart1.Series(Series).Points.Clear()
        For k = 0 To NPoints(SeriesNumber) - 1
            Chart1.Series(Series).Points.AddXY(x(k), y(k)) 'with the new series modification are returned to sender
        Next
        MinY(SeriesNumber) = MinY(SeriesNumber) + Interval
        MaxY(SeriesNumber) = MaxY(SeriesNumber) + Interval
    End Sub

    Private Sub Norm_All_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Norm_All.Click
        Dim ScaleUni As Boolean
        ' Normalizes every series, then applies the refresh sequence plus an explicit axis rescale
        ' so the new 0..1 ranges show.
        For i = 1 To CountSeries
            Normalization(SeriesName(i))
        Next
        Scale_Format(ScaleUni)
        Chart1.ChartAreas(0).RecalculateAxesScale()
        RecordNewTempFile()
        Clean_Plot_Click(sender, e)
    End Sub

    Private Sub AboutToolStripMenuItem1_Click(ByVal sender As Object, ByVal e As EventArgs) Handles AboutToolStripMenuItem1.Click
        ' Disabling Form1 while AboutForm is open makes the About window act modally without
        ' ShowDialog.
        AboutForm.Show()
        Me.Enabled = False

    End Sub

    Private Sub CheckUpdateToolStripMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs) Handles CheckUpdateToolStripMenuItem.Click
        ' Passing True shows a message on connection errors. Estado is also False when a newer
        ' version was found, so "up to date" appears only after a successful compare that found no
        ' newer version.
        CheckForUpdates(True)
        ' Estado is set True only after a successful download and compare, and False after a
        ' connection error.
        If Estado Then
            MsgBox("The program is up to date.", MsgBoxStyle.Information)
        End If
    End Sub

    ''' <summary>
    ''' Fills the About form's version and build-date labels, then downloads a small text file from
    ''' the update server. Its first line is read as the server version and its second line is
    ''' stored in DownloadFile. If the server version is higher, Form1 is disabled and UpdateForm is
    ''' shown.
    ''' </summary>
    Sub CheckForUpdates(ByVal show_error As Boolean)
        ' The version file is stored one folder above CommonAppDataPath.
        Dim filename As String = Application.CommonAppDataPath & "\..\egverinf.txt"
        Dim ActualVersion As String = My.Application.Info.Version.ToString
        Dim builddate As String = FileDateTime(Application.ExecutablePath)
        Download_stat = False

        AboutForm.Version.Text = "Version " & ActualVersion
        AboutForm.Built.Text = "Built on " & builddate

        ' This delete runs before On Error GoTo 10, so an error while deleting is not handled by
        ' the label below.
        If My.Computer.FileSystem.FileExists(filename) Then
            My.Computer.FileSystem.DeleteFile(filename)
        End If
        On Error GoTo 10
        Dim link, ServerVerNum As String
        link = "https://updates.example/Downloads/egverinf.txt"
        Dim uri As New Uri(link)
        Dim client As New WebClient()
        client.DownloadFile(uri, filename)


        Using MyReader As New FileIO.TextFieldParser(filename)
            ServerVerNum = MyReader.ReadLine()
            DownloadFile = MyReader.ReadLine()
            MyReader.Close()
        End Using

        ' Both version strings go through String2int before the numeric comparison.
        If String2int(ActualVersion) < String2int(ServerVerNum) Then
            Me.Enabled = False
            UpdateForm.Show()
            Estado = False
        Else
            Estado = True
        End If
        ' Exit Sub keeps the success path from falling through into the error label.
        Exit Sub
10:
        Estado = False
        If show_error = True Then
            MsgBox("Error connecting server to check for updates!", MsgBoxStyle.Critical)
        End If
    End Sub

    Private Sub PrintToolStripMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs) Handles PrintToolStripMenuItem.Click
        ' Scrollbar states are saved and turned off so they do not appear on the printed page,
        ' then restored after printing.
        Dim XSB As Boolean
        Dim YSB As Boolean
        Dim Y2SB As Boolean
        XSB = Chart1.ChartAreas(0).AxisX.ScrollBar.Enabled
        YSB = Chart1.ChartAreas(0).AxisY.ScrollBar.Enabled
        Y2SB = Chart1.ChartAreas(0).AxisY2.ScrollBar.Enabled
        Chart1.ChartAreas(0).AxisX.ScrollBar.Enabled = False
        Chart1.ChartAreas(0).AxisY.ScrollBar.Enabled = False
        Chart1.ChartAreas(0).AxisY2.ScrollBar.Enabled = False
        ' Landscape is forced only until the user has opened page setup once; after that, their
        ' page settings are kept.
        If PrintSetup = False Then
            Chart1.Printing.PrintDocument.DefaultPageSettings.Landscape = True
        End If
        ' Print(True) shows the print dialog before printing.
        Chart1.Printing.Print(True)
        Chart1.ChartAreas(0).AxisX.ScrollBar.Enabled = XSB
        Chart1.ChartAreas(0).AxisY.ScrollBar.Enabled = YSB
        Chart1.ChartAreas(0).AxisY2.ScrollBar.Enabled = Y2SB
    End Sub
    Private Sub MenuPrintSetup_Click(ByVal sender As Object, ByVal e As EventArgs) Handles MenuPrintSetup.Click
        ' Landscape is preset so the page setup dialog opens with it selected.
        Chart1.Printing.PrintDocument.DefaultPageSettings.Landscape = True
        Chart1.Printing.PageSetup()
        PrintSetup = True
    End Sub


    Private Sub CopyToolStripMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs) Handles CopyToolStripMenuItem.Click
        ' Hides the scrollbars, renders the chart as PNG into memory, places the resulting Bitmap
        ' on the clipboard, then restores the scrollbar states.
        Dim XSB As Boolean
        Dim YSB As Boolean
        Dim Y2SB As Boolean
        XSB = Chart1.ChartAreas(0).AxisX.ScrollBar.Enabled
        YSB = Chart1.ChartAreas(0).AxisY.ScrollBar.Enabled
        Y2SB = Chart1.ChartAreas(0).AxisY2.ScrollBar.Enabled
        Chart1.ChartAreas(0).AxisX.ScrollBar.Enabled = False
        Chart1.ChartAreas(0).AxisY.ScrollBar.Enabled = False
        Chart1.ChartAreas(0).AxisY2.ScrollBar.Enabled = False
        Dim stream As New MemoryStream()
        Chart1.SaveImage(stream, ImageFormat.Png)
        Dim bitmap1 As New Bitmap(stream)
        ' Place the bitmap on the Clipboard.
        Clipboard.SetDataObject(bitmap1)
        Chart1.ChartAreas(0).AxisX.ScrollBar.Enabled = XSB
        Chart1.ChartAreas(0).AxisY.ScrollBar.Enabled = YSB
        Chart1.ChartAreas(0).AxisY2.ScrollBar.Enabled = Y2SB
    End Sub
    Private Sub SaveToolStripMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs) Handles SaveToolStripMenuItem.Click
        With SaveFileDialog1
            ' Clearing FileName first means a cancelled dialog leaves it empty, which is how
            ' cancel is detected here.
            .FileName = ""
            .Title = "Save Project"
            .Filter = "EGF|*.egf"
            .ShowDialog()
            If .FileName = "" Then Exit Sub
            strFileName = .FileName

        End With

        Save_Project(strFileName)
        Me.Text = "EasyGraph 2.0 - " & strFileName
        ' After the first save, Save_Cont can save again to strFileName without a dialog.
        Save_Cont.Enabled = True
    End Sub

    Private Sub Save_Cont_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Save_Cont.Click
        Save_Project(strFileName)
    End Sub
    Private Sub ToolStripMenuItem1_Click(ByVal sender As Object, ByVal e As EventArgs) Handles ToolStripMenuItem1.Click
        Dim strResults As Integer
        With OpenFileDialog1
            .FileName = ""
            .Title = "Load Project"
            .Filter = "EGF|*.egf"
            strResults = .ShowDialog()
            ' DialogResult.Cancel has the value 2, the same as vbCancel.
            If strResults = vbCancel Then Exit Sub
            strFileName = .FileName
        End With

        Load_Project(strFileName, True, e) 'load project

        Me.Text = "EasyGraph 2.0 - " & strFileName 'change title's form
        Dim Filenames As String()
        Dim UBoundNum As Integer
        Dim Exists As Boolean

        ' The chosen name is split on ";" and each part is handled as a path; a single path gives
        ' one part.
        Filenames = Split(strFileName, ";")
        For t = 0 To UBound(Filenames)
            Exists = False
            ' A path already in the recent list is left where it is. A new one goes into slot 1,
            ' and the older entries move down one slot. Example: list A..J, opening K gives K,
            ' A..I, and J is dropped.
            For k = 1 To 10
                If Filenames(t) = File_Path(k) Then Exists = True
            Next

            If Exists = False Then
                For k = 10 To 2 Step -1
                    File_Path(k) = File_Path(k - 1)
                Next
                File_Path(1) = Filenames(t)
            End If
        Next

        'update resent file's list
        Dim adjustedStrings As String()

        ' Menu text shows only the part after the last backslash, while the tooltip keeps the full
        ' path. An empty slot gives empty text.
        adjustedStrings = Split(File_Path(1), "\")
        UBoundNum = UBound(adjustedStrings)
        File1.Text = adjustedStrings(UBoundNum)
        File1.ToolTipText = File_Path(1)

        adjustedStrings = Split(File_Path(2), "\")
        UBoundNum = UBound(adjustedStrings)
        File2.Text = adjustedStrings(UBoundNum)
        File2.ToolTipText = File_Path(2)

        adjustedStrings = Split(File_Path(3), "\")
        UBoundNum = UBound(adjustedStrings)
        File3.Text = adjustedStrings(UBoundNum)
        File3.ToolTipText = File_Path(3)

        adjustedStrings = Split(File_Path(4), "\")
        UBoundNum = UBound(adjustedStrings)
        File4.Text = adjustedStrings(UBoundNum)
        File4.ToolTipText = File_Path(4)

        adjustedStrings = Split(File_Path(5), "\")
        UBoundNum = UBound(adjustedStrings)
        File5.Text = adjustedStrings(UBoundNum)
        File5.ToolTipText = File_Path(5)

        adjustedStrings = Split(File_Path(6), "\")
        UBoundNum = UBound(adjustedStrings)
        File6.Text = adjustedStrings(UBoundNum)
        File6.ToolTipText = File_Path(6)

        adjustedStrings = Split(File_Path(7), "\")
        UBoundNum = UBound(adjustedStrings)
        File7.Text = adjustedStrings(UBoundNum)
        File7.ToolTipText = File_Path(7)

        adjustedStrings = Split(File_Path(8), "\")
        UBoundNum = UBound(adjustedStrings)
        File8.Text = adjustedStrings(UBoundNum)
        File8.ToolTipText = File_Path(8)

        adjustedStrings = Split(File_Path(9), "\")
        UBoundNum = UBound(adjustedStrings)
        File9.Text = adjustedStrings(UBoundNum)
        File9.ToolTipText = File_Path(9)

        adjustedStrings = Split(File_Path(10), "\")
        UBoundNum = UBound(adjustedStrings)
        File10.Text = adjustedStrings(UBoundNum)
        File10.ToolTipText = File_Path(10)

        ' Persists all ten recent paths with SaveSetting under application "MyApp", section
        ' MEMFILE, keys FILE1 to FILE10.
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

    Private Sub ExportDataToolStripMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs) Handles ExportDataToolStripMenuItem.Click
        Dim strResults As Integer
        ' This local strFileName shadows the form field, so exporting does not change the project
        ' path used by Save_Cont. FileName is not cleared, so the dialog opens with the last name
        ' used in SaveFileDialog1.
        Dim strFileName As String

        With SaveFileDialog1
            .Title = "Export Project to File"
            .Filter = "CSV|*.csv"
            strResults = .ShowDialog()
            strFileName = .FileName

        End With
        If strResults = vbCancel Then Exit Sub
        Export_Data(strFileName)
    End Sub

End Class
