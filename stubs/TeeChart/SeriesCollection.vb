' Stand-in for the chart library's series list: holds the chart's line series,
' tells each series which chart it belongs to, and redraws the chart on change.
Namespace Steema.TeeChart

    Public Class SeriesCollection
        Inherits Collection(Of Styles.FastLine)

        Private ReadOnly owner As TChart

        Friend Sub New(chart As TChart)
            owner = chart
        End Sub

        Protected Overrides Sub InsertItem(index As Integer, item As Styles.FastLine)
            item.Chart = owner
            MyBase.InsertItem(index, item)
            owner.Invalidate()
        End Sub

        Protected Overrides Sub RemoveItem(index As Integer)
            Me(index).Chart = Nothing
            MyBase.RemoveItem(index)
            owner.Invalidate()
        End Sub

    End Class

End Namespace
