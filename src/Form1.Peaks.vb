' Finds local maxima and minima in the series named in Series_list and plots them as cross markers
' in a companion series named "MAX-MIN " plus the source name. FindPeaks validates the series,
' copies its points into arrays for GET_MAx and GET_Min, and refines each candidate they return in
' XMX or XMI within a window around it. It then removes duplicates and writes the results back
' into XMX/YMX and XMI/YMI, with the counts in conta_max and conta_min. The max, min and plotting
' stages run in separate Try blocks, so a failure in one stage shows a message and the next stage
' still runs.
Imports System.Windows.Forms.DataVisualization.Charting

Partial Public Class Form1
    Inherits Form

#Region "-------------FindPeaks"
    ''' <summary>
    ''' Runs on the series currently named in Series_list; the window width comes from the Vsens
    ''' text box and the stages run only if Find_Max or Find_Min is checked.
    ''' </summary>
    Public Sub FindPeaks()
        Dim XT As Double, YT As Double
        Dim End_peak As Boolean
        Dim Max_found As Boolean
        Dim SerName As String
        Dim myCounter As Long
        Dim Xg(), YG() As Double
        Dim TRIG As Double
        Dim TOTP As Double
        Dim Xp(), Yp() As Double
        Dim Xmax(), Ymax() As Double
        Dim X As Double
        Dim PeakWindow As Double
        Dim MData As Integer

        Dim SerieN As String = Series_list.Text
        MData = Serie_Nub(SerieN)

        ' Window width in points: with Vsens "1" it is Int(20)+6 = 26, so each candidate is
        ' examined over 27 points (VARN 0..26); with "0.5" it is 16.
        PeakWindow = Int(20.0 * Val(Vsens.Text)) + 6

        Dim GoodScan As Integer

        If NPoints(MData) = 0 Then Exit Sub

        ' Result series are rejected before the size check, so a "MAX-MIN" series is never
        ' analysed again.
        If Check_Series_Data_for_MAXMIN(SerieN) = 1 Then
            MsgBox("The selected data series is invalid. Select another data series for analysis.", MsgBoxStyle.Critical)
            Exit Sub
        End If

        If Check_Series_Data_for_MAXMIN(SerieN) = 2 Then
            MsgBox("The number of data points in the series seems small for this type of calculation.", MsgBoxStyle.Critical)
            Exit Sub
        End If

        Dim XData() As Double
        Dim YData() As Double

        ' These arrays carry the X and Y values of every point in the series. Their upper bound
        ' is NPoints, one more than the points copied in.
        ReDim XData(NPoints(MData))
        ReDim YData(NPoints(MData))

        ' Reset so the plotting stage sees no stale maxima when Find_Max is unchecked or the max
        ' stage fails.
        conta_max = 0

        ' Determine MAX values
        Try

            If Find_Max.Checked = True Then
                For M = 0 To NPoints(MData) - 1
                    XData(M) = Chart1.Series(SerieN).Points(M).XValue
                    YData(M) = Chart1.Series(SerieN).Points(M).YValues(0)
                Next

                Call GET_MAx(XData, YData)
                ReDim Xg(PeakWindow)
                ReDim YG(PeakWindow)
                ReDim Xmax(conta_max)
                ReDim Ymax(conta_max)

                TOTP = 0
                ' For each candidate X returned in XMX, find the first chart point with exactly
                ' that X and search the surrounding window for the true highest value.
                For M = 1 To conta_max
                    For N = 0 To NPoints(MData) - 1
                        If Chart1.Series(SerieN).Points(N).XValue = XMX(M) Then
                            For VARN = 0 To PeakWindow
                                ' Window starts PeakWindow/2 + 1 points before N: with PeakWindow
                                ' 26 and N 100 it spans indices 86 to 112; indices past either end
                                ' are clamped, so edge windows repeat the first or last point.
                                X = Int(N - PeakWindow / 2 - 1) + VARN

                                If X < 0 Then
                                    X = 0
                                End If

                                If X > NPoints(MData) - 1 Then
                                    X = NPoints(MData) - 1
                                End If

                                YG(VARN) = Chart1.Series(SerieN).Points(X).YValues(0)
                                Xg(VARN) = Chart1.Series(SerieN).Points(X).XValue

                                If VARN = 0 Then
                                    XT = Xg(0)
                                    YT = YG(0)
                                Else
                                    If YT < YG(VARN) Then
                                        XT = Xg(VARN)
                                        YT = YG(VARN)
                                    End If
                                End If

                            Next

                            ' A highest point on the window's edge means the peak may lie outside
                            ' the window, so fall back to the first rise followed by a non-rise.
                            ' For example, Y values 5,4,3,4,6,5 give the 6.
                            If XT = Xg(0) Or XT = Xg(PeakWindow) Then
                                Max_found = False
                                End_peak = False
                                For VARN = 1 To PeakWindow
                                    If YG(VARN - 1) < YG(VARN) Then
                                        End_peak = True
                                    Else
                                        If End_peak Then
                                            XT = Xg(VARN - 1)
                                            YT = YG(VARN - 1)
                                            Max_found = True
                                            Exit For
                                        End If
                                    End If
                                Next
                                ' No rise-then-fall inside the window: leave the N loop so this
                                ' candidate adds nothing to Xmax.
                                If Max_found = False Then Exit For
                            End If
                            TOTP = TOTP + 1
                            Xmax(TOTP) = XT
                            Ymax(TOTP) = YT
                            ' Only the first point matching the candidate's X is used.
                            Exit For
                        End If
                    Next
                Next

                ' Remove duplicate max points
                myCounter = 0
                ' Keeps the first occurrence of each X. It rewrites XMX in place, which works
                ' because myCounter never exceeds M and the values are read from Xmax.
                For M = 1 To TOTP
                    Max_found = False
                    For N = 1 To myCounter
                        If XMX(N) = Xmax(M) Then Max_found = True
                    Next
                    If Max_found = False Then
                        myCounter = myCounter + 1
                        XMX(myCounter) = Xmax(M)
                        YMX(myCounter) = Ymax(M)
                    End If
                Next

                conta_max = myCounter
            End If

        Catch ex As Exception
            MsgBox("A problem occurred during maximum values determination. Please try again!", MsgBoxStyle.Critical)
        End Try

        ' Determine MIN values
        Try

            ' Mirror of the max stage with comparisons reversed: the lowest point in the window is
            ' kept, and the edge fallback looks for a fall followed by a non-fall.
            If Find_Min.Checked = True Then

                For M = 0 To NPoints(MData) - 1
                    XData(M) = Chart1.Series(SerieN).Points(M).XValue
                    YData(M) = Chart1.Series(SerieN).Points(M).YValues(0)
                Next

                Call GET_Min(XData, YData)

                ReDim Xg(PeakWindow)
                ReDim YG(PeakWindow)
                ReDim Xp(conta_min)
                ReDim Yp(conta_min)

                TRIG = 0
                ' Candidates come from XMI after GET_Min; matches and refined minima are collected
                ' in Xp/Yp, counted by TRIG.
                For M = 1 To conta_min
                    For N = 0 To NPoints(MData) - 1
                        If Chart1.Series(SerieN).Points(N).XValue = XMI(M) Then
                            For VARN = 0 To PeakWindow
                                X = Int(N - PeakWindow / 2 - 1) + VARN

                                If X < 0 Then
                                    X = 0
                                End If

                                If X > NPoints(MData) - 1 Then
                                    X = NPoints(MData) - 1
                                End If

                                YG(VARN) = Chart1.Series(SerieN).Points(X).YValues(0)
                                Xg(VARN) = Chart1.Series(SerieN).Points(X).XValue

                                If VARN = 0 Then
                                    XT = Xg(0)
                                    YT = YG(0)
                                Else
                                    If YT > YG(VARN) Then
                                        XT = Xg(VARN)
                                        YT = YG(VARN)
                                    End If
                                End If
                            Next

                            If XT = Xg(0) Or XT = Xg(PeakWindow) Then
                                Max_found = False
                                End_peak = False
                                For VARN = 1 To PeakWindow
                                    If YG(VARN - 1) > YG(VARN) Then
                                        End_peak = True
                                    Else
                                        If End_peak Then
                                            XT = Xg(VARN - 1)
                                            YT = YG(VARN - 1)
                                            Max_found = True
                                            Exit For
                                        End If
                                    End If
                                Next
                                ' No fall-then-rise inside the window: this minimum candidate is
                                ' dropped.
                                If Max_found = False Then Exit For
                            End If
                            TRIG = TRIG + 1
                            Xp(TRIG) = XT
                            Yp(TRIG) = YT
                            Exit For
                        End If
                    Next
                Next

                ' Remove duplicate min points
                GoodScan = 0
                ' Same first-occurrence duplicate removal as for maxima, writing back into
                ' XMI/YMI.
                For M = 1 To TRIG
                    Max_found = False
                    For N = 1 To GoodScan
                        If XMI(N) = Xp(M) Then Max_found = True
                    Next
                    If Max_found = False Then
                        GoodScan = GoodScan + 1
                        XMI(GoodScan) = Xp(M)
                        YMI(GoodScan) = Yp(M)
                    End If
                Next

                conta_min = GoodScan

            End If


        Catch ex As Exception
            MsgBox("A problem occurred during minimum values determination. Please try again!", MsgBoxStyle.Critical)
        End Try

        Try

            SerName = "MAX-MIN " & Trim(SerieN)

            ' Old markers are cleared before the empty check, so a run that finds nothing still
            ' removes earlier results from the plot.
            If Series_Exist(SerName) Then Chart1.Series(SerName).Points.Clear()

            If conta_max = 0 And conta_min = 0 Then Exit Sub

            ' A new result series is registered in the next SeriesName slot and takes the source
            ' series' colour for display and for chtColormem.
            If Series_Exist(SerName) = False Then
                Chart1.Series.Add(SerName)
                CountSeries = CountSeries + 1
                SeriesName(CountSeries) = SerName
                Chart1.Series(SerName).Color = chtColor(MData)
                chtColor(CountSeries) = chtColor(MData)
                chtColormem(CountSeries) = chtColor(MData)
                Call Drawitems_series(CountSeries)
            End If

            Chart1.Series(SerName).Points.Clear()
            Chart1.Series(SerName).ChartType = DataVisualization.Charting.SeriesChartType.Point
            Chart1.Series(SerName).MarkerStyle = DataVisualization.Charting.MarkerStyle.Cross
            ' Marker size scales with the line-size control: a value of 1 gives 20.
            Chart1.Series(SerName).MarkerSize = LineSize.Value * 20
            Series_list.Text = SerieN

            ' Each list is plotted only while its checkbox is checked, so the stored minima are
            ' not drawn when Find_Min is off.
            If conta_max <> 0 And Find_Max.Checked = True Then
                For M = 1 To conta_max
                    Chart1.Series(SerName).Points.AddXY(XMX(M), YMX(M))
                Next
            End If

            If conta_min <> 0 And Find_Min.Checked = True Then
                For M = 1 To conta_min
                    Chart1.Series(SerName).Points.AddXY(XMI(M), YMI(M))
                Next
            End If

            ' Labels show only the X coordinate of each marker.
            If Show_Labels.Checked = True Then
                For Each mPointMax In Chart1.Series(SerName).Points
                    mPointMax.Label = mPointMax.XValue.ToString
                Next
            End If

        Catch ex As Exception
            MsgBox("Problem writing values on the plot. Please try again!", MsgBoxStyle.Critical)
        End Try

    End Sub

    ''' <summary>
    ''' Writes the current max/min values first and then records the temp file, so the file contains
    ''' them; then switches to tab 3.
    ''' </summary>
    Private Sub RecOnLog_Click(sender As Object, e As EventArgs) Handles RecOnLog.Click
        Call Write_Values_MAx_Min(Series_list.Text)
        Call RecordNewTempFile()
        TabComments.SelectedIndex = 3
    End Sub

