' Stand-in for the chart library's FastLine series: a titled, coloured list of
' (x, y) points that its chart draws as one line.
Namespace Steema.TeeChart.Styles

    Public Class FastLine
        Public Title As String = ""
        Public Color As Color = Color.Red
        Public ColorEach As Boolean
        Public DrawAllPoints As Boolean
        Public TreatNulls As TreatNullsStyle
        Public ReadOnly LinePen As New ChartPen
        Public ReadOnly Marks As New SeriesMarks
        Public ReadOnly XValues As New ValueList
        Public ReadOnly YValues As New ValueList

        Friend Chart As TChart

        Public Sub Add(x As Double, y As Double, label As String)
            XValues.Add(x)
            YValues.Add(y)
            Redraw()
        End Sub

        Public Sub Clear()
            XValues.Clear()
            YValues.Clear()
            Redraw()
        End Sub

        ' Adds a copy (title and colour, no points) to the same chart.
        Public Function Clone() As FastLine
            Dim copy As New FastLine
            copy.Title = Title
            copy.Color = Color
            If Chart IsNot Nothing Then Chart.Series.Add(copy)
            Return copy
        End Function

        Private Sub Redraw()
            If Chart IsNot Nothing Then Chart.Invalidate()
        End Sub
    End Class

End Namespace
