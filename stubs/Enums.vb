' A stand-in for the chart library, written for this program (not the real library):
' the enumerations its code names.
Namespace System.Windows.Forms.DataVisualization.Charting

    Public Enum SeriesChartType
        Point
        FastPoint
        Line
        FastLine
        Spline
        Column
    End Enum

    Public Enum MarkerStyle
        None
        Circle
        Triangle
        Square
        Diamond
        Cross
        Star6
    End Enum

    Public Enum ChartDashStyle
        Solid
        Dash
    End Enum

    Public Enum AxisType
        Primary
        Secondary
    End Enum

    Public Enum ChartElementType
        [Nothing]
        DataPoint
        PlottingArea
    End Enum

    Public Enum LabelAutoFitStyles
        None
    End Enum

    Public Enum Docking
        Top
        Right
        Bottom
        Left
    End Enum

End Namespace