#End Region
#Region "----------Find Peaks ---- TOOL"

    ''' <summary>
    ''' Opens the Tools tab on the Find Peaks page and runs the analysis straight away on the
    ''' selected series.
    ''' </summary>
    Private Sub FindPeaksToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles FindPeaksToolStripMenuItem.Click
        TabComments.SelectedIndex = 2 ' selects TOOLS
        Tools_Settings.SelectedIndex = 5 'select FIND PEAKs
        ComboBox1.Text = "Peaks"
        Tools_Settings.Visible = True
        Call FindPeaks()
    End Sub

    ''' <summary>
    ''' Returns 0 when the series can be analysed, 1 when it is itself a result series (first
    ''' space-separated word "MAX-MIN"), and 2 when it has fewer than 40 points.
    ''' </summary>
    Private Function Check_Series_Data_for_MAXMIN(file As String)

        Dim pchk() As String
        ' Return values: 0 = OK; 1 = Invalid Series; 2 = Too small number of points
        Dim r

        ' Split always returns at least one element, so pchk(0) exists even for an empty name.
        pchk = Strings.Split(file, " ")
        r = 0
        If pchk(0) = "MAX-MIN" Then
            r = 1
        Else
            If NPoints(Serie_Nub(file)) < 40 Then
                r = 2
            Else

            End If
        End If

        Return r

    End Function

#End Region

    Private Sub TermsToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles TermsToolStripMenuItem.Click
        ' Opens the terms page with the system's default handler for the address.
        Process.Start("https://software.example/EasyGraph/Software-win-EG_terms.html")

    End Sub

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Finally makes sure the base form is disposed even if disposing the components throws.
        Try
            ' Managed components are released only on an explicit Dispose call, not during
            ' finalization.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

End Class
