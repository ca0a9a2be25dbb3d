' A stand-in for the chart library, written for this program (not the real library):
' the chart area, its axes with their limits, view (zoom) and pixel mapping, and cursors.
Imports System.Collections.Generic
Imports System.Drawing

Namespace System.Windows.Forms.DataVisualization.Charting

    Public Class ChartArea
        Friend Chart As Chart
        Public Property Name As String = ""
        Public ReadOnly Property AxisX As Axis
        Public ReadOnly Property AxisY As Axis
        Public ReadOnly Property AxisY2 As Axis
        Public Property BackColor As Color = Color.White
        Public Property BackSecondaryColor As Color = Color.Empty
        Public Property IsSameFontSizeForAllAxes As Boolean
        Public ReadOnly Property CursorX As New ChartCursor
        Public ReadOnly Property CursorY As New ChartCursor

        Public Sub New()
            AxisX = New Axis(Me, 0)
            AxisY = New Axis(Me, 1)
            AxisY2 = New Axis(Me, 2)
        End Sub

        ' Limits are worked out from the data whenever they are read, so recalculating only
        ' has to redraw.
        Public Sub RecalculateAxesScale()
            If Chart IsNot Nothing Then Chart.Changed()
        End Sub
    End Class

    Public Class ChartAreaCollection
        Private ReadOnly owner As Chart
        Friend ReadOnly list As New List(Of ChartArea)

        Friend Sub New(owner As Chart)
            Me.owner = owner
        End Sub

        ''' <summary>
        ''' Adds the area without checking its name, unlike the library, whose collection throws an
        ''' ArgumentException when a name is already in use.
        ''' </summary>
        Public Sub Add(area As ChartArea)
            area.Chart = owner
            list.Add(area)
        End Sub

        Default Public ReadOnly Property Item(index As Integer) As ChartArea
            Get
                Return list(index)
            End Get
        End Property

        Default Public ReadOnly Property Item(name As String) As ChartArea
            Get
                Dim area As ChartArea = list.Find(Function(a) a.Name = name)
                If area Is Nothing Then Throw New ArgumentException("No chart area is named '" & name & "'.")
                Return area
            End Get
        End Property
    End Class

    Public Class Axis
        Private ReadOnly area As ChartArea
        Private ReadOnly kind As Integer ' 0 = X, 1 = Y, 2 = Y2
        Private setMinimum As Double = Double.NaN
        Private setMaximum As Double = Double.NaN
        ' Mapping of the current layout: pixel = pixelStart + t * pixelLength, where t runs
        ' from 0 at low to 1 at high (log10 of the values on a log axis).
        Private pixelStart, pixelLength, low, high As Double

        Public Property IsLogarithmic As Boolean
        Public Property IsReversed As Boolean
        Public Property Title As String = ""
        Public Property TitleFont As New Font(FontFamily.GenericSansSerif, 8)
        Public ReadOnly Property LabelStyle As New LabelStyle
        Public Property LabelAutoFitStyle As LabelAutoFitStyles
        Public ReadOnly Property MajorGrid As New Grid
        Public ReadOnly Property ScrollBar As New AxisScrollBar
        Public ReadOnly Property ScaleView As AxisScaleView

        Friend Sub New(area As ChartArea, kind As Integer)
            Me.area = area
            Me.kind = kind
            ScaleView = New AxisScaleView(Me)
        End Sub

        ' The limits in force: as set, else the range of the data on this axis.
        Public Property Minimum As Double
            Get
                Return Limits()(0)
            End Get
            Set(value As Double)
                setMinimum = value
            End Set
        End Property

        Public Property Maximum As Double
            Get
                Return Limits()(1)
            End Get
            Set(value As Double)
                setMaximum = value
            End Set
        End Property

        Friend Function Limits() As Double()
            If Not Double.IsNaN(setMinimum) AndAlso Not Double.IsNaN(setMaximum) Then Return New Double() {setMinimum, setMaximum}
            Dim range As Double() = DataRange()
            Return New Double() {If(Double.IsNaN(setMinimum), range(0), setMinimum), If(Double.IsNaN(setMaximum), range(1), setMaximum)}
        End Function

        Public Function PixelPositionToValue(position As Double) As Double
            If area.Chart Is Nothing Then Return Double.NaN
            area.Chart.MeasureLayout()
            Return PixelToValue(position)
        End Function

        Friend Function IsPlottable(value As Double) As Boolean
            Return Not Double.IsNaN(value) AndAlso Not Double.IsInfinity(value) AndAlso (value > 0 OrElse Not IsLogarithmic)
        End Function

        ' Range of the plottable values of the series on this axis (AxisY2: series whose
        ' YAxisType is Secondary; with none, it follows AxisY).
        Private Function DataRange() As Double()
            Dim lo As Double = Double.MaxValue
            Dim hi As Double = Double.MinValue
            If area.Chart IsNot Nothing Then
                For Each series As Series In area.Chart.SeriesList
                    If kind = 0 OrElse (kind = 2) = (series.YAxisType = AxisType.Secondary) Then
                        For Each point As DataPoint In series.Points
                            Dim value As Double = If(kind = 0, point.XValue, point.YValues(0))
                            If IsPlottable(value) Then
                                lo = Math.Min(lo, value)
                                hi = Math.Max(hi, value)
                            End If
                        Next
                    End If
                Next
            End If
            If lo > hi Then
                If kind = 2 Then Return area.AxisY.Limits()
                Return If(IsLogarithmic, New Double() {1, 10}, New Double() {0, 1})
            End If
            If lo = hi Then Return If(IsLogarithmic, New Double() {lo / 10, hi * 10}, New Double() {lo - 1, hi + 1})
            Return New Double() {lo, hi}
        End Function

        Private Function Transform(value As Double) As Double
            Return If(IsLogarithmic, Math.Log10(value), value)
        End Function

        ' Sets the pixel mapping from the current view; a log axis whose view starts at or
        ' below zero starts at the smallest positive value instead.
        Friend Sub SetMapping(start As Double, length As Double)
            pixelStart = start
            pixelLength = length
            Dim view As Double() = ScaleView.View()
            Dim lo As Double = view(0)
            Dim hi As Double = view(1)
            If IsLogarithmic Then
                If lo <= 0 Then lo = DataRange()(0)
                If hi <= lo Then hi = lo * 10
            ElseIf hi = lo Then
                hi = lo + 1
            End If
            low = Transform(lo)
            high = Transform(hi)
        End Sub

        Friend Function ValueToPixel(value As Double) As Double
            Dim t As Double = (Transform(value) - low) / (high - low)
            If IsReversed Then t = 1 - t
            Return Math.Max(-1000000.0, Math.Min(1000000.0, pixelStart + t * pixelLength))
        End Function

        Friend Function PixelToValue(position As Double) As Double
            Dim t As Double = (position - pixelStart) / pixelLength
            If IsReversed Then t = 1 - t
            Dim value As Double = low + t * (high - low)
            Return If(IsLogarithmic, Math.Pow(10, value), value)
        End Function

        ' Tick values for the current view: decades on a log axis, else steps of 1, 2 or 5
        ' times a power of ten, about one per spacing pixels.
        Friend Function Ticks(spacing As Double) As List(Of Double)
            Dim result As New List(Of Double)
            Dim lo As Double = Math.Min(low, high)
            Dim hi As Double = Math.Max(low, high)
            Dim target As Double = Math.Max(2, Math.Abs(pixelLength) / spacing)
            If Not (hi > lo) OrElse Double.IsInfinity(hi - lo) Then Return result
            If IsLogarithmic Then
                Dim stepSize As Double = Math.Max(1, Math.Ceiling((hi - lo) / target))
                For d As Double = Math.Ceiling(lo / stepSize) To Math.Floor(hi / stepSize + 0.000000001)
                    result.Add(Math.Pow(10, d * stepSize))
                Next
                If result.Count = 0 Then result.AddRange({Math.Pow(10, lo), Math.Pow(10, hi)})
            Else
                Dim raw As Double = (hi - lo) / target
                Dim magnitude As Double = Math.Pow(10, Math.Floor(Math.Log10(raw)))
                Dim n As Double = raw / magnitude
                Dim stepSize As Double = If(n < 1.5, 1, If(n < 3, 2, If(n < 7, 5, 10))) * magnitude
                For k As Double = Math.Ceiling(lo / stepSize - 0.000000001) To Math.Floor(hi / stepSize + 0.000000001)
                    result.Add(If(Math.Abs(k) < 0.5, 0, k * stepSize))
                Next
            End If
            Return result
        End Function

        Friend Function FormatLabel(value As Double) As String
            Return value.ToString(LabelStyle.Format)
        End Function
    End Class

    Public Class AxisScaleView
        Private ReadOnly axis As Axis
        ' Each Zoom adds a view; ZoomReset(n) steps n views back, ZoomReset(0) all of them.
        Private ReadOnly views As New List(Of Double())

        Friend Sub New(axis As Axis)
            Me.axis = axis
        End Sub

        Public Property Zoomable As Boolean = True

        Public ReadOnly Property ViewMinimum As Double
            Get
                Return View()(0)
            End Get
        End Property

        Public ReadOnly Property ViewMaximum As Double
            Get
                Return View()(1)
            End Get
        End Property

        Friend Function View() As Double()
            Return If(views.Count > 0, views(views.Count - 1), axis.Limits())
        End Function

        Public Sub Zoom(viewStart As Double, viewEnd As Double)
            views.Add(New Double() {viewStart, viewEnd})
        End Sub

        Public Sub ZoomReset()
            ZoomReset(1)
        End Sub

        Public Sub ZoomReset(numberOfViews As Integer)
            If numberOfViews <= 0 OrElse numberOfViews >= views.Count Then
                views.Clear()
            Else
                views.RemoveRange(views.Count - numberOfViews, numberOfViews)
            End If
        End Sub
    End Class

    Public Class LabelStyle
        Public Property Format As String = ""
        Public Property Font As New Font(FontFamily.GenericSansSerif, 8)
    End Class

    Public Class Grid
        ''' <summary>
        ''' Gray in this stub, unlike the library, where grid lines default to black.
        ''' </summary>
        Public Property LineColor As Color = Color.Gray
    End Class

    Public Class AxisScrollBar
        Public Property Enabled As Boolean = True
    End Class

    Public Class ChartCursor
        Public Property SelectionColor As Color = Color.LightGray
        Public Property IsUserSelectionEnabled As Boolean
        Public Property Interval As Double = 1
    End Class

End Namespace
