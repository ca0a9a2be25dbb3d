' Handles the main form's interactive data editing: file drops, recoloring a clicked series,
' trimming data before or after an X value, weighted moving-average smoothing, undo/redo,
' reopening recent files and showing baseline-correction inputs. The data lives both in Chart1's
' series and in shared per-series arrays (SeriesName, NPoints, MaxX/MinX/MaxY/MinY, chtColor)
' indexed from 1 to CountSeries, plus global totals. Editing handlers rewrite chart points,
' recompute those arrays and totals, call Check_Limits, then RecordNewTempFile so the new state
' becomes an undo step. Smoothing writes its result into a dashed series named "Preview", which
' Apply_smooth copies onto the selected series and Cancel removes. Undo and Redo move Index_temp
' through snapshot files named NameCore & index & "_tmp.egf" and reload them with
' Save_Load_Project.Load_Project.
Imports System.Windows.Forms.DataVisualization.Charting

Partial Public Class Form1
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Dropping onto the form resets Finput and calls Form_Off before handing the whole path array
    ''' to Open_file; only the first path is tested for being empty.
    ''' </summary>
    Private Sub Form1_DragDrop(sender As Object, e As DragEventArgs) Handles Me.DragDrop
        If e.Data.GetDataPresent(DataFormats.FileDrop) Then

            Dim filepaths As String() = CType(e.Data.GetData(DataFormats.FileDrop), String())

            Finput = 0
            If filepaths(0) <> "" Then
                Form_Off()
                Open_file.Open_Explorer_File(filepaths, sender, e)
            End If
        End If

    End Sub
    Private Sub PictureBox1_DragEnter(sender As Object, e As DragEventArgs) Handles PictureBox1.DragEnter

        'This event occursas the cursor enters the PictuerBox during a DragandDrop operation to determine whether the control can accept the dragged object or data.
        ' The event raises as the cursor moves over the user interface element
        ' Set the drop effect to reflect what happens when you release the mouse button to drop the object being dragged.
        ' Check if the dragged object contains file data type
        If e.Data.GetDataPresent(DataFormats.FileDrop) Then
            ' A Copy effect is what lets PictureBox1_DragDrop fire for file drops; any other data
            ' gets None and the drop is refused.
            e.Effect = DragDropEffects.Copy
        Else
            e.Effect = DragDropEffects.None
        End If

    End Sub
    ''' <summary>
    ''' Same flow as the form-level drop, but Form_Off is not called before Open_file takes over.
    ''' </summary>
    Private Sub PictureBox1_DragDrop(sender As Object, e As DragEventArgs) Handles PictureBox1.DragDrop
        If e.Data.GetDataPresent(DataFormats.FileDrop) Then
            Dim filepaths As String() = CType(e.Data.GetData(DataFormats.FileDrop), String())
            Finput = 0

            If filepaths(0) <> "" Then
                Open_file.Open_Explorer_File(filepaths, sender, e)
            End If
        End If


    End Sub
    ''' <summary>
    ''' Recolors the series under the last stored mouse position (PosX, PosY), falling back to
    ''' whatever series Series_list already shows. The chosen color is kept in chtColor so it
    ''' outlives this chart update, and Series_list is rebuilt from every series 1 to CountSeries.
    ''' </summary>
    Private Sub ChangeColorToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ChangeColorToolStripMenuItem.Click
        Dim nameserie As String
        Dim i As Integer = 0
        Dim seriesPoint As String = Nothing
        Dim area As String = Nothing
        Dim point As System.Windows.Forms.DataVisualization.Charting.HitTestResult
        Try
            ' On a blank part of the chart the hit result has no series, so reading
            ' point.Series.Name throws and the empty Catch leaves Series_list.Text as it was.
            point = Chart1.HitTest(PosX, PosY)
            i = point.PointIndex
            seriesPoint = point.Series.Name
            area = point.ChartArea.Name
            Series_list.Text = seriesPoint
        Catch ex As Exception
        End Try
        Series_list.Refresh()
        nameserie = Series_list.Text
        ' Serie_Nub turns the series name into the 1-based index shared by chtColor and
        ' SeriesName.
        Dim n_serie As Integer = Serie_Nub(nameserie)
        ' Cancelling the dialog leaves the color and the list untouched.
        If ColorDialog1.ShowDialog() <> DialogResult.OK Then Exit Sub
        chtColor(n_serie) = ColorDialog1.Color
        Chart1.Series(SeriesName(n_serie)).Color = chtColor(n_serie)
        Series_list.Items.Clear()
        Dim res As Integer
        For res = 1 To CountSeries
            Drawitems_series(res)
        Next
    End Sub
    ''' <summary>
    ''' Updates the level label and, if Preview is checked, redraws the preview for the selected
    ''' series at the new level.
    ''' </summary>
    Private Sub Bar_Level_Scroll(sender As Object, e As EventArgs)
        Label9.Text = "Smooth Level " & Bar_Level.Value
        If Preview.Checked Then
            SmothMovingAverage(Series_list.Text)
        End If

    End Sub

    ''' <summary>
    ''' Tool selector: each value shows its controls and picks a Tools_Settings tab (0 integration,
    ''' 1 fitting, 2 smooth, 3 baseline, 4 onset, 5 peaks); "None" hides the smoothing controls and
    ''' clears the overlays.
    ''' </summary>
    Private Sub ComboBox1_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboBox1.SelectedIndexChanged
        'Menu Data
        If ComboBox1.Text = "None" Then
            Moving_avg.Visible = False
            bspline.Visible = False
            Label9.Visible = False
            Bar_Level.Visible = False
            Apply_smooth.Visible = False
            Tools_Settings.Visible = False
            ' Removes any smoothing preview and unchecks Preview before the Baseline and Fit
            ' overlays are dropped.
            Cancel_Click(sender, e)
            ' Overlays are removed only when present, because Series_Exist guards the lookup by
            ' name.
            If Series_Exist("Baseline") Then
                Dim series As Series = Chart1.Series("Baseline")
                Chart1.Series.Remove(series)
            End If
            If Series_Exist("Fit") Then
                Dim series As Series = Chart1.Series("Fit")
                Chart1.Series.Remove(series)
            End If

        End If
        If ComboBox1.Text = "Smooth" Then
            Label9.Visible = True
            Bar_Level.Visible = True
            Apply_smooth.Visible = True
            ' With Preview already checked, choosing Smooth draws the dashed preview right away at
            ' the current Bar_Level value.
            If Preview.Checked Then
                SmothMovingAverage(Series_list.Text)
            End If
            Tools_Settings.Visible = True
            Tools_Settings.SelectedIndex = 2
        End If
        If ComboBox1.Text = "Integration" Then
            Tools_Settings.SelectedIndex = 0
            Tools_Settings.Visible = True
            ' Preview and Compute start disabled, and the baseline handler then shows the input
            ' fields for the method already chosen in Baseline_Select.
            B_Preview.Enabled = False
            B_Compute.Enabled = False
            Baseline_Select_SelectedIndexChanged(sender, e)
        End If
        If ComboBox1.Text = "Data Fitting" Then
            Tools_Settings.SelectedIndex = 1
            Tools_Settings.Visible = True
        End If
        'First baseline  selection
        If ComboBox1.Text = "Baseline Correction" Then
            Tools_Settings.SelectedIndex = 3
            Tools_Settings.Visible = True
        End If
        If ComboBox1.Text = "Onset" Then
            Tools_Settings.SelectedIndex = 4
            Tools_Settings.Visible = True
        End If
        If ComboBox1.Text = "Peaks" Then
            Tools_Settings.SelectedIndex = 5
            Tools_Settings.Visible = True
            Show_Labels.Checked = True
        End If
    End Sub


    ''' <summary>
    ''' One-shot timer: it disables itself first, so each enabling yields exactly one snapshot.
    ''' </summary>
    Private Sub TimerUndo_Tick(sender As Object, e As EventArgs) Handles TimerUndo.Tick
        TimerUndo.Enabled = False
        RecordNewTempFile()
    End Sub


    Private Sub Undo_Click(sender As Object, e As EventArgs) Handles Undo.Click
        ' Button Undo goes back one step and reads the corresponding temporary file
        redo.Enabled = True

        ' Index decremented before the name is built, e.g. from step 3 this loads NameCore &
        ' "2_tmp.egf".
        Index_temp = Index_temp - 1

        Dim filename As String = NameCore & Index_temp.ToString & "_tmp.egf"

        Save_Load_Project.Load_Project(filename, False, e)
        ' Undo is disabled at step 1, so this button cannot move Index_temp below 1.
        If Index_temp = 1 Then
            'Undo disable if the actual status is the firest step
            Undo.Enabled = False
        End If
        ' Zoom is reset so the restored data is not shown through the previous zoom window, then
        ' Scale_Format recomputes the axes.
        Chart1.ChartAreas(0).AxisX.ScaleView.ZoomReset()
        Chart1.ChartAreas(0).AxisY.ScaleView.ZoomReset()
        Dim Erros As Boolean
        Scale_Format(Erros)
    End Sub
    Private Sub Redo_Click(sender As Object, e As EventArgs) Handles redo.Click

        ' Button Redo goes forward one step, up to the last one
        Index_temp = Index_temp + 1
        ' Redo mirrors Undo: from step 1 it loads NameCore & "2_tmp.egf", which also re-enables
        ' Undo; no zoom reset is done here.
        Dim filename As String = NameCore & Index_temp.ToString & "_tmp.egf"
        Save_Load_Project.Load_Project(filename, False, e)
        If Index_temp = 2 Then
            ' Enable Undo once past the first step
            Undo.Enabled = True
        End If
        ' Index_max is the last recorded step, so Redo stops once that snapshot is loaded.
        If Index_temp = Index_max Then
            'Disable Redo if reaches the last step
            redo.Enabled = False
        End If
    End Sub
    Private Sub ReleaseNotesToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ReleaseNotesToolStripMenuItem.Click
        Release_Notes.Show()
    End Sub
    ''' <summary>
    ''' Drops from every series all points before the cut position, then rebuilds per-series and
    ''' overall limits and records an undo step; any runtime error jumps to label 10.
    ''' </summary>
    Private Sub CutAllBeforePositionToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles CutAllBeforePositionToolStripMenuItem.Click
        On Error GoTo 10   'Error Handling
        Series_list.Refresh()

        Dim pos_cut As Integer
        Dim nameserie As String
        Dim x_pos As Double
        Dim res As Integer
        Dim m_seriestotal As Integer
        Dim x() As Double
        Dim y() As Double
        Dim i As Integer
        Dim n_serie As Integer
        Dim LimX As String()
        Dim max_x As Double
        Dim min_x As Double
        Dim max_y As Double
        Dim min_y As Double

        ' The default X comes from the text after "=" in x_value; if there is no "=", LimX(1)
        ' raises an error handled by label 10.
        LimX = Split(x_value.Text, "=")
        ' Val reads the leading number of the reply; a cancelled box returns an empty string,
        ' which Val turns into 0.
        x_pos = Val(InputBox("Remove all values below", "Delete Data", LimX(1)))

        For res = 1 To CountSeries
            m_seriestotal = 0
            nameserie = SeriesName(res)
            ' The cut starts one index past the position DataPosition returns for x_pos in this
            ' series.
            pos_cut = DataPosition(nameserie, x_pos) + 1

            ' A negative position ends the whole handler, so series already trimmed stay trimmed
            ' while totals, Check_Limits and the snapshot are skipped.
            If pos_cut < 0 Then
                Exit Sub
            Else
                n_serie = Serie_Nub(nameserie)
                ' Kept points are stored from index 1, so NPoints + 1 slots suffice; e.g. NPoints
                ' 100 and pos_cut 40 copy points 40..99 into x(1..60).
                ReDim x(NPoints(n_serie))
                ReDim y(NPoints(n_serie))
                For i = pos_cut To NPoints(n_serie) - 1
                    m_seriestotal = m_seriestotal + 1
                    x(m_seriestotal) = Chart1.Series(nameserie).Points(i).XValue
                    y(m_seriestotal) = Chart1.Series(nameserie).Points(i).YValues(0)
                    ' Limits are seeded from the first kept point, then widened by each later one.
                    If i = pos_cut Then
                        max_x = x(m_seriestotal)
                        min_x = x(m_seriestotal)
                        max_y = y(m_seriestotal)
                        min_y = y(m_seriestotal)
                    Else
                        If max_x < x(m_seriestotal) Then
                            max_x = x(m_seriestotal)
                        End If
                        If min_x > x(m_seriestotal) Then
                            min_x = x(m_seriestotal)
                        End If
                        If max_y < y(m_seriestotal) Then
                            max_y = y(m_seriestotal)
                        End If
                        If min_y > y(m_seriestotal) Then
                            min_y = y(m_seriestotal)
                        End If

                    End If
                Next i
                ' The series is rebuilt from the 1-based buffers, and NPoints gets the kept count.
                Chart1.Series(nameserie).Points.Clear()
                For i = 1 To m_seriestotal
                    Chart1.Series(nameserie).Points.AddXY(x(i), y(i))
                Next i
                MaxY(n_serie) = max_y
                MinY(n_serie) = min_y
                MaxX(n_serie) = max_x
                MinX(n_serie) = min_x
                NPoints(n_serie) = m_seriestotal
            End If
        Next
        ' Recomputes the global totals over all series: ntotal is the point sum, max/min the Y
        ' range, MaxXTot/MinXTot the X range, all seeded from series 1.
        ntotal = 0
        For res = 1 To CountSeries
            ntotal = ntotal + NPoints(res)
            If res = 1 Then
                max = MaxY(res)
                min = MinY(res)
                MaxXTot = MaxX(res)
                MinXTot = MinX(res)
            Else
                If max < MaxY(res) Then
                    max = MaxY(res)
                End If
                If min > MinY(res) Then
                    min = MinY(res)
                End If
                If MaxXTot < MaxX(res) Then
                    MaxXTot = MaxX(res)
                End If
                If MinXTot > MinX(res) Then
                    MinXTot = MinX(res)
                End If
            End If
        Next

        ' Limits are refreshed before the trimmed state is saved as a new undo step.
        Check_Limits()
        RecordNewTempFile()
        Exit Sub

10:
        ' Changes made before the error are kept; only this message is shown.
        MsgBox("Sorry! Something went wrong.", vbCritical)
    End Sub
    ''' <summary>
    ''' Keeps, for every series, the points from the start up to and including the first whose X
    ''' reaches x_pos; pos_cut here serves only as the negative-position stop.
    ''' </summary>
    Private Sub CutAllAfterPositionToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles CutAllAfterPositionToolStripMenuItem.Click
        On Error GoTo 10   'Error Handling
        Series_list.Refresh()

        Dim pos_cut As Integer
        Dim nameserie As String
        Dim x_pos As Double
        Dim res As Integer
        Dim m_seriestotal As Integer
        Dim x() As Double
        Dim y() As Double
        Dim i As Integer
        Dim n_serie As Integer
        Dim LimX As String()
        Dim max_x As Double
        Dim min_x As Double
        Dim max_y As Double
        Dim min_y As Double

        LimX = Split(x_value.Text, "=")
        x_pos = Val(InputBox("Remove all values below", "Delete Data", LimX(1)))

        For res = 1 To CountSeries
            m_seriestotal = 0
            nameserie = SeriesName(res)
            ' Only the sign of pos_cut matters in this handler; copying always starts at point 0.
            pos_cut = DataPosition(nameserie, x_pos) + 1

            If pos_cut < 0 Then
                Exit Sub
            Else
                n_serie = Serie_Nub(nameserie)
                ReDim x(NPoints(n_serie))
                ReDim y(NPoints(n_serie))
                ' Example: X values 1, 2, 3, 4, 5 with x_pos 2.5 copy 1, 2 and 3, then stop.
                For i = 0 To NPoints(n_serie) - 1
                    m_seriestotal = m_seriestotal + 1
                    x(m_seriestotal) = Chart1.Series(nameserie).Points(i).XValue
                    y(m_seriestotal) = Chart1.Series(nameserie).Points(i).YValues(0)
                    If i = 0 Then
                        max_x = x(m_seriestotal)
                        min_x = x(m_seriestotal)
                        max_y = y(m_seriestotal)
                        min_y = y(m_seriestotal)
                    Else
                        If max_x < x(m_seriestotal) Then
                            max_x = x(m_seriestotal)
                        End If
                        If min_x > x(m_seriestotal) Then
                            min_x = x(m_seriestotal)
                        End If
                        If max_y < y(m_seriestotal) Then
                            max_y = y(m_seriestotal)
                        End If
                        If min_y > y(m_seriestotal) Then
                            min_y = y(m_seriestotal)
                        End If

                    End If
                    ' The point reaching x_pos is already stored and counted in the limits before
                    ' the jump leaves the loop.
                    If x(m_seriestotal) >= x_pos Then
                        GoTo 20
                    End If
                Next i
20:             Chart1.Series(nameserie).Points.Clear()
                ' If no point reaches x_pos, the loop ends normally and every point is kept.
                For i = 1 To m_seriestotal
                    Chart1.Series(nameserie).Points.AddXY(x(i), y(i))
                Next i
                MaxY(n_serie) = max_y
                MinY(n_serie) = min_y
                MaxX(n_serie) = max_x
                MinX(n_serie) = min_x
                NPoints(n_serie) = m_seriestotal
            End If
        Next
        ' Same global-total rebuild as in the cut-before handler, over the trimmed counts and
        ' limits.
        ntotal = 0
        For res = 1 To CountSeries
            ntotal = ntotal + NPoints(res)
            If res = 1 Then
                max = MaxY(res)
                min = MinY(res)
                MaxXTot = MaxX(res)
                MinXTot = MinX(res)
            Else
                If max < MaxY(res) Then
                    max = MaxY(res)
                End If
                If min > MinY(res) Then
                    min = MinY(res)
                End If
                If MaxXTot < MaxX(res) Then
                    MaxXTot = MaxX(res)
                End If
                If MinXTot > MinX(res) Then
                    MinXTot = MinX(res)
                End If
            End If
        Next

        ' Limits are refreshed before the trimmed state is recorded for undo.
        Check_Limits()
        RecordNewTempFile()
        Exit Sub

10:
        ' Series trimmed before the error stay trimmed.
        MsgBox("Sorry! Something went wrong.", vbCritical)
    End Sub
    ''' <summary>
    ''' Handles Bar_Level.Scroll: shows the level and redraws the preview when Preview is checked.
    ''' </summary>
    Private Sub Bar_Level_Scroll_1(sender As Object, e As EventArgs) Handles Bar_Level.Scroll
        Label9.Text = "Smooth Level " & Bar_Level.Value
        If Preview.Checked Then
            SmothMovingAverage(Series_list.Text)
        End If


    End Sub
    ''' <summary>
    ''' Recomputes the preview at the current level, overwrites the selected series with the Preview
    ''' points (their X values included), removes Preview, resets the tool selector and records an
    ''' undo step.
    ''' </summary>
    Private Sub Apply_smooth_Click_1(sender As Object, e As EventArgs) Handles Apply_smooth.Click

        'launches smoothing calculation
        Dim nameseries As String = "Preview"
        SmothMovingAverage(Series_list.Text)

        Chart1.Series(Series_list.Text).Points.Clear()
        Dim X As Double
        Dim Y As Double

        For i = 0 To Chart1.Series(nameseries).Points.Count - 1

            X = Chart1.Series(nameseries).Points(i).XValue
            Y = Chart1.Series(nameseries).Points(i).YValues(0)
            Chart1.Series(Series_list.Text).Points.AddXY(X, Y)
        Next
        ' Preview exists at this point, because SmothMovingAverage has just created or refilled
        ' it.
        Dim series As Series = Chart1.Series("Preview")
        If Series_Exist("Preview") Then
            Chart1.Series.Remove(series)
        End If
        Check_Limits()
        Preview.Checked = False
        ' The smoothing tool closes by returning the selector to None before the snapshot is
        ' taken.
        ComboBox1.Text = "None"
        RecordNewTempFile()
    End Sub

    Private Sub Preview_CheckedChanged(sender As Object, e As EventArgs) Handles Preview.CheckedChanged
        If Preview.Checked Then
            SmothMovingAverage(Series_list.Text)
        End If
    End Sub
    ''' <summary>
    ''' Weighted moving average with a window of s = Bar_Level.Value points; levels 2 to 8 have
    ''' their own weights, and any other level uses the nine-weight set. Each output k sums weight
    ''' times Y over indices Int(k - s/2) to Int(k + s/2) - 1, taking weights in order. Example: s =
    ''' 3, Y = 10, 20, 30, 40, k = 2 spans indices 0..2, giving 0.2*10 + 0.6*20 + 0.2*30 = 20, drawn
    ''' at point 1's X.
    ''' </summary>
    Sub SmothMovingAverage(series As String)

        Dim average_steps, averages As Integer
        Dim summation As Double
        Dim avg As Integer
        ' Count + 1 slots, because the outer loop below also runs for k equal to Count.
        Dim y_smoth(Chart1.Series(series).Points.Count) As Double
        Dim average_preview As String
        Dim weights(9) As Double
        Dim i_ave As Integer

        average_preview = "Preview"

        ' Preview is created once as a dashed black FastLine; later calls only clear its points.
        If Series_Exist(average_preview) = False Then
            Chart1.Series.Add(average_preview)
            Chart1.Series(average_preview).Points.Clear()
            Chart1.Series(average_preview).Color = Color.Black
            Chart1.Series(average_preview).ChartType = SeriesChartType.FastLine
            Chart1.Series(average_preview).BorderDashStyle = ChartDashStyle.Dash
        Else

            Chart1.Series(average_preview).Points.Clear()
        End If

        average_steps = Bar_Level.Value

        If average_steps = 2 Then
            weights = {0.25, 0.75}
        ElseIf average_steps = 3 Then
            weights = {0.2, 0.6, 0.2}
        ElseIf average_steps = 4 Then
            weights = {0.05, 0.2, 0.5, 0.25}
        ElseIf average_steps = 5 Then
            weights = {0.05, 0.25, 0.4, 0.25, 0.05}
        ElseIf average_steps = 6 Then
            weights = {0.04, 0.11, 0.2, 0.4, 0.2, 0.06}
        ElseIf average_steps = 7 Then
            weights = {0.03, 0.11, 0.22, 0.28, 0.22, 0.11, 0.03}
        ElseIf average_steps = 8 Then
            weights = {0.01, 0.05, 0.15, 0.22, 0.27, 0.19, 0.09, 0.02}
        Else
            weights = {0.01, 0.05, 0.13, 0.2, 0.23, 0.2, 0.13, 0.05, 0.01}
        End If

        ' Odd windows sit half a step left of k (s = 3, k = 5 spans 3..5, centred on 4), so their
        ' results use the previous point's X; even windows keep point k's X.
        Dim hasTobePair As Boolean = (average_steps Mod 2 = 0)
        For averages = 0 To Chart1.Series(series).Points.Count
            summation = 0
            i_ave = 0
            ' Int floors, so with s = 3 and k = 0 the range is -2 to 0, three indices, one per
            ' weight.
            For avg = Int(averages - (average_steps / 2)) To Int(averages + (average_steps / 2)) - 1

                If avg >= 0 And avg < Chart1.Series(series).Points.Count Then
                    summation = summation + Chart1.Series(series).Points(avg).YValues(0) * weights(i_ave)
                    i_ave = i_ave + 1
                Else
                    ' Indices before the start reuse the first point's Y.
                    If avg < 0 Then
                        ' Both out-of-range positions still consume a weight, so e.g. k = 0 with s
                        ' = 3 gives 10 * (0.2 + 0.6 + 0.2) = 10 in the example above.
                        summation = summation + Chart1.Series(series).Points(0).YValues(0) * weights(i_ave)
                        i_ave = i_ave + 1
                    End If
                    ' Indices past the end reuse the last point's Y.
                    If avg > Chart1.Series(series).Points.Count - 1 Then
                        summation = summation + Chart1.Series(series).Points(Chart1.Series(series).Points.Count - 1).YValues(0) * weights(i_ave)
                        i_ave = i_ave + 1
                    End If

                End If

            Next
            y_smoth(averages) = summation
        Next
        ' Only the first Count results are plotted; the extra slot at index Count is never drawn.
        For averages = 0 To Chart1.Series(series).Points.Count - 1
            If hasTobePair Then
                Chart1.Series(average_preview).Points.AddXY(Chart1.Series(series).Points(averages).XValue, y_smoth(averages))
            Else
                ' The first point has no previous X, so it keeps its own.
                If averages - 1 < 0 Then
                    Chart1.Series(average_preview).Points.AddXY(Chart1.Series(series).Points(averages).XValue, y_smoth(averages))
                Else
                    Chart1.Series(average_preview).Points.AddXY(Chart1.Series(series).Points(averages - 1).XValue, y_smoth(averages))
                End If
            End If
        Next


    End Sub
    ''' <summary>
    ''' Returns True when any series in Chart1 has exactly this name; callers use it before looking
    ''' up or removing a series by name.
    ''' </summary>
    Public Function Series_Exist(file As String) As Boolean
        With Chart1
            Series_Exist = False
            For i = 0 To .Series.Count - 1
                If file = .Series.Item(i).Name Then
                    Series_Exist = True
                End If
            Next
        End With
    End Function
    ''' <summary>
    ''' Removes the preview series if present, unchecks Preview and returns the selector to None;
    ''' ComboBox1's "None" branch also calls it.
    ''' </summary>
    Sub Cancel_Click(sender As Object, e As EventArgs) Handles Cancel.Click
        If Series_Exist("Preview") Then
            Dim series As Series = Chart1.Series("Preview")
            Chart1.Series.Remove(series)
        End If
        Preview.Checked = False
        ComboBox1.Text = "None"
    End Sub
    ''' <summary>
    ''' Opens a recent file: a missing file only shows a message. An egf/EGF file is loaded directly
    ''' as a project and the axes are formatted. Any other file resets state and shows the Open_file
    ''' import dialog, with this form disabled.
    ''' </summary>
    Public Sub Open_File_recent(sender As Object, e As EventArgs, FileToOpen As String)
        Dim err_open As Boolean
        Dim extens As String()
        If My.Computer.FileSystem.FileExists(FileToOpen) = False Then
            MsgBox("File Not found.", vbCritical)
            Exit Sub
        End If
        ' CountSeries is reset before either path, so loading starts from no series.
        CountSeries = 0
        Open_file.Filebox.Text = FileToOpen
        Open_file.Filebox.Refresh()
        If VidMicro Then Open_file.VdMicro_Set()
        IsCBC = False
        ' The extension is the text after the last "." and matches only all-lower or all-upper
        ' case, so "run.Egf" goes to the import dialog.
        extens = Split(FileToOpen, ".")
        If extens.Length > 1 Then
            If extens(UBound(extens)) = "egf" Or extens(UBound(extens)) = "EGF" Then
                Save_Load_Project.Load_Project(FileToOpen, True, e)
                Open_file.Focus_OFF()
                Me.Text = "EasyGraph 2.0 - " & FileToOpen
                Scale_Format(err_open)
                If err_open Then
                    MsgBox("Error opening the file!", vbCritical)
                    Exit Sub
                Else
                    Me.Enabled = True

                    ' Once the form is enabled again, Scale_Format runs a second time and the
                    ' handler returns without opening the import dialog.
                    Scale_Format(err_open)
                    Exit Sub
                End If

            ElseIf extens(UBound(extens)) = "CBC" Or extens(UBound(extens)) = "cbc" Then
                ' A CBC file only sets IsCBC, then follows the normal import path below.
                IsCBC = True
            End If
        End If

        Open_file.ListBox1.Items.Clear()

        Call Form_Off()
        Open_file.Text = "New Series"
        Finput = 0
        ' Index_temp goes back to 0, so undo history restarts with the imported data.
        Index_temp = 0

        Open_file.Refresh_Click(sender, e)
        Open_file.DataLine.Enabled = True
        Open_file.Auto_open.Enabled = True
        ' This form stays disabled while the topmost Open_file dialog is shown and auto-opens the
        ' file.
        Me.Enabled = False
        Open_file.TopMost = True
        Open_file.Text = "Open File"
        Open_file.ListBox1.Items.Clear()
        Open_file.Show()
        Open_file.Visible = True
        Open_file.Xvalue_col.Enabled = True
        Open_file.Yvalue_col.Enabled = True

        Open_file.Button2.Enabled = True
        Open_file.Button3.Enabled = True
        Open_file.Check_Col_Num()
        Open_file.Auto_open_Click(sender, e)
        If VidMicro Then Open_file.VdMicro_Set()

    End Sub
    ''' <summary>
    ''' File1 to File10 each reopen the matching File_Path entry, 1 to 10.
    ''' </summary>
    Private Sub File1_Click(sender As Object, e As EventArgs) Handles File1.Click
        Open_File_recent(sender, e, File_Path(1))
    End Sub
    Private Sub File2_Click(sender As Object, e As EventArgs) Handles File2.Click
        Open_File_recent(sender, e, File_Path(2))
    End Sub
    Private Sub File3_Click(sender As Object, e As EventArgs) Handles File3.Click
        Open_File_recent(sender, e, File_Path(3))
    End Sub
    Private Sub File4_Click(sender As Object, e As EventArgs) Handles File4.Click
        Open_File_recent(sender, e, File_Path(4))
    End Sub
    Private Sub File5_Click(sender As Object, e As EventArgs) Handles File5.Click
        Open_File_recent(sender, e, File_Path(5))
    End Sub
    Private Sub File6_Click(sender As Object, e As EventArgs) Handles File6.Click
        Open_File_recent(sender, e, File_Path(6))
    End Sub
    Private Sub File7_Click(sender As Object, e As EventArgs) Handles File7.Click
        Open_File_recent(sender, e, File_Path(7))
    End Sub
    Private Sub File8_Click(sender As Object, e As EventArgs) Handles File8.Click
        Open_File_recent(sender, e, File_Path(8))
    End Sub
    Private Sub File9_Click(sender As Object, e As EventArgs) Handles File9.Click
        Open_File_recent(sender, e, File_Path(9))
    End Sub
    Private Sub File10_Click(sender As Object, e As EventArgs) Handles File10.Click
        Open_File_recent(sender, e, File_Path(10))
    End Sub
    ''' <summary>
    ''' Opens tab 2 in both tab controls and sets the selector to Smooth, showing the smoothing
    ''' controls.
    ''' </summary>
    Private Sub SmothToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles SmothToolStripMenuItem.Click
        TabComments.SelectedIndex = 2
        Tools_Settings.SelectedIndex = 2
        ComboBox1.Text = "Smooth"
    End Sub

#Region "Baseline correction"
    ''' <summary>
    ''' Hides every baseline input, then shows only the set for the chosen method: TextBox1/2 for
    ''' Two Points, TextBox1-4 in two groups for segments and Polynomial (which adds ComboBox3),
    ''' TextBox7 for Constant. Any other text leaves all hidden.
    ''' </summary>
    Public Sub Baseline_Select_SelectedIndexChanged(sender As Object, e As EventArgs) Handles Baseline_Select.SelectedIndexChanged

        TextBox1.Visible = False
        TextBox2.Visible = False
        TextBox3.Visible = False
        TextBox4.Visible = False
        TextBox7.Visible = False
        GroupBox2.Visible = False
        GroupBox3.Visible = False
        GroupBox4.Visible = False
        Label14.Visible = False
        Label15.Visible = False
        Label12.Visible = False
        Label13.Visible = False
        Label11.Visible = False
        ComboBox3.Visible = False

        If Baseline_Select.Text = "Two Points" Then
            TextBox1.Visible = True
            TextBox2.Visible = True
            GroupBox3.Visible = True
            GroupBox3.Text = "Select Data Points"
            Label14.Visible = True
            Label15.Visible = True
            GroupBox4.Visible = True
        End If
        If Baseline_Select.Text = "Two Points in Segments" Then
            TextBox1.Visible = True
            TextBox2.Visible = True
            TextBox3.Visible = True
            TextBox4.Visible = True
            GroupBox3.Visible = True
            GroupBox2.Visible = True
            GroupBox3.Text = "First Segment"
            GroupBox2.Text = "Second Segment"
            Label12.Visible = True
            Label13.Visible = True
            Label14.Visible = True
            Label15.Visible = True
            GroupBox4.Visible = True
        End If

        If Baseline_Select.Text = "Polynomial" Then
            TextBox1.Visible = True
            TextBox2.Visible = True
            TextBox3.Visible = True
            TextBox4.Visible = True
            GroupBox3.Visible = True
            GroupBox2.Visible = True
            GroupBox3.Text = "First Segment"
            GroupBox2.Text = "Second Segment"
            Label12.Visible = True
            Label13.Visible = True
            Label14.Visible = True
            Label15.Visible = True
            GroupBox4.Visible = True
            Label11.Visible = True
            ComboBox3.Visible = True

        End If
        If Baseline_Select.Text = "Constant" Then
            GroupBox3.Visible = True
            GroupBox3.Text = "Set constant value"
            TextBox7.Visible = True
            GroupBox4.Visible = True
        End If

    End Sub
    ''' <summary>
    ''' Double-click fills the field with the form-level cursor X via val2str; for Two Points it is
    ''' mirrored into TextBox5, then Check_Data_Int re-validates the inputs.
    ''' </summary>
    Private Sub TextBox1_DoubleClick(sender As Object, e As EventArgs) Handles TextBox1.DoubleClick
        TextBox1.Text = val2str(x_pos)
        If Baseline_Select.Text = "Two Points" Then
            TextBox5.Text = val2str(x_pos)
        End If
        Check_Data_Int()
    End Sub
    Private Sub TextBox2_DoubleClick(sender As Object, e As EventArgs) Handles TextBox2.DoubleClick
        ' TextBox2 is mirrored into TextBox6 for Two Points, but into TextBox5 for the
        ' segment-based methods.
        TextBox2.Text = val2str(x_pos)
        If Baseline_Select.Text = "Two Points" Then
            TextBox6.Text = val2str(x_pos)
        End If
        If Baseline_Select.Text = "Two Points in Segments" Or Baseline_Select.Text = "Polynomial" Then
            TextBox5.Text = val2str(x_pos)
        End If
        Check_Data_Int()
    End Sub
    Private Sub TextBox3_DoubleClick(sender As Object, e As EventArgs) Handles TextBox3.DoubleClick
        ' For segments and Polynomial, TextBox3 (start of the second segment) is mirrored into
        ' TextBox6.
        TextBox3.Text = val2str(x_pos)
        If Baseline_Select.Text = "Two Points in Segments" Or Baseline_Select.Text = "Polynomial" Then
            TextBox6.Text = val2str(x_pos)
        End If
        Check_Data_Int()
    End Sub
    Private Sub TextBox4_DoubleClick(sender As Object, e As EventArgs) Handles TextBox4.DoubleClick
        ' TextBox4 is not mirrored anywhere; only the checks are rerun.
        TextBox4.Text = val2str(x_pos)

        Check_Data_Int()
    End Sub
    Private Sub TextBox5_DoubleClick(sender As Object, e As EventArgs) Handles TextBox5.DoubleClick
        ' Editing TextBox5 directly does not feed back into TextBox1-4.
        TextBox5.Text = val2str(x_pos)
        Check_Data_Int()

    End Sub
    Private Sub TextBox6_DoubleClick(sender As Object, e As EventArgs) Handles TextBox6.DoubleClick
        ' Editing TextBox6 directly does not feed back into TextBox1-4.
        TextBox6.Text = val2str(x_pos)
        Check_Data_Int()

    End Sub
    Private Sub TextBox7_DoubleClick(sender As Object, e As EventArgs) Handles TextBox7.DoubleClick
        ' For the Constant method, the cursor X becomes the constant value, then the checks are
        ' rerun.
        TextBox7.Text = val2str(x_pos)

        Check_Data_Int()

    End Sub
#End Region


End Class
