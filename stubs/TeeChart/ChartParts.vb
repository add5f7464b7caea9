' Stand-in for the chart library's chart settings objects (aspect, axes, header,
' legend, panel, walls, brush, pen) and the enums the program sets on them.
Namespace Steema.TeeChart

    ''' <summary>
    ''' Holds only Series, where the library's LegendStyles also offers Auto, Values, LastValues and
    ''' Palette.
    ''' </summary>
    Public Enum LegendStyles
        Series
    End Enum

    Public Class ChartAspect
        Public View3D As Boolean
        Public ZOffset As Double
    End Class

    Public Class AxisLabels
        Public Angle As Integer
        Public DateTimeFormat As String
        Public RoundFirstLabel As Boolean
    End Class

    ''' <summary>
    ''' Plain fields, so setting one never repaints the chart, unlike the library's properties.
    ''' </summary>
    Public Class ChartAxis
        Public ReadOnly Labels As New AxisLabels
        Public Automatic As Boolean
        Public AutomaticMaximum As Boolean
        Public AutomaticMinimum As Boolean
        Public Maximum As Double = 100.0R
        Public Minimum As Double = 0.0R
        Public Visible As Boolean = True
    End Class

    Public Class ChartAxes
        Public ReadOnly Bottom As New ChartAxis
        Public ReadOnly Left As New ChartAxis
        Public ReadOnly Right As New ChartAxis
    End Class

    Public Class ChartHeader
        Public Lines As String() = New String() {}
    End Class

    Public Class ChartLegend
        Public CheckBoxes As Boolean
        Public LegendStyle As LegendStyles
    End Class

    Public Class ChartGradient
        Public Visible As Boolean
    End Class

    Public Class ChartBrush
        Public Color As Color = Color.White
        Public ReadOnly Gradient As New ChartGradient
    End Class

    Public Class ChartPen
        Public Color As Color = Color.Black
    End Class

    Public Class ChartPanel
        Public ReadOnly Brush As New ChartBrush
        Public MarginLeft As Double
    End Class

    Public Class ChartWall
        Public ReadOnly Brush As New ChartBrush
    End Class

    Public Class ChartWalls
        Public ReadOnly Back As New ChartWall
    End Class

End Namespace
