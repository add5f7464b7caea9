' Stand-in for the chart library's TChart control: holds the chart settings and
' the line series, and paints a simple 2D or 3D line chart with a legend.
Namespace Steema.TeeChart

    Public Class TChart
        Inherits Control

        Public ReadOnly Aspect As New ChartAspect
        Public ReadOnly Axes As New ChartAxes
        Public ReadOnly Header As New ChartHeader
        Public ReadOnly Legend As New ChartLegend
        Public ReadOnly Panel As New ChartPanel
        Public ReadOnly Walls As New ChartWalls
        Public ReadOnly Series As SeriesCollection

        Private Const DepthStep As Integer = 12

        Public Sub New()
            Series = New SeriesCollection(Me)
            SetStyle(ControlStyles.OptimizedDoubleBuffer Or ControlStyles.AllPaintingInWmPaint Or
                     ControlStyles.UserPaint Or ControlStyles.ResizeRedraw, True)
        End Sub

        Protected Overrides Sub OnPaint(e As PaintEventArgs)
            Dim g As Graphics = e.Graphics
            g.SmoothingMode = SmoothingMode.AntiAlias
            g.Clear(Panel.Brush.Color)

            ' Header lines, centred at the top.
            Dim top As Single = 4
            For Each line As String In Header.Lines
                Dim size As SizeF = g.MeasureString(line, Font)
                g.DrawString(line, Font, Brushes.Black, (Width - size.Width) / 2, top)
                top += size.Height
            Next

            ' Legend at the right, one title per series in its colour.
            Dim legendWidth As Single = 0
            For Each s As Styles.FastLine In Series
                legendWidth = Math.Max(legendWidth, g.MeasureString(s.Title, Font).Width)
            Next
            If Series.Count > 0 Then legendWidth += 34
            Dim rowHeight As Single = Font.Height + 2
            Dim legendLeft As Single = Width - legendWidth - 6
            If Series.Count > 0 Then
                Dim box As New RectangleF(legendLeft, top + 10, legendWidth, rowHeight * Series.Count + 6)
                g.FillRectangle(Brushes.White, box)
                g.DrawRectangle(Pens.Gray, box.X, box.Y, box.Width, box.Height)
                For i As Integer = 0 To Series.Count - 1
                    Dim y As Single = box.Y + 3 + i * rowHeight
                    Using pen As New Pen(Series(i).Color, 2), brush As New SolidBrush(Series(i).Color)
                        g.DrawLine(pen, box.X + 4, y + rowHeight / 2, box.X + 24, y + rowHeight / 2)
                        g.DrawString(Series(i).Title, Font, brush, box.X + 28, y)
                    End Using
                Next
            End If

            ' Plot area; in 3D the back wall sits up and right by the depth.
            Dim depth As Integer = 0
            If Aspect.View3D Then depth = DepthStep * Math.Max(1, Series.Count)
            Dim labelWidth As Single = g.MeasureString("-000.0", Font).Width
            Dim plotLeft As Single = CSng(Width * Panel.MarginLeft / 100) + labelWidth
            Dim plot As New RectangleF(plotLeft, top + 10 + depth,
                                       legendLeft - 12 - depth - plotLeft, Height - top - 30 - depth)
            If plot.Width < 10 OrElse plot.Height < 10 Then Return
            Dim back As RectangleF = plot
            back.Offset(depth, -depth)

            Using wallBrush As New SolidBrush(Walls.Back.Brush.Color)
                g.FillRectangle(wallBrush, back)
            End Using
            g.DrawRectangle(Pens.Black, back.X, back.Y, back.Width, back.Height)
            If depth > 0 Then
                Dim side As PointF() = {New PointF(plot.Left, plot.Top), New PointF(back.Left, back.Top),
                                        New PointF(back.Left, back.Bottom), New PointF(plot.Left, plot.Bottom)}
                Dim floor As PointF() = {New PointF(plot.Left, plot.Bottom), New PointF(back.Left, back.Bottom),
                                         New PointF(back.Right, back.Bottom), New PointF(plot.Right, plot.Bottom)}
                Using shade As New SolidBrush(ControlPaint.Dark(Walls.Back.Brush.Color))
                    g.FillPolygon(shade, side)
                    g.FillPolygon(shade, floor)
                End Using
                g.DrawPolygon(Pens.Black, side)
                g.DrawPolygon(Pens.Black, floor)
            End If

            ' Y ticks: grid lines on the back wall, labels beside the front edge.
            Dim yMin As Double = Axes.Left.Minimum
            Dim yMax As Double = Axes.Left.Maximum
            ' The Y scale is taken only from Axes.Left.Minimum and Maximum, widened to a span of 1
            ' when they meet or cross. This stub does no automatic scaling, unlike TeeChart, whose
            ' left axis, while Automatic is on, fits itself to the series values.
            If yMax <= yMin Then yMax = yMin + 1
            For t As Integer = 0 To 5
                Dim v As Double = yMin + (yMax - yMin) * t / 5
                Dim py As Single = CSng(plot.Bottom - (v - yMin) / (yMax - yMin) * plot.Height)
                g.DrawLine(Pens.Gray, back.Left, py - depth, back.Right, py - depth)
                If depth > 0 Then g.DrawLine(Pens.Gray, plot.Left, py, back.Left, py - depth)
                Dim text As String = v.ToString("0.#")
                Dim size As SizeF = g.MeasureString(text, Font)
                g.DrawString(text, Font, Brushes.Black, plot.Left - size.Width - 2, py - size.Height / 2)
            Next

            ' X range over all points of all series.
            Dim xMin As Double = Double.MaxValue
            Dim xMax As Double = Double.MinValue
            For Each s As Styles.FastLine In Series
                For Each x As Double In s.XValues
                    xMin = Math.Min(xMin, x)
                    xMax = Math.Max(xMax, x)
                Next
            Next

            ' Each series as a polyline, the later ones further back in 3D.
            For i As Integer = Series.Count - 1 To 0 Step -1
                Dim s As Styles.FastLine = Series(i)
                Dim count As Integer = Math.Min(s.XValues.Count, s.YValues.Count)
                If count = 0 Then Continue For
                Dim offset As Integer = 0
                If depth > 0 Then offset = DepthStep * i + DepthStep \ 2
                Dim points(count - 1) As PointF
                For p As Integer = 0 To count - 1
                    Dim fx As Double = 0.5
                    If xMax > xMin Then fx = (s.XValues(p) - xMin) / (xMax - xMin)
                    Dim fy As Double = (s.YValues(p) - yMin) / (yMax - yMin)
                    points(p) = New PointF(CSng(plot.Left + fx * plot.Width + offset),
                                           CSng(plot.Bottom - fy * plot.Height - offset))
                Next
                Using pen As New Pen(s.Color, 2), brush As New SolidBrush(s.Color)
                    If count = 1 Then
                        g.FillEllipse(brush, points(0).X - 3, points(0).Y - 3, 6, 6)
                    Else
                        g.DrawLines(pen, points)
                    End If
                End Using
            Next
            MyBase.OnPaint(e)
        End Sub

    End Class

End Namespace
