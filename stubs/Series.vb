' A stand-in for the chart library, written for this program (not the real library):
' series, their data points, the legend, and the collections that hold them.
Imports System.Collections.Generic
Imports System.Drawing

Namespace System.Windows.Forms.DataVisualization.Charting

    Public Class DataPoint
        Public Property XValue As Double
        ''' <summary>
        ''' Fixed at a single Y value in this stub, unlike the library, which sizes YValues to the
        ''' series' YValuesPerPoint.
        ''' </summary>
        Public ReadOnly Property YValues As Double() = New Double(0) {}
        Public Property Label As String = ""
    End Class

    Public Class DataPointCollection
        Implements IEnumerable(Of DataPoint)
        Private ReadOnly list As New List(Of DataPoint)

        ''' <summary>
        ''' A Sub in this stub, unlike the library, whose AddXY takes Object values and returns the
        ''' index of the new point.
        ''' </summary>
        Public Sub AddXY(xValue As Double, yValue As Double)
            Dim point As New DataPoint With {.XValue = xValue}
            point.YValues(0) = yValue
            list.Add(point)
        End Sub

        Public Sub Clear()
            list.Clear()
        End Sub

        Public ReadOnly Property Count As Integer
            Get
                Return list.Count
            End Get
        End Property

        Default Public ReadOnly Property Item(index As Integer) As DataPoint
            Get
                Return list(index)
            End Get
        End Property

        Public Function GetEnumerator() As IEnumerator(Of DataPoint) Implements IEnumerable(Of DataPoint).GetEnumerator
            Return list.GetEnumerator()
        End Function

        Private Function GetEnumerator1() As Collections.IEnumerator Implements Collections.IEnumerable.GetEnumerator
            Return list.GetEnumerator()
        End Function
    End Class

    Public Class Series
        Public Property Name As String
        Public ReadOnly Property Points As New DataPointCollection
        Public Property Color As Color = Color.Empty
        ''' <summary>
        ''' Line in this stub, unlike the library, where a new series defaults to Column.
        ''' </summary>
        Public Property ChartType As SeriesChartType = SeriesChartType.Line
        Public Property BorderWidth As Integer = 1
        Public Property BorderDashStyle As ChartDashStyle = ChartDashStyle.Solid
        Public Property MarkerStyle As MarkerStyle = MarkerStyle.None
        Public Property MarkerSize As Integer = 5
        Public Property YAxisType As AxisType = AxisType.Primary
        Public Property LegendText As String = ""
        Public Property IsVisibleInLegend As Boolean = True

        Public Overrides Function ToString() As String
            Return "Series-" & Name
        End Function
    End Class

    Public Class SeriesCollection
        Friend ReadOnly list As New List(Of Series)

        Public Function Add(name As String) As Series
            If Find(name) IsNot Nothing Then Throw New ArgumentException("A series named '" & name & "' already exists.")
            Dim series As New Series With {.Name = name}
            list.Add(series)
            Return series
        End Function

        ''' <summary>
        ''' A Sub in this stub, unlike the library, whose Remove returns whether the series was
        ''' found.
        ''' </summary>
        Public Sub Remove(series As Series)
            list.Remove(series)
        End Sub

        Public Sub Clear()
            list.Clear()
        End Sub

        Public ReadOnly Property Count As Integer
            Get
                Return list.Count
            End Get
        End Property

        Default Public ReadOnly Property Item(index As Integer) As Series
            Get
                Return list(index)
            End Get
        End Property

        Default Public ReadOnly Property Item(name As String) As Series
            Get
                Dim series As Series = Find(name)
                If series Is Nothing Then Throw New ArgumentException("No series is named '" & name & "'.")
                Return series
            End Get
        End Property

        Private Function Find(name As String) As Series
            For Each series As Series In list
                If series.Name = name Then Return series
            Next
            Return Nothing
        End Function
    End Class

    Public Class Legend
        Public Property Name As String = ""
        Public Property Font As New Font(FontFamily.GenericSansSerif, 8)
        Public Property TitleFont As New Font(FontFamily.GenericSansSerif, 8, FontStyle.Bold)
        Public Property Enabled As Boolean = True
        Public Property Docking As Docking = Docking.Right
    End Class

    Public Class LegendCollection
        Friend ReadOnly list As New List(Of Legend)

        Public Sub Add(legend As Legend)
            list.Add(legend)
        End Sub

        Default Public ReadOnly Property Item(index As Integer) As Legend
            Get
                Return list(index)
            End Get
        End Property
    End Class

End Namespace
