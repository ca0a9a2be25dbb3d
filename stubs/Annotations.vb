' A stand-in for the chart library, written for this program (not the real library):
' annotations. They hold what is set; the chart draws each group as a line across the
' plot at the group's anchor, with its text.
Imports System.Collections.Generic
Imports System.Drawing

Namespace System.Windows.Forms.DataVisualization.Charting

    Public Class Annotation
        Public Property IsSizeAlwaysRelative As Boolean = True
    End Class

    Public Class HorizontalLineAnnotation
        Inherits Annotation
        Public Property ClipToChartArea As String = ""
        Public Property IsInfinitive As Boolean
        Public Property LineColor As Color = Color.Black
        Public Property LineDashStyle As ChartDashStyle = ChartDashStyle.Solid
        Public Property LineWidth As Integer = 1
    End Class

    Public Class TextAnnotation
        Inherits Annotation
        Public Property Text As String = ""
        Public Property ForeColor As Color = Color.Black
    End Class

    Public Class AnnotationGroup
        Inherits Annotation
        Public Property AxisX As Axis
        Public Property AxisY As Axis
        Public Property AnchorX As Double
        Public Property AnchorY As Double
        Public ReadOnly Property Annotations As New AnnotationCollection
    End Class

    Public Class AnnotationCollection
        Friend ReadOnly list As New List(Of Annotation)

        Public Sub Add(annotation As Annotation)
            list.Add(annotation)
        End Sub
    End Class

End Namespace
