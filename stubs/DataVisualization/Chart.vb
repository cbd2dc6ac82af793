' Stand-in for the .NET Framework chart control (System.Windows.Forms.DataVisualization.Charting),
' which Mono does not implement: a control that draws its title, axes, grid lines, line and area
' series and a legend from the data it is given.
Imports System.ComponentModel
Imports System.Collections.ObjectModel
Imports System.Drawing.Drawing2D

Namespace System.Windows.Forms.DataVisualization.Charting

    ''' <summary>
    ''' Repaints its chart whenever items are added or cleared.
    ''' </summary>
    Public Class ChartElementCollection(Of T)
        Inherits Collection(Of T)
        Private ReadOnly owner As Control

        Friend Sub New(owner As Control)
            Me.owner = owner
        End Sub

        Protected Overrides Sub InsertItem(index As Integer, item As T)
            MyBase.InsertItem(index, item)
            owner.Invalidate()
        End Sub

        Protected Overrides Sub ClearItems()
            MyBase.ClearItems()
            owner.Invalidate()
        End Sub
    End Class

    Public Class Chart
        Inherits Control
        Implements ISupportInitialize

        ''' <summary>
        ''' Series without a colour of their own take these eight colours by position, where the
        ''' library's default palette has other colours.
        ''' </summary>
        Private Shared ReadOnly Palette As Color() = {Color.SteelBlue, Color.OrangeRed, Color.ForestGreen,
            Color.DarkOrchid, Color.Goldenrod, Color.Teal, Color.Crimson, Color.SaddleBrown}

        Public ReadOnly Property ChartAreas As ChartElementCollection(Of ChartArea)
        Public ReadOnly Property Legends As ChartElementCollection(Of Legend)
        Public ReadOnly Property Series As ChartElementCollection(Of Series)
        ''' <summary>
        ''' Titles are plain strings here and only the first is drawn, where the library keeps Title
        ''' objects and draws each one.
        ''' </summary>
        Public ReadOnly Property Titles As ChartElementCollection(Of String)
        Public Property BorderlineWidth As Integer
        Public Property BorderlineColor As Color

        Public Sub New()
            ChartAreas = New ChartElementCollection(Of ChartArea)(Me)
            Legends = New ChartElementCollection(Of Legend)(Me)
            Series = New ChartElementCollection(Of Series)(Me)
            Titles = New ChartElementCollection(Of String)(Me)
            BackColor = Color.White
            DoubleBuffered = True
            SetStyle(ControlStyles.ResizeRedraw, True)
        End Sub

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub

        Public Sub EndInit() Implements ISupportInitialize.EndInit
            Invalidate()
        End Sub

        ''' <summary>
        ''' A series' own colour, or the palette's for its place when it has none.
        ''' </summary>
        Private Function SeriesColour(index As Integer) As Color
            Dim colour As Color = Series(index).Color
            Return If(colour.IsEmpty, Palette(index Mod Palette.Length), colour)
        End Function

        ''' <summary>
        ''' The axis's own bounds, or the data's where they are NaN, and the step between labels.
        ''' </summary>
        Private Shared Function Range(axis As Axis, values As IEnumerable(Of Double)) As Double()
            Dim min As Double = axis.Minimum
            Dim max As Double = axis.Maximum
            ' Automatic bounds are the data's own smallest and largest values, where the library
            ' rounds them out and by default starts the Y axis at zero.
            If Double.IsNaN(min) Then min = If(values.Any(), values.Min(), 0)
            If Double.IsNaN(max) Then max = If(values.Any(), values.Max(), 1)
            If max <= min Then max = min + 1
            Dim interval As Double = axis.Interval
            If Double.IsNaN(interval) OrElse interval <= 0 Then
                Dim raw As Double = (max - min) / 10
                Dim magnitude As Double = Math.Pow(10, Math.Floor(Math.Log10(raw)))
                interval = {1, 2, 5, 10}.Select(Function(f) f * magnitude).First(Function(s) s >= raw)
            End If
            Return {min, max, interval}
        End Function

        ''' <summary>
        ''' The values from min to max at each step, thinned to every k-th where there would be more
        ''' than maxCount; none where the step is not positive.
        ''' </summary>
        Private Shared Function Steps(min As Double, max As Double, interval As Double, maxCount As Integer) As List(Of Double)
            Dim values As New List(Of Double)
            If Double.IsNaN(interval) OrElse interval <= 0 OrElse (max - min) / interval > 100000 Then Return values
            Dim first As Double = Math.Ceiling(min / interval - 0.000001)
            Dim count As Integer = CInt(Math.Floor(max / interval + 0.000001) - first) + 1
            Dim k As Integer = CInt(Math.Ceiling(count / Math.Max(1, maxCount)))
            For i As Integer = 0 To count - 1 Step Math.Max(1, k)
                values.Add((first + i) * interval)
            Next
            Return values
        End Function

        Protected Overrides Sub OnPaint(e As PaintEventArgs)
            MyBase.OnPaint(e)
            If ChartAreas.Count = 0 Then Return
            Dim g As Graphics = e.Graphics
            ' Only the first chart area is drawn and every series goes on it whatever its
            ' ChartArea name, where the library draws each area with the series named for it.
            Dim area As ChartArea = ChartAreas(0)
            Dim titleHeight As Integer = If(Titles.Count > 0, Font.Height * 2, Font.Height)
            Dim plot As New Rectangle(Font.Height * 6, titleHeight, Width - Font.Height * 7, Height - titleHeight - Font.Height * 4)
            If plot.Width <= 0 OrElse plot.Height <= 0 Then Return

            Dim x = Range(area.AxisX, Series.SelectMany(Function(s) s.Points.X))
            Dim y = Range(area.AxisY, Series.SelectMany(Function(s) s.Points.Y))
            Dim toPoint = Function(px As Double, py As Double) New PointF(
                CSng(plot.Left + (px - x(0)) / (x(1) - x(0)) * plot.Width),
                CSng(plot.Bottom - (py - y(0)) / (y(1) - y(0)) * plot.Height))

            ' Grid lines: minor first, so the major ones stay on top.
            Using minorPen As New Pen(Color.Gainsboro), majorPen As New Pen(Color.Silver)
                For Each spec In {Tuple.Create(area.AxisX.MinorGrid, minorPen), Tuple.Create(area.AxisX.MajorGrid, majorPen)}
                    If Not spec.Item1.Enabled Then Continue For
                    Dim interval = If(spec.Item1.Interval > 0, spec.Item1.Interval, x(2))
                    For Each v In Steps(x(0), x(1), interval, plot.Width \ 3)
                        Dim px = toPoint(v, y(0)).X
                        g.DrawLine(spec.Item2, px, plot.Top, px, plot.Bottom)
                    Next
                Next
                For Each spec In {Tuple.Create(area.AxisY.MinorGrid, minorPen), Tuple.Create(area.AxisY.MajorGrid, majorPen)}
                    If Not spec.Item1.Enabled Then Continue For
                    Dim interval = If(spec.Item1.Interval > 0, spec.Item1.Interval, y(2))
                    For Each v In Steps(y(0), y(1), interval, plot.Height \ 3)
                        Dim py = toPoint(x(0), v).Y
                        g.DrawLine(spec.Item2, plot.Left, py, plot.Right, py)
                    Next
                Next
            End Using

            ' Series in the order added, so a later area covers an earlier one. Areas fill down to
            ' zero, or to the nearest bound when zero is off the axis.
            g.SetClip(plot)
            g.SmoothingMode = SmoothingMode.AntiAlias
            Dim baseLine As Double = Math.Min(Math.Max(0, y(0)), y(1))
            For index As Integer = 0 To Series.Count - 1
                Dim s As Series = Series(index)
                If s.Points.X.Length = 0 Then Continue For
                Dim points = s.Points.X.Select(Function(px, i) toPoint(px, s.Points.Y(i))).ToList()
                Dim colour As Color = SeriesColour(index)
                If s.ChartType = SeriesChartType.Area Then
                    points.Add(toPoint(s.Points.X.Last(), baseLine))
                    points.Insert(0, toPoint(s.Points.X.First(), baseLine))
                    Using brush As New SolidBrush(colour)
                        g.FillPolygon(brush, points.ToArray())
                    End Using
                ElseIf points.Count > 1 Then
                    Using pen As New Pen(colour, Math.Max(1, s.BorderWidth))
                        g.DrawLines(pen, points.ToArray())
                    End Using
                End If
            Next
            g.ResetClip()
            g.SmoothingMode = SmoothingMode.Default

            ' Axes, their labels and titles, and the chart's title.
            Using axisPen As New Pen(Color.Black), textBrush As New SolidBrush(ForeColor)
                g.DrawLine(axisPen, plot.Left, plot.Top, plot.Left, plot.Bottom)
                g.DrawLine(axisPen, plot.Left, plot.Bottom, plot.Right, plot.Bottom)
                Dim centred As New StringFormat With {.Alignment = StringAlignment.Center}
                Dim rightAligned As New StringFormat With {.Alignment = StringAlignment.Far, .LineAlignment = StringAlignment.Center}
                Dim labelWidth As Integer = TextRenderer.MeasureText(x(1).ToString("#,##0.##"), Font).Width
                For Each v In Steps(x(0), x(1), x(2), plot.Width \ (labelWidth + 10))
                    g.DrawString(v.ToString("#,##0.##"), Font, textBrush, toPoint(v, y(0)).X, plot.Bottom + 4, centred)
                Next
                For Each v In Steps(y(0), y(1), y(2), plot.Height \ (Font.Height + 2))
                    g.DrawString(v.ToString("#,##0.##"), Font, textBrush, New RectangleF(0, toPoint(x(0), v).Y - Font.Height, plot.Left - 4, Font.Height * 2), rightAligned)
                Next
                g.DrawString(area.AxisX.Title, Font, textBrush, plot.Left + plot.Width \ 2, plot.Bottom + Font.Height * 2, centred)
                Dim state = g.Save()
                g.TranslateTransform(Font.Height \ 2, plot.Top + plot.Height \ 2)
                g.RotateTransform(-90)
                g.DrawString(area.AxisY.Title, Font, textBrush, 0, 0, centred)
                g.Restore(state)
                If Titles.Count > 0 Then
                    Using titleFont As New Font(Font.FontFamily, Font.Size * 1.2F, FontStyle.Bold)
                        g.DrawString(Titles(0), titleFont, textBrush, Width \ 2, Font.Height \ 2, centred)
                    End Using
                End If

                ' The legend lists each series by name with its colour, at the top right.
                If Legends.Count > 0 Then
                    Dim top As Integer = plot.Top + 4
                    ' Every series is listed whatever its Legend name, inside the plot's top right
                    ' corner, where the library by default docks the legend outside the plot on
                    ' the right.
                    For index As Integer = 0 To Series.Count - 1
                        Dim s As Series = Series(index)
                        Dim colour As Color = SeriesColour(index)
                        Dim nameWidth As Integer = TextRenderer.MeasureText(s.Name, Font).Width
                        Using brush As New SolidBrush(colour)
                            g.FillRectangle(brush, plot.Right - nameWidth - 24, top + 3, 14, Font.Height - 6)
                        End Using
                        g.DrawString(s.Name, Font, textBrush, plot.Right - nameWidth - 6, top)
                        top += Font.Height
                    Next
                End If
            End Using
        End Sub

    End Class

End Namespace
