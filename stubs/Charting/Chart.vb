' Stand-in for System.Windows.Forms.DataVisualization.Charting, which Mono cannot run (its
' Chart.BeginInit throws NotImplementedException). Written for this program: it holds only the
' members the program uses. This file has the Chart control: layout, painting and hit testing.

Namespace System.Windows.Forms.DataVisualization.Charting

    Public Class Chart
        Inherits Control
        Implements Global.System.ComponentModel.ISupportInitialize

        Private Shared ReadOnly Palette As Color() = {
            Color.FromArgb(65, 140, 240), Color.FromArgb(252, 180, 65), Color.FromArgb(224, 64, 10),
            Color.FromArgb(5, 100, 146), Color.FromArgb(191, 191, 191), Color.FromArgb(26, 59, 105),
            Color.FromArgb(255, 227, 130), Color.FromArgb(18, 156, 221), Color.FromArgb(202, 107, 75),
            Color.FromArgb(0, 92, 219)}

        Private ReadOnly _areas As ChartAreaCollection
        Private ReadOnly _series As SeriesCollection
        Private ReadOnly _legends As LegendCollection
        Private _tip As Global.System.Windows.Forms.ToolTip
        Private _tipText As String = ""

        Public Sub New()
            _areas = New ChartAreaCollection(Me)
            _series = New SeriesCollection(Me)
            _legends = New LegendCollection(Me)
            SetStyle(ControlStyles.OptimizedDoubleBuffer Or ControlStyles.AllPaintingInWmPaint Or
                     ControlStyles.UserPaint Or ControlStyles.ResizeRedraw, True)
        End Sub

        Public ReadOnly Property ChartAreas As ChartAreaCollection
            Get
                Return _areas
            End Get
        End Property
        Public ReadOnly Property Series As SeriesCollection
            Get
                Return _series
            End Get
        End Property
        Public ReadOnly Property Legends As LegendCollection
            Get
                Return _legends
            End Get
        End Property

        Public Sub BeginInit() Implements Global.System.ComponentModel.ISupportInitialize.BeginInit
        End Sub
        Public Sub EndInit() Implements Global.System.ComponentModel.ISupportInitialize.EndInit
            Invalidate()
        End Sub

        ' The area a series draws in: the one it names, or the first area when it names none.
        Friend Function AreaOf(s As Series) As ChartArea
            If s.ChartArea = "" Then Return If(_areas.Count > 0, _areas(0), Nothing)
            Return _areas.Find(s.ChartArea)
        End Function

        Private Function SeriesColor(s As Series) As Color
            If Not s.Color.IsEmpty Then Return s.Color
            Return Palette(Math.Max(0, _series.IndexOf(s)) Mod Palette.Length)
        End Function

        Private Function PointColor(s As Series, p As DataPoint) As Color
            Return If(p.Color.IsEmpty, SeriesColor(s), p.Color)
        End Function

        ' ---- Layout -------------------------------------------------------------------------

        Private Function LegendWidth() As Integer
            If _legends.Count = 0 OrElse _series.Count = 0 Then Return 0
            Dim w As Integer = 0
            For Each s As Series In _series
                w = Math.Max(w, TextRenderer.MeasureText(If(s.Name, ""), Font).Width)
            Next
            Return w + 36
        End Function

        ' Sets each area's AreaRect and PlotRect from the current client size.
        Friend Sub ComputeLayout()
            Dim cw As Single = ClientSize.Width, ch As Single = ClientSize.Height
            Dim autoWidth As Single = Math.Max(1, cw - LegendWidth())
            Dim autoCount As Integer = 0
            For Each a As ChartArea In _areas
                If a.Position.Auto Then autoCount += 1
            Next
            Dim k As Integer = 0
            For Each a As ChartArea In _areas
                Dim r As RectangleF
                If a.Position.Auto Then
                    Dim h As Single = ch / autoCount
                    r = New RectangleF(0, k * h, autoWidth, h)
                    k += 1
                Else
                    Dim p As ElementPosition = a.Position
                    r = New RectangleF(p.X * cw / 100, p.Y * ch / 100, p.Width * cw / 100, p.Height * ch / 100)
                End If
                a.AreaRect = r
                Dim left As Single = If(a.AxisY.LabelStyle.Enabled, 50, 8) + If(a.AxisY.Title = "", 0, 18)
                Dim bottom As Single = If(a.AxisX.LabelStyle.Enabled, 20, 8) + If(a.AxisX.Title = "", 0, 16)
                a.PlotRect = New RectangleF(r.Left + left, r.Top + 6,
                                            Math.Max(1, r.Width - left - 10), Math.Max(1, r.Height - 6 - bottom))
            Next
            For Each a As ChartArea In _areas
                Dim t As ChartArea = If(a.AlignWithChartArea = "", Nothing, _areas.Find(a.AlignWithChartArea))
                If t Is Nothing OrElse t Is a Then Continue For
                a.PlotRect = New RectangleF(t.PlotRect.X, a.PlotRect.Y, t.PlotRect.Width, a.PlotRect.Height)
            Next
        End Sub

        ' ---- Painting -----------------------------------------------------------------------

        Protected Overrides Sub OnPaint(e As PaintEventArgs)
            Dim g As Graphics = e.Graphics
            g.Clear(BackColor)
            ComputeLayout()
            For Each a As ChartArea In _areas
                DrawArea(g, a)
            Next
            g.SmoothingMode = Global.System.Drawing.Drawing2D.SmoothingMode.AntiAlias
            For Each s As Series In _series
                DrawSeries(g, s)
            Next
            g.SmoothingMode = Global.System.Drawing.Drawing2D.SmoothingMode.None
            DrawLegend(g)
            MyBase.OnPaint(e)
        End Sub

        Private Shared Function FormatValue(v As Double, st As Double) As String
            Dim decimals As Integer = Math.Max(0, Math.Min(10, CInt(Math.Ceiling(-Math.Log10(st))) + 1))
            Return Math.Round(v, decimals).ToString("0.##########")
        End Function

        Private Sub DrawArea(g As Graphics, a As ChartArea)
            Dim r As RectangleF = a.PlotRect
            g.FillRectangle(Brushes.White, r)
            Dim xmn, xmx, ymn, ymx, first As Double
            a.AxisX.GetRange(xmn, xmx)
            a.AxisY.GetRange(ymn, ymx)
            Using grid As New Pen(Color.FromArgb(220, 220, 220)), tick As New Pen(Color.Gray),
                  text As New SolidBrush(ForeColor)
                Dim right As New StringFormat() With {.Alignment = StringAlignment.Far, .LineAlignment = StringAlignment.Center}
                Dim center As New StringFormat() With {.Alignment = StringAlignment.Center, .LineAlignment = StringAlignment.Near}
                ' Vertical grid lines and X labels.
                Dim st As Double = a.AxisX.GridStep(xmn, xmx, first)
                Dim v As Double = first
                While v <= xmx + st * 0.000000001
                    Dim x As Single = a.AxisX.ToPixel(v, xmn, xmx)
                    g.DrawLine(grid, x, r.Top, x, r.Bottom)
                    If a.AxisX.MajorTickMark.Enabled Then g.DrawLine(tick, x, r.Bottom, x, r.Bottom + 4)
                    If a.AxisX.LabelStyle.Enabled Then g.DrawString(FormatValue(v, st), Font, text, x, r.Bottom + 4, center)
                    v += st
                End While
                ' Horizontal grid lines and Y labels.
                st = a.AxisY.GridStep(ymn, ymx, first)
                v = first
                While v <= ymx + st * 0.000000001
                    Dim y As Single = a.AxisY.ToPixel(v, ymn, ymx)
                    g.DrawLine(grid, r.Left, y, r.Right, y)
                    If a.AxisY.MajorTickMark.Enabled Then g.DrawLine(tick, r.Left - 4, y, r.Left, y)
                    If a.AxisY.LabelStyle.Enabled Then g.DrawString(FormatValue(v, st), Font, text, r.Left - 5, y, right)
                    v += st
                End While
                ' Titles: X centred under the labels, Y turned up the left side of the area.
                If a.AxisX.Title <> "" Then
                    Dim ty As Single = r.Bottom + If(a.AxisX.LabelStyle.Enabled, 18, 4)
                    g.DrawString(a.AxisX.Title, Font, text, r.Left + r.Width / 2, ty, center)
                End If
                If a.AxisY.Title <> "" Then
                    Dim state = g.Save()
                    g.TranslateTransform(a.AreaRect.Left + 2, r.Top + r.Height / 2)
                    g.RotateTransform(-90)
                    g.DrawString(a.AxisY.Title, Font, text, 0, 0, center)
                    g.Restore(state)
                End If
            End Using
            If a.BorderWidth > 0 Then
                Using border As New Pen(If(a.BorderColor.IsEmpty, Color.Gray, a.BorderColor), a.BorderWidth)
                    g.DrawRectangle(border, r.X, r.Y, r.Width, r.Height)
                End Using
            End If
        End Sub

        Private Sub DrawSeries(g As Graphics, s As Series)
            Dim a As ChartArea = AreaOf(s)
            Dim n As Integer = s.Points.Count
            If a Is Nothing OrElse n = 0 Then Return
            Dim xmn, xmx, ymn, ymx As Double
            a.AxisX.GetRange(xmn, xmx)
            a.AxisY.GetRange(ymn, ymx)
            Dim pts(n - 1) As PointF
            Dim ok(n - 1) As Boolean
            For i As Integer = 0 To n - 1
                Dim p As DataPoint = s.Points(i)
                ok(i) = Not (Double.IsNaN(p.XValue) OrElse Double.IsNaN(p.YValue))
                If ok(i) Then pts(i) = New PointF(a.AxisX.ToPixel(p.XValue, xmn, xmx), a.AxisY.ToPixel(p.YValue, ymn, ymx))
            Next
            Dim oldClip As Region = g.Clip
            g.SetClip(a.PlotRect)

            ' Lines: runs of segments with the same colour and width go in one DrawLines call.
            If s.ChartType <> SeriesChartType.Point Then
                Dim run As New List(Of PointF)
                Dim runColor As Color = Color.Empty
                Dim runWidth As Integer = 0
                For i As Integer = 1 To n - 1
                    Dim p As DataPoint = s.Points(i)
                    Dim c As Color = PointColor(s, p)
                    Dim w As Integer = p.BorderWidth
                    If Not ok(i) OrElse Not ok(i - 1) OrElse w <= 0 Then
                        FlushRun(g, run, runColor, runWidth)
                        Continue For
                    End If
                    If run.Count = 0 OrElse c <> runColor OrElse w <> runWidth Then
                        FlushRun(g, run, runColor, runWidth)
                        run.Add(pts(i - 1))
                        runColor = c : runWidth = w
                    End If
                    If s.ChartType = SeriesChartType.StepLine Then run.Add(New PointF(pts(i).X, pts(i - 1).Y))
                    run.Add(pts(i))
                Next
                FlushRun(g, run, runColor, runWidth)
            End If

            ' Markers and labels.
            Using text As New SolidBrush(ForeColor)
                Dim above As New StringFormat() With {.Alignment = StringAlignment.Center, .LineAlignment = StringAlignment.Far}
                For i As Integer = 0 To n - 1
                    If Not ok(i) Then Continue For
                    Dim p As DataPoint = s.Points(i)
                    Dim style As MarkerStyle = p.MarkerStyle
                    If style = MarkerStyle.None AndAlso s.ChartType = SeriesChartType.Point Then style = MarkerStyle.Circle
                    If style <> MarkerStyle.None Then
                        DrawMarker(g, style, pts(i), p.MarkerSize, If(p.MarkerColor.IsEmpty, PointColor(s, p), p.MarkerColor))
                    End If
                    ' A label is drawn exactly as written. The library would first replace
                    ' keywords such as #VALY with the point's values, and this stub does not.
                    Dim label As String = p.Label
                    If label = "" AndAlso p.IsValueShownAsLabel Then label = p.YValue.ToString("0.###")
                    If label <> "" Then
                        g.DrawString(label, Font, text, pts(i).X, pts(i).Y - Math.Max(p.MarkerSize, 4) / 2.0F - 1, above)
                    End If
                Next
            End Using
            g.Clip = oldClip
        End Sub

        Private Shared Sub FlushRun(g As Graphics, run As List(Of PointF), c As Color, w As Integer)
            If run.Count >= 2 Then
                Using pen As New Pen(c, w)
                    pen.LineJoin = Global.System.Drawing.Drawing2D.LineJoin.Round
                    g.DrawLines(pen, run.ToArray())
                End Using
            End If
            run.Clear()
        End Sub

        Private Shared Sub DrawMarker(g As Graphics, style As MarkerStyle, c As PointF, size As Integer, col As Color)
            Dim r As Single = Math.Max(1, size) / 2.0F
            Using b As New SolidBrush(col)
                Select Case style
                    Case MarkerStyle.Square
                        g.FillRectangle(b, c.X - r, c.Y - r, 2 * r, 2 * r)
                    Case MarkerStyle.Circle
                        g.FillEllipse(b, c.X - r, c.Y - r, 2 * r, 2 * r)
                    Case MarkerStyle.Diamond
                        g.FillPolygon(b, {New PointF(c.X, c.Y - r), New PointF(c.X + r, c.Y),
                                          New PointF(c.X, c.Y + r), New PointF(c.X - r, c.Y)})
                    Case MarkerStyle.Triangle
                        g.FillPolygon(b, {New PointF(c.X, c.Y - r), New PointF(c.X + r, c.Y + r),
                                          New PointF(c.X - r, c.Y + r)})
                    Case MarkerStyle.Cross
                        Dim t As Single = Math.Max(1, r / 3)
                        g.FillRectangle(b, c.X - r, c.Y - t, 2 * r, 2 * t)
                        g.FillRectangle(b, c.X - t, c.Y - r, 2 * t, 2 * r)
                    Case MarkerStyle.Star4 : g.FillPolygon(b, StarPoints(c, r, 4))
                    Case MarkerStyle.Star5 : g.FillPolygon(b, StarPoints(c, r, 5))
                    Case MarkerStyle.Star6 : g.FillPolygon(b, StarPoints(c, r, 6))
                    Case MarkerStyle.Star10 : g.FillPolygon(b, StarPoints(c, r, 10))
                End Select
            End Using
        End Sub

        Private Shared Function StarPoints(c As PointF, r As Single, tips As Integer) As PointF()
            Dim pts(2 * tips - 1) As PointF
            Dim inner As Single = If(tips >= 10, 0.7F, 0.45F) * r
            For i As Integer = 0 To 2 * tips - 1
                Dim ang As Double = -Math.PI / 2 + i * Math.PI / tips
                Dim rad As Single = If(i Mod 2 = 0, r, inner)
                pts(i) = New PointF(CSng(c.X + rad * Math.Cos(ang)), CSng(c.Y + rad * Math.Sin(ang)))
            Next
            Return pts
        End Function

        Private Sub DrawLegend(g As Graphics)
            Dim w As Integer = LegendWidth()
            If w = 0 Then Return
            Dim rowH As Integer = Font.Height + 4
            Dim box As New Rectangle(ClientSize.Width - w + 4, 6, w - 10, rowH * _series.Count + 6)
            g.FillRectangle(Brushes.White, box)
            g.DrawRectangle(Pens.Gray, box)
            Using text As New SolidBrush(Color.Black)
                For i As Integer = 0 To _series.Count - 1
                    Dim s As Series = _series(i)
                    Dim y As Integer = box.Top + 3 + i * rowH
                    Using b As New SolidBrush(SeriesColor(s))
                        g.FillRectangle(b, box.Left + 5, y + rowH \ 2 - 3, 14, 6)
                    End Using
                    g.DrawString(If(s.Name, ""), Font, text, box.Left + 23, y + 2)
                Next
            End Using
        End Sub

        ' ---- Hit testing ----------------------------------------------------------------------

        ' The nearest data point within max(MarkerSize, 6) pixels, else the plot area under
        ' (x, y), else nothing.
        Public Function HitTest(x As Integer, y As Integer) As HitTestResult
            ' Differs from the library, which reports whatever element is drawn under the pixel,
            ' such as axes, labels, grid lines and legend items. This stub returns only one of
            ' three results: the nearest point within max(MarkerSize, 6) pixels (even when its
            ' marker is not under the mouse), else the plot area, else nothing.
            ComputeLayout()
            Dim best As DataPoint = Nothing
            Dim bestD As Double = Double.MaxValue
            For Each s As Series In _series
                Dim a As ChartArea = AreaOf(s)
                If a Is Nothing Then Continue For
                Dim xmn, xmx, ymn, ymx As Double
                a.AxisX.GetRange(xmn, xmx)
                a.AxisY.GetRange(ymn, ymx)
                Dim inside As RectangleF = RectangleF.Inflate(a.PlotRect, 1, 1)
                For Each p As DataPoint In s.Points
                    If Double.IsNaN(p.XValue) OrElse Double.IsNaN(p.YValue) Then Continue For
                    Dim px As Single = a.AxisX.ToPixel(p.XValue, xmn, xmx)
                    Dim py As Single = a.AxisY.ToPixel(p.YValue, ymn, ymx)
                    If Not inside.Contains(px, py) Then Continue For
                    Dim d As Double = Math.Sqrt((px - x) ^ 2 + (py - y) ^ 2)
                    If d <= Math.Max(p.MarkerSize, 6) AndAlso d < bestD Then best = p : bestD = d
                Next
            Next
            If best IsNot Nothing Then Return New HitTestResult(ChartElementType.DataPoint, best)
            For Each a As ChartArea In _areas
                If a.PlotRect.Contains(x, y) Then Return New HitTestResult(ChartElementType.PlottingArea, a)
            Next
            Return New HitTestResult(ChartElementType.Nothing, Nothing)
        End Function

        ' Shows a point's ToolTip while the mouse rests on it.
        Protected Overrides Sub OnMouseMove(e As MouseEventArgs)
            MyBase.OnMouseMove(e)
            Dim text As String = ""
            Dim hit As HitTestResult = HitTest(e.X, e.Y)
            ' The ToolTip text is shown exactly as written. The library would first replace
            ' keywords such as #VALX and #VALY with the point's values.
            If hit.ChartElementType = ChartElementType.DataPoint Then text = If(CType(hit.Object, DataPoint).ToolTip, "")
            If text = _tipText Then Return
            _tipText = text
            If _tip Is Nothing Then _tip = New Global.System.Windows.Forms.ToolTip()
            _tip.SetToolTip(Me, text)
        End Sub

        Protected Overrides Sub Dispose(disposing As Boolean)
            If disposing AndAlso _tip IsNot Nothing Then _tip.Dispose() : _tip = Nothing
            MyBase.Dispose(disposing)
        End Sub
    End Class

End Namespace
