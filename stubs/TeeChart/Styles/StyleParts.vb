' Stand-in for the chart library's series helpers: the value lists, the marks
' and callout settings, and the enums the program sets on a line series.
Namespace Steema.TeeChart.Styles

    Public Enum ArrowHeadStyles
        None
    End Enum

    Public Enum PointerStyles
        Rectangle
    End Enum

    Public Enum TreatNullsStyle
        DoNotPaint
    End Enum

    Public Enum ValueListOrder
        Ascending
    End Enum

    Public Class ValueList
        Inherits List(Of Double)

        Public DataMember As String
        Public DateTime As Boolean
        Public Order As ValueListOrder
    End Class

    Public Class MarksCallout
        Public ArrowHead As ArrowHeadStyles
        Public ArrowHeadSize As Integer
        Public ReadOnly Brush As New ChartBrush
        Public Distance As Integer
        Public Draw3D As Boolean
        Public Length As Integer
        Public Style As PointerStyles
    End Class

    Public Class SeriesMarks
        Public ReadOnly Callout As New MarksCallout
    End Class

End Namespace
