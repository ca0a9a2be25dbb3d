' A stand-in for the chart library, written for this program (not the real library):
' the chart control. It lays out and draws one chart area with its series and legend,
' maps pixels to values, hit-tests points, shows tooltips, zooms on a mouse selection,
' saves images and prints.
Imports System.Collections.Generic
Imports System.ComponentModel
Imports System.Drawing
Imports System.Drawing.Drawing2D
Imports System.Drawing.Imaging
Imports System.Drawing.Printing

Namespace System.Windows.Forms.DataVisualization.Charting

    Public Class Chart
        Inherits Control
        Implements ISupportInitialize

        Private ReadOnly seriesItems As New SeriesCollection
        Private ReadOnly areaItems As ChartAreaCollection
        Private ReadOnly legendItems As New LegendCollection
        Private ReadOnly annotationItems As New AnnotationCollection
        ''' <summary>
        ''' Series without a Color take one of these six by their index in the series list in this
        ''' stub, whereas the real chart fills unset colors from its Palette property, which is
        ''' BrightPastel by default.
        ''' </summary>
        Private ReadOnly palette As Color() = {Color.SteelBlue, Color.OrangeRed, Color.ForestGreen, Color.DarkViolet, Color.Goldenrod, Color.Teal}
        Private dirty As Boolean
        ' Layout of the last drawing or measurement.
        Private plot As RectangleF
        Private legendBox As RectangleF
        Private legendItemWidth, legendRowHeight As Single
        Private legendPerRow As Integer
        ' Mouse selection and tooltip state.
        Private selecting As Boolean
        Private selectionStart, selectionEnd As Point
        Private ReadOnly tip As New ToolTip
        Private ReadOnly tipTimer As New Timer With {.Interval = 500}
        Private tipPosition As Point
        Private tipShown As Boolean

        Public Event GetToolTipText As EventHandler(Of ToolTipEventArgs)

        Public Sub New()
            SetStyle(ControlStyles.UserPaint Or ControlStyles.AllPaintingInWmPaint Or ControlStyles.OptimizedDoubleBuffer Or ControlStyles.ResizeRedraw, True)
            BackColor = Color.White
            areaItems = New ChartAreaCollection(Me)
            Printing = New ChartPrinting(Me)
            AddHandler tipTimer.Tick, AddressOf ShowToolTip
        End Sub

        ' Whatever is reached through the chart may be changed by the caller (even point values
        ' written in place), so every access schedules a redraw.
        Public ReadOnly Property Series As SeriesCollection
            Get
                Changed()
                Return seriesItems
            End Get
        End Property

        Public ReadOnly Property ChartAreas As ChartAreaCollection
            Get
                Changed()
                Return areaItems
            End Get
        End Property

        Public ReadOnly Property Legends As LegendCollection
            Get
                Changed()
                Return legendItems
            End Get
        End Property

        Public ReadOnly Property Annotations As AnnotationCollection
            Get
                Changed()
                Return annotationItems
            End Get
        End Property

        Public ReadOnly Property Printing As ChartPrinting

        Friend ReadOnly Property SeriesList As List(Of Series)
            Get
                Return seriesItems.list
            End Get
        End Property

        Friend Sub Changed()
            If Not dirty Then
                dirty = True
                Invalidate()
            End If
        End Sub

        ' Limits are computed from the data whenever they are read, so this only redraws.
        Public Sub ResetAutoValues()
            Changed()
        End Sub

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub

        Public Sub EndInit() Implements ISupportInitialize.EndInit
        End Sub

        ''' <summary>
        ''' Only the first chart area is laid out, drawn, hit-tested and zoomed in this stub,
        ''' whereas the real chart draws every area in ChartAreas.
        ''' </summary>
        Private Function Area() As ChartArea
            Return If(areaItems.list.Count > 0, areaItems.list(0), Nothing)
        End Function

        Private Function HasSecondary() As Boolean
            Return seriesItems.list.Exists(Function(s) s.YAxisType = AxisType.Secondary)
        End Function

        Private Function YAxisOf(series As Series) As Axis
            Return If(series.YAxisType = AxisType.Secondary, Area.AxisY2, Area.AxisY)
        End Function

        Private Function SeriesColor(series As Series) As Color
            If Not series.Color.IsEmpty Then Return series.Color
            Return palette(seriesItems.list.IndexOf(series) Mod palette.Length)
        End Function

        ''' <summary>
        ''' Only the first legend is used here, and a disabled first legend hides all entries,
        ''' whereas the real chart can show every legend in Legends.
        ''' </summary>
        Private Function LegendEntries() As List(Of Series)
            If legendItems.list.Count = 0 OrElse Not legendItems(0).Enabled Then Return New List(Of Series)
            Return seriesItems.list.FindAll(Function(s) s.IsVisibleInLegend)
        End Function

        Private Shared Function LegendText(series As Series) As String
            Return If(String.IsNullOrEmpty(series.LegendText), series.Name, series.LegendText)
        End Function

        ' Lays out the control's current size, measuring text as the screen would.
        Friend Sub MeasureLayout()
            If IsHandleCreated Then
                Using g As Graphics = CreateGraphics()
                    DoLayout(g, ClientSize.Width, ClientSize.Height)
                End Using
            Else
                Using bitmap As New Bitmap(1, 1), g As Graphics = Graphics.FromImage(bitmap)
                    DoLayout(g, ClientSize.Width, ClientSize.Height)
                End Using
            End If
        End Sub

        ' Places the legend, then the plot inside room for tick labels and axis titles, and
        ' sets each axis' pixel mapping.
        Private Sub DoLayout(g As Graphics, width As Integer, height As Integer)
            Const pad As Single = 6
            Dim inner As New RectangleF(pad, pad, width - 2 * pad, height - 2 * pad)
            legendBox = RectangleF.Empty
            Dim entries As List(Of Series) = LegendEntries()
            If entries.Count > 0 Then
                Dim legend As Legend = legendItems(0)
                legendRowHeight = legend.Font.GetHeight(g) + 4
                legendItemWidth = 0
                For Each series As Series In entries
                    legendItemWidth = Math.Max(legendItemWidth, g.MeasureString(LegendText(series), legend.Font).Width + 30)
                Next
                If legend.Docking = Docking.Left OrElse legend.Docking = Docking.Right Then
                    legendPerRow = 1
                    Dim boxWidth As Single = Math.Min(legendItemWidth + 8, inner.Width / 2)
                    legendBox = New RectangleF(If(legend.Docking = Docking.Right, inner.Right - boxWidth, inner.Left), inner.Top, boxWidth, entries.Count * legendRowHeight + 8)
                    inner.Width -= boxWidth + pad
                    If legend.Docking = Docking.Left Then inner.X += boxWidth + pad
                Else
                    legendPerRow = CInt(Math.Max(1, Math.Min(entries.Count, Math.Floor((inner.Width - 8) / legendItemWidth))))
                    Dim rows As Integer = CInt(Math.Ceiling(entries.Count / legendPerRow))
                    Dim boxWidth As Single = legendPerRow * legendItemWidth + 8
                    Dim boxHeight As Single = rows * legendRowHeight + 8
                    legendBox = New RectangleF(inner.Left + (inner.Width - boxWidth) / 2, If(legend.Docking = Docking.Top, inner.Top, inner.Bottom - boxHeight), boxWidth, boxHeight)
                    inner.Height -= boxHeight + pad
                    If legend.Docking = Docking.Top Then inner.Y += boxHeight + pad
                End If
            End If
            Dim chartArea As ChartArea = Area()
            If chartArea Is Nothing Then
                plot = inner
                Return
            End If
            Dim axisX As Axis = chartArea.AxisX
            Dim labelHeight As Single = axisX.LabelStyle.Font.GetHeight(g)
            Dim top As Single = labelHeight / 2
            Dim bottom As Single = 4 + labelHeight + TitleSpace(g, axisX) + 2
            Dim plotHeight As Single = Math.Max(10, inner.Height - top - bottom)
            chartArea.AxisY.SetMapping(inner.Top + top + plotHeight, -plotHeight)
            chartArea.AxisY2.SetMapping(inner.Top + top + plotHeight, -plotHeight)
            Dim left As Single = 4 + LabelWidth(g, chartArea.AxisY) + TitleSpace(g, chartArea.AxisY) + 2
            Dim right As Single = If(HasSecondary(), 4 + LabelWidth(g, chartArea.AxisY2) + TitleSpace(g, chartArea.AxisY2) + 2, 2 * pad)
            plot = New RectangleF(inner.Left + left, inner.Top + top, Math.Max(10, inner.Width - left - right), plotHeight)
            axisX.SetMapping(plot.Left, plot.Width)
        End Sub

        Private Shared Function TitleSpace(g As Graphics, axis As Axis) As Single
            Return If(String.IsNullOrEmpty(axis.Title), 0, axis.TitleFont.GetHeight(g) + 2)
        End Function

        Private Shared Function LabelWidth(g As Graphics, axis As Axis) As Single
            Dim widest As Single = 0
            For Each value As Double In axis.Ticks(40)
                widest = Math.Max(widest, g.MeasureString(axis.FormatLabel(value), axis.LabelStyle.Font).Width)
            Next
            Return widest
        End Function

        Protected Overrides Sub OnPaint(e As PaintEventArgs)
            dirty = False
            Draw(e.Graphics, ClientSize.Width, ClientSize.Height)
            MyBase.OnPaint(e)
        End Sub

        Friend Sub Draw(g As Graphics, width As Integer, height As Integer)
            Using back As New SolidBrush(BackColor)
                g.FillRectangle(back, 0, 0, width, height)
            End Using
            DoLayout(g, width, height)
            Dim chartArea As ChartArea = Area()
            If chartArea IsNot Nothing Then
                Using areaBrush As New SolidBrush(chartArea.BackColor)
                    g.FillRectangle(areaBrush, plot)
                End Using
                DrawAxis(g, chartArea.AxisX)
                DrawAxis(g, chartArea.AxisY)
                If HasSecondary() Then DrawAxis(g, chartArea.AxisY2)
                Dim oldClip As Region = g.Clip
                g.SetClip(plot, CombineMode.Intersect)
                For Each series As Series In seriesItems.list
                    DrawSeries(g, series)
                Next
                DrawAnnotations(g, chartArea)
                g.Clip = oldClip
                g.DrawRectangle(Pens.Black, plot.X, plot.Y, plot.Width, plot.Height)
                If selecting Then DrawSelection(g, chartArea)
            End If
            DrawLegend(g)
        End Sub

        ' Grid lines, ticks, labels and title of one axis (AxisY2 on the right, without grid).
        Private Sub DrawAxis(g As Graphics, axis As Axis)
            Dim chartArea As ChartArea = Area()
            Dim horizontal As Boolean = axis Is chartArea.AxisX
            Dim secondary As Boolean = axis Is chartArea.AxisY2
            Dim font As Font = axis.LabelStyle.Font
            Dim widest As Single = 0
            Using gridPen As New Pen(axis.MajorGrid.LineColor), textBrush As New SolidBrush(ForeColor)
                For Each value As Double In axis.Ticks(If(horizontal, 80, 40))
                    Dim position As Single = CSng(axis.ValueToPixel(value))
                    Dim text As String = axis.FormatLabel(value)
                    Dim size As SizeF = g.MeasureString(text, font)
                    widest = Math.Max(widest, size.Width)
                    If horizontal Then
                        If Not secondary Then g.DrawLine(gridPen, position, plot.Top, position, plot.Bottom)
                        g.DrawLine(Pens.Black, position, plot.Bottom, position, plot.Bottom + 4)
                        g.DrawString(text, font, textBrush, position - size.Width / 2, plot.Bottom + 4)
                    ElseIf secondary Then
                        g.DrawLine(Pens.Black, plot.Right, position, plot.Right + 4, position)
                        g.DrawString(text, font, textBrush, plot.Right + 4, position - size.Height / 2)
                    Else
                        g.DrawLine(gridPen, plot.Left, position, plot.Right, position)
                        g.DrawLine(Pens.Black, plot.Left - 4, position, plot.Left, position)
                        g.DrawString(text, font, textBrush, plot.Left - 4 - size.Width, position - size.Height / 2)
                    End If
                Next
                If String.IsNullOrEmpty(axis.Title) Then Return
                Dim titleSize As SizeF = g.MeasureString(axis.Title, axis.TitleFont)
                Dim state As GraphicsState = g.Save()
                If horizontal Then
                    g.TranslateTransform(plot.Left + plot.Width / 2, plot.Bottom + 4 + font.GetHeight(g) + 2)
                ElseIf secondary Then
                    g.TranslateTransform(plot.Right + 4 + widest + 2 + titleSize.Height, plot.Top + plot.Height / 2)
                    g.RotateTransform(90)
                Else
                    g.TranslateTransform(plot.Left - 4 - widest - 2 - titleSize.Height, plot.Top + plot.Height / 2)
                    g.RotateTransform(-90)
                End If
                g.DrawString(axis.Title, axis.TitleFont, textBrush, -titleSize.Width / 2, 0)
                g.Restore(state)
            End Using
        End Sub

        ' Pixel position of a point, or False where it cannot be drawn (log axis at or below 0).
        Private Function PointPixel(series As Series, point As DataPoint, ByRef pixel As PointF) As Boolean
            Dim axisX As Axis = Area.AxisX
            Dim axisY As Axis = YAxisOf(series)
            If Not axisX.IsPlottable(point.XValue) OrElse Not axisY.IsPlottable(point.YValues(0)) Then Return False
            pixel = New PointF(CSng(axisX.ValueToPixel(point.XValue)), CSng(axisY.ValueToPixel(point.YValues(0))))
            Return True
        End Function

        Private Sub DrawSeries(g As Graphics, series As Series)
            Dim color As Color = SeriesColor(series)
            Dim pixels As New List(Of PointF)
            Dim drawn As New List(Of Integer)
            Dim pixel As PointF
            For i As Integer = 0 To series.Points.Count - 1
                If PointPixel(series, series.Points(i), pixel) Then
                    pixels.Add(pixel)
                    drawn.Add(i)
                End If
            Next
            ' Only Line, FastLine, Spline and Column draw shapes in this stub, and Point and
            ' FastPoint get a circle marker below when they have none. Any other chart type shows
            ' only its markers and labels, whereas the real chart renders each type in its own
            ' way.
            Select Case series.ChartType
                Case SeriesChartType.Line, SeriesChartType.FastLine, SeriesChartType.Spline
                    Using pen As New Pen(color, Math.Max(1, series.BorderWidth))
                        If series.BorderDashStyle = ChartDashStyle.Dash Then pen.DashStyle = DashStyle.Dash
                        ' A line breaks where a point cannot be drawn.
                        Dim run As New List(Of PointF)
                        For k As Integer = 0 To pixels.Count
                            If k < pixels.Count AndAlso (k = 0 OrElse drawn(k) = drawn(k - 1) + 1) Then
                                run.Add(pixels(k))
                            Else
                                If run.Count > 2 AndAlso series.ChartType = SeriesChartType.Spline Then
                                    g.DrawCurve(pen, run.ToArray())
                                ElseIf run.Count > 1 Then
                                    g.DrawLines(pen, run.ToArray())
                                End If
                                run.Clear()
                                If k < pixels.Count Then run.Add(pixels(k))
                            End If
                        Next
                    End Using
                Case SeriesChartType.Column
                    Dim axisY As Axis = YAxisOf(series)
                    Dim baseLine As Single = CSng(If(axisY.IsLogarithmic, If(axisY.IsReversed, plot.Top, plot.Bottom), axisY.ValueToPixel(0)))
                    Dim barWidth As Single = Math.Max(1, 0.8F * plot.Width / Math.Max(1, pixels.Count))
                    Using brush As New SolidBrush(color)
                        For Each p As PointF In pixels
                            g.FillRectangle(brush, p.X - barWidth / 2, Math.Min(p.Y, baseLine), barWidth, Math.Abs(baseLine - p.Y))
                        Next
                    End Using
            End Select
            Dim marker As MarkerStyle = series.MarkerStyle
            If marker = MarkerStyle.None AndAlso (series.ChartType = SeriesChartType.Point OrElse series.ChartType = SeriesChartType.FastPoint) Then marker = MarkerStyle.Circle
            If marker <> MarkerStyle.None Then
                Using brush As New SolidBrush(color), pen As New Pen(color, Math.Max(1, series.MarkerSize / 4.0F))
                    For Each p As PointF In pixels
                        DrawMarker(g, marker, Math.Max(1, series.MarkerSize), p, brush, pen)
                    Next
                End Using
            End If
            Using textBrush As New SolidBrush(ForeColor)
                For k As Integer = 0 To pixels.Count - 1
                    Dim label As String = series.Points(drawn(k)).Label
                    If Not String.IsNullOrEmpty(label) Then
                        Dim size As SizeF = g.MeasureString(label, Font)
                        g.DrawString(label, Font, textBrush, pixels(k).X - size.Width / 2, pixels(k).Y - series.MarkerSize / 2.0F - size.Height)
                    End If
                Next
            End Using
        End Sub

        Private Shared Sub DrawMarker(g As Graphics, marker As MarkerStyle, size As Single, p As PointF, brush As Brush, pen As Pen)
            Dim r As Single = size / 2
            Select Case marker
                Case MarkerStyle.Circle
                    g.FillEllipse(brush, p.X - r, p.Y - r, size, size)
                Case MarkerStyle.Square
                    g.FillRectangle(brush, p.X - r, p.Y - r, size, size)
                Case MarkerStyle.Diamond
                    g.FillPolygon(brush, {New PointF(p.X, p.Y - r), New PointF(p.X + r, p.Y), New PointF(p.X, p.Y + r), New PointF(p.X - r, p.Y)})
                Case MarkerStyle.Triangle
                    g.FillPolygon(brush, {New PointF(p.X, p.Y - r), New PointF(p.X + r, p.Y + r), New PointF(p.X - r, p.Y + r)})
                Case MarkerStyle.Cross
                    g.DrawLine(pen, p.X - r, p.Y, p.X + r, p.Y)
                    g.DrawLine(pen, p.X, p.Y - r, p.X, p.Y + r)
                Case MarkerStyle.Star6
                    g.FillPolygon(brush, {New PointF(p.X, p.Y - r), New PointF(p.X + r * 0.87F, p.Y + r / 2), New PointF(p.X - r * 0.87F, p.Y + r / 2)})
                    g.FillPolygon(brush, {New PointF(p.X, p.Y + r), New PointF(p.X + r * 0.87F, p.Y - r / 2), New PointF(p.X - r * 0.87F, p.Y - r / 2)})
            End Select
        End Sub

        ' Each annotation group: its line across the plot at AnchorY, its text at the anchor.
        Private Sub DrawAnnotations(g As Graphics, chartArea As ChartArea)
            For Each item As Annotation In annotationItems.list
                Dim group As AnnotationGroup = TryCast(item, AnnotationGroup)
                ' Only annotation groups are drawn in this stub, and only their
                ' HorizontalLineAnnotation and TextAnnotation parts. An annotation added straight
                ' to Annotations is skipped, whereas the real chart draws it.
                If group Is Nothing Then Continue For
                Dim axisX As Axis = If(group.AxisX, chartArea.AxisX)
                Dim axisY As Axis = If(group.AxisY, chartArea.AxisY)
                If Not axisX.IsPlottable(group.AnchorX) OrElse Not axisY.IsPlottable(group.AnchorY) Then Continue For
                Dim x As Single = CSng(axisX.ValueToPixel(group.AnchorX))
                Dim y As Single = CSng(axisY.ValueToPixel(group.AnchorY))
                For Each part As Annotation In group.Annotations.list
                    If TypeOf part Is HorizontalLineAnnotation Then
                        Dim line As HorizontalLineAnnotation = DirectCast(part, HorizontalLineAnnotation)
                        Using pen As New Pen(line.LineColor, Math.Max(1, line.LineWidth))
                            If line.LineDashStyle = ChartDashStyle.Dash Then pen.DashStyle = DashStyle.Dash
                            ' The line always spans the whole plot here, whatever IsInfinitive or
                            ' the annotation's width say, whereas the real
                            ' HorizontalLineAnnotation spans the plot only when IsInfinitive is
                            ' set.
                            g.DrawLine(pen, plot.Left, y, plot.Right, y)
                        End Using
                    ElseIf TypeOf part Is TextAnnotation Then
                        Dim text As TextAnnotation = DirectCast(part, TextAnnotation)
                        Using brush As New SolidBrush(text.ForeColor)
                            g.DrawString(text.Text, Font, brush, x, y - Font.GetHeight(g) - 2)
                        End Using
                    End If
                Next
            Next
        End Sub

        Private Sub DrawLegend(g As Graphics)
            Dim entries As List(Of Series) = LegendEntries()
            If entries.Count = 0 Then Return
            Dim font As Font = legendItems(0).Font
            g.DrawRectangle(Pens.Gray, legendBox.X, legendBox.Y, legendBox.Width, legendBox.Height)
            Using textBrush As New SolidBrush(ForeColor)
                For k As Integer = 0 To entries.Count - 1
                    Dim x As Single = legendBox.Left + 4 + (k Mod legendPerRow) * legendItemWidth
                    Dim y As Single = legendBox.Top + 4 + (k \ legendPerRow) * legendRowHeight
                    Using swatch As New SolidBrush(SeriesColor(entries(k)))
                        g.FillRectangle(swatch, x + 2, y + legendRowHeight / 2 - 4, 20, 8)
                    End Using
                    g.DrawString(LegendText(entries(k)), font, textBrush, x + 26, y + 2)
                Next
            End Using
        End Sub

        ' The band being dragged; a direction without selection spans the whole plot.
        Private Sub DrawSelection(g As Graphics, chartArea As ChartArea)
            Dim band As RectangleF = SelectionBand(chartArea)
            Dim color As Color = If(chartArea.CursorX.IsUserSelectionEnabled, chartArea.CursorX.SelectionColor, chartArea.CursorY.SelectionColor)
            Using brush As New SolidBrush(Color.FromArgb(Math.Min(CInt(color.A), 128), color))
                g.FillRectangle(brush, band)
            End Using
        End Sub

        Private Function SelectionBand(chartArea As ChartArea) As RectangleF
            Dim band As RectangleF = plot
            If chartArea.CursorX.IsUserSelectionEnabled Then
                band.X = Math.Min(selectionStart.X, selectionEnd.X)
                band.Width = Math.Abs(selectionEnd.X - selectionStart.X)
            End If
            If chartArea.CursorY.IsUserSelectionEnabled Then
                band.Y = Math.Min(selectionStart.Y, selectionEnd.Y)
                band.Height = Math.Abs(selectionEnd.Y - selectionStart.Y)
            End If
            Return band
        End Function

        ' The nearest drawn point within a few pixels of (x, y).
        Public Function HitTest(x As Integer, y As Integer) As HitTestResult
            Dim chartArea As ChartArea = Area()
            If chartArea Is Nothing Then Return New HitTestResult(Nothing, Nothing, -1, ChartElementType.Nothing)
            MeasureLayout()
            Dim bestSeries As Series = Nothing
            Dim bestIndex As Integer = -1
            Dim bestDistance As Double = Double.MaxValue
            Dim inside As RectangleF = RectangleF.Inflate(plot, 1, 1)
            Dim pixel As PointF
            For Each series As Series In seriesItems.list
                Dim reach As Double = Math.Max(5, series.MarkerSize / 2 + 2)
                For i As Integer = 0 To series.Points.Count - 1
                    If PointPixel(series, series.Points(i), pixel) AndAlso inside.Contains(pixel) Then
                        Dim distance As Double = Math.Sqrt((pixel.X - x) ^ 2 + (pixel.Y - y) ^ 2)
                        If distance <= reach AndAlso distance <= bestDistance Then
                            bestDistance = distance
                            bestSeries = series
                            bestIndex = i
                        End If
                    End If
                Next
            Next
            ' This stub returns only DataPoint, PlottingArea or Nothing. The real HitTest also
            ' reports axes, axis labels, grid lines, legend items, titles and annotations under
            ' the pixel.
            If bestSeries IsNot Nothing Then Return New HitTestResult(chartArea, bestSeries, bestIndex, ChartElementType.DataPoint)
            If plot.Contains(x, y) Then Return New HitTestResult(chartArea, Nothing, -1, ChartElementType.PlottingArea)
            Return New HitTestResult(Nothing, Nothing, -1, ChartElementType.Nothing)
        End Function

        Protected Overrides Sub OnMouseDown(e As MouseEventArgs)
            HideToolTip()
            Dim chartArea As ChartArea = Area()
            If e.Button = MouseButtons.Left AndAlso chartArea IsNot Nothing AndAlso (chartArea.CursorX.IsUserSelectionEnabled OrElse chartArea.CursorY.IsUserSelectionEnabled) Then
                MeasureLayout()
                If plot.Contains(e.Location) Then
                    selecting = True
                    selectionStart = e.Location
                    selectionEnd = e.Location
                End If
            End If
            MyBase.OnMouseDown(e)
        End Sub

        Protected Overrides Sub OnMouseMove(e As MouseEventArgs)
            If selecting Then
                selectionEnd = New Point(CInt(Math.Max(plot.Left, Math.Min(plot.Right, e.X))), CInt(Math.Max(plot.Top, Math.Min(plot.Bottom, e.Y))))
                Invalidate()
            ElseIf e.Location <> tipPosition Then
                HideToolTip()
                tipPosition = e.Location
                tipTimer.Start()
            End If
            MyBase.OnMouseMove(e)
        End Sub

        ' A finished selection zooms each selectable, zoomable axis to it (the Y selection
        ' zooms AxisY2 too when a series uses it); values snap to the cursor Interval.
        Protected Overrides Sub OnMouseUp(e As MouseEventArgs)
            If selecting Then
                selecting = False
                Dim chartArea As ChartArea = Area()
                MeasureLayout()
                If chartArea.CursorX.IsUserSelectionEnabled AndAlso Math.Abs(selectionEnd.X - selectionStart.X) >= 3 Then
                    ZoomAxis(chartArea.AxisX, chartArea.CursorX, selectionStart.X, selectionEnd.X)
                End If
                If chartArea.CursorY.IsUserSelectionEnabled AndAlso Math.Abs(selectionEnd.Y - selectionStart.Y) >= 3 Then
                    ZoomAxis(chartArea.AxisY, chartArea.CursorY, selectionStart.Y, selectionEnd.Y)
                    If HasSecondary() Then ZoomAxis(chartArea.AxisY2, chartArea.CursorY, selectionStart.Y, selectionEnd.Y)
                End If
                Invalidate()
            End If
            MyBase.OnMouseUp(e)
        End Sub

        Private Shared Sub ZoomAxis(axis As Axis, cursor As ChartCursor, from As Integer, [to] As Integer)
            If Not axis.ScaleView.Zoomable Then Return
            Dim first As Double = axis.PixelToValue(from)
            Dim last As Double = axis.PixelToValue([to])
            If Not axis.IsLogarithmic AndAlso cursor.Interval > 0 Then
                first = Math.Round(first / cursor.Interval) * cursor.Interval
                last = Math.Round(last / cursor.Interval) * cursor.Interval
            End If
            If first <> last Then axis.ScaleView.Zoom(Math.Min(first, last), Math.Max(first, last))
        End Sub

        Protected Overrides Sub OnMouseLeave(e As EventArgs)
            HideToolTip()
            MyBase.OnMouseLeave(e)
        End Sub

        Private Sub HideToolTip()
            tipTimer.Stop()
            If tipShown Then
                tip.Hide(Me)
                tipShown = False
            End If
        End Sub

        ' Raised once the mouse has rested over the chart; a non-empty Text is shown.
        Private Sub ShowToolTip(sender As Object, e As EventArgs)
            tipTimer.Stop()
            If Not ClientRectangle.Contains(tipPosition) Then Return
            Dim args As New ToolTipEventArgs(tipPosition.X, tipPosition.Y, HitTest(tipPosition.X, tipPosition.Y))
            RaiseEvent GetToolTipText(Me, args)
            If Not String.IsNullOrEmpty(args.Text) Then
                tip.Show(args.Text, Me, tipPosition.X + 12, tipPosition.Y + 16)
                tipShown = True
            End If
        End Sub

        Public Sub SaveImage(imageStream As IO.Stream, format As ImageFormat)
            Using bitmap As New Bitmap(Math.Max(1, ClientSize.Width), Math.Max(1, ClientSize.Height)), g As Graphics = Graphics.FromImage(bitmap)
                Draw(g, bitmap.Width, bitmap.Height)
                bitmap.Save(imageStream, format)
            End Using
        End Sub

        Protected Overrides Sub Dispose(disposing As Boolean)
            If disposing Then
                tipTimer.Dispose()
                tip.Dispose()
                Printing.PrintDocument.Dispose()
            End If
            MyBase.Dispose(disposing)
        End Sub
    End Class

    Public Class HitTestResult
        Friend Sub New(chartArea As ChartArea, series As Series, pointIndex As Integer, chartElementType As ChartElementType)
            Me.ChartArea = chartArea
            Me.Series = series
            Me.PointIndex = pointIndex
            Me.ChartElementType = chartElementType
        End Sub

        Public ReadOnly Property ChartArea As ChartArea
        Public ReadOnly Property Series As Series
        Public ReadOnly Property PointIndex As Integer
        Public ReadOnly Property ChartElementType As ChartElementType
    End Class

    Public Class ToolTipEventArgs
        Inherits EventArgs

        Friend Sub New(x As Integer, y As Integer, result As HitTestResult)
            Me.X = x
            Me.Y = y
            HitTestResult = result
        End Sub

        Public ReadOnly Property X As Integer
        Public ReadOnly Property Y As Integer
        Public ReadOnly Property HitTestResult As HitTestResult
        Public Property Text As String = ""
    End Class

    ' Prints the chart: each page draws it scaled into the margins.
    Public Class ChartPrinting
        Private ReadOnly chart As Chart
        Public ReadOnly Property PrintDocument As New PrintDocument

        Friend Sub New(chart As Chart)
            Me.chart = chart
            AddHandler PrintDocument.PrintPage, AddressOf PrintPage
        End Sub

        Private Sub PrintPage(sender As Object, e As PrintPageEventArgs)
            Dim width As Integer = Math.Max(1, chart.ClientSize.Width)
            Dim height As Integer = Math.Max(1, chart.ClientSize.Height)
            Dim scale As Single = Math.Min(e.MarginBounds.Width / CSng(width), e.MarginBounds.Height / CSng(height))
            Dim state As GraphicsState = e.Graphics.Save()
            e.Graphics.TranslateTransform(e.MarginBounds.Left, e.MarginBounds.Top)
            e.Graphics.ScaleTransform(scale, scale)
            chart.Draw(e.Graphics, width, height)
            e.Graphics.Restore(state)
            e.HasMorePages = False
        End Sub

        Public Sub Print(showPrintDialog As Boolean)
            If showPrintDialog Then
                Using dialog As New PrintDialog With {.Document = PrintDocument}
                    If dialog.ShowDialog() <> DialogResult.OK Then Return
                End Using
            End If
            PrintDocument.Print()
        End Sub

        Public Sub PageSetup()
            Using dialog As New PageSetupDialog With {.Document = PrintDocument}
                dialog.ShowDialog()
            End Using
        End Sub
    End Class

End Namespace
