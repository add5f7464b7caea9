' Stand-in for the chart library's ChartController toolbar: a tool strip with a
' single "3D" button that switches the linked chart between 2D and 3D.
Namespace Steema.TeeChart

    Public Enum ControllerButtonSize
        Small
    End Enum

    Public Class ChartController
        Inherits ToolStrip

        Public Chart As TChart
        Public ButtonSize As ControllerButtonSize
        Public LabelValues As Boolean

        Public Sub New()
            MyBase.New()
            Dim button As New ToolStripButton("3D")
            button.Tag = "bView3D"
            Items.Add(button)
        End Sub

        Protected Overrides Sub OnItemClicked(e As ToolStripItemClickedEventArgs)
            If Chart IsNot Nothing AndAlso e.ClickedItem.Tag.ToString = "bView3D" Then
                Chart.Aspect.View3D = Not Chart.Aspect.View3D
                Chart.Invalidate()
            End If
            MyBase.OnItemClicked(e)
        End Sub

    End Class

End Namespace
