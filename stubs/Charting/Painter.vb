' Stand-in for System.Windows.Forms.DataVisualization.Charting (the framework's chart control): the
' drawing of one chart area - scales, grids, interlaced bands, strip lines, axis labels and titles,
' and the series as lines, splines, points, columns and areas, with their point labels.
Imports System.Drawing.Drawing2D

Namespace System.Windows.Forms.DataVisualization.Charting

    Friend NotInheritable Class ChartPainter

        Private Class Scale
            Public Min, Max, Interval As Double, IsLog As Boolean, LogBase As Double = 10
            Public Months As Integer ' a date axis with IntervalType Months: ticks on the first of every n-th month
            Public Function T(v As Double) As Double
                If Not IsLog Then Return v
                Return If(v > 0, Math.Log(v) / Math.Log(LogBase), Min)
            End Function
        End Class

        Private Shared Function NiceStep(range As Double, count As Integer) As Double
            If range <= 0 OrElse Double.IsNaN(range) Then Return 1
            Dim rough = range / Math.Max(1, count)
            Dim p = Math.Pow(10, Math.Floor(Math.Log10(rough)))
            For Each m In {1.0, 2.0, 5.0, 10.0}
                If rough <= m * p Then Return m * p
            Next
            Return 10 * p
        End Function

        Private Shared Function MakeScale(ax As Axis, dataMin As Double, dataMax As Double, pixels As Single, pad As Double, fromZero As Boolean) As Scale
            Dim s As New Scale With {.IsLog = ax.IsLogarithmic, .LogBase = If(ax.LogarithmBase > 1, ax.LogarithmBase, 10)}
            If s.IsLog Then
                dataMin = If(dataMin > 0, dataMin, 1) : dataMax = If(dataMax > 0, dataMax, 10)
                s.Min = If(Double.IsNaN(ax.Minimum), Math.Floor(s.T(dataMin)), s.T(ax.Minimum))
                s.Max = If(Double.IsNaN(ax.Maximum), Math.Ceiling(s.T(dataMax)), s.T(ax.Maximum))
                If s.Max <= s.Min Then s.Max = s.Min + 1
                ' The logarithmic scale always steps one decade in this stub and ignores the axis
                ' Interval, unlike the chart control, which honors an Interval set on a
                ' logarithmic axis.
                s.Interval = 1
                Return s
            End If
            If fromZero AndAlso ax.IsStartedFromZero Then
                If dataMin > 0 Then dataMin = 0
                If dataMax < 0 Then dataMax = 0
            End If
            If dataMax <= dataMin Then dataMax = dataMin + 1
            Dim count = Math.Max(2, CInt(pixels / If(ax.IntervalAutoMode = IntervalAutoMode.VariableCount, 45, 60)))
            Dim stp = If(ax.Interval > 0, ax.Interval, NiceStep(dataMax - dataMin + 2 * pad, count))
            s.Min = If(Double.IsNaN(ax.Minimum), If(pad > 0, dataMin - pad, Math.Floor(dataMin / stp) * stp), ax.Minimum)
            s.Max = If(Double.IsNaN(ax.Maximum), If(pad > 0, dataMax + pad, Math.Ceiling(dataMax / stp) * stp), ax.Maximum)
            If s.Max <= s.Min Then s.Max = s.Min + stp
            s.Interval = stp
            Return s
        End Function

        Private Shared Function Ticks(s As Scale, interval As Double) As List(Of Double)
            Dim l As New List(Of Double)
            If s.Months > 0 Then
                Dim m = DateTime.FromOADate(s.Min).Date
                m = New DateTime(m.Year, m.Month, 1).AddMonths(If(m.Day = 1, 0, 1))
                Do While m.ToOADate() <= s.Max
                    l.Add(m.ToOADate()) : m = m.AddMonths(s.Months)
                Loop
                Return l
            End If
            If interval <= 0 Then Return l
            Dim first = Math.Ceiling(s.Min / interval - 0.000001) * interval
            If (s.Max - first) / interval > 2000 Then Return l
            Dim v = first
            Do While v <= s.Max + interval * 0.000001
                l.Add(v) : v += interval
            Loop
            Return l
        End Function

        Private Shared Function Fmt(v As Double, s As Scale, style As LabelStyle, isDate As Boolean) As String
            If s.IsLog Then v = Math.Pow(s.LogBase, v)
            If isDate Then
                Dim d = DateTime.FromOADate(v)
                If style.Format <> "" Then Return d.ToString(style.Format)
                Return d.ToString(If(s.Max - s.Min <= 2, "HH:mm", If(s.Max - s.Min <= 400, "dd.MM.", "MM.yyyy")))
            End If
            If style.Format <> "" Then Return v.ToString(style.Format)
            Return Math.Round(v, 10).ToString("G10")
        End Function

        Private Shared Function MakePen(c As Color, width As Integer, dash As ChartDashStyle) As Pen
            Dim p As New Pen(c, Math.Max(1, width))
            Select Case dash
                Case ChartDashStyle.Dash : p.DashStyle = DashStyle.Dash
                Case ChartDashStyle.DashDot : p.DashStyle = DashStyle.DashDot
                Case ChartDashStyle.DashDotDot : p.DashStyle = DashStyle.DashDotDot
                Case ChartDashStyle.Dot : p.DashStyle = DashStyle.Dot
            End Select
            Return p
        End Function

        Private Shared Function IsColumn(t As SeriesChartType) As Boolean
            Return t = SeriesChartType.Column OrElse t = SeriesChartType.Bar OrElse t = SeriesChartType.StackedColumn OrElse t = SeriesChartType.Pie
        End Function

        Friend Shared Sub DrawArea(g As Graphics, chart As Chart, area As ChartArea, series As List(Of Series), r As RectangleF)
            Dim font = area.AxisX.LabelStyle.Font
            Dim pts = series.SelectMany(Function(s) s.Points.Where(Function(q) Not q.IsEmpty)).ToList()
            Dim isDate = series.Any(Function(s) s.XIsDate OrElse s.XValueType = ChartValueType.Date OrElse s.XValueType = ChartValueType.DateTime OrElse s.XValueType = ChartValueType.Time)
            Dim hasCol = series.Any(Function(s) IsColumn(s.ChartType))
            Dim xs = pts.Select(Function(q) q.XValue).Distinct().OrderBy(Function(x) x).ToList()
            Dim minStep = 1.0
            For i = 1 To xs.Count - 1
                If i = 1 OrElse xs(i) - xs(i - 1) < minStep Then minStep = xs(i) - xs(i - 1)
            Next
            If minStep <= 0 Then minStep = 1
            Dim xMin = If(xs.Count > 0, xs.First, 0), xMax = If(xs.Count > 0, xs.Last, 1)
            Dim yMin = If(pts.Count > 0, pts.Min(Function(q) q.YValues(0)), 0), yMax = If(pts.Count > 0, pts.Max(Function(q) q.YValues(0)), 1)

            ' margins: first a guess, then from the label sizes
            Dim fh = g.MeasureString("0", font).Height
            Dim ys = MakeScale(area.AxisY, yMin, yMax, r.Height - 3 * fh, 0, True)
            Dim yLabels = Ticks(ys, ys.Interval).Select(Function(v) Fmt(v, ys, area.AxisY.LabelStyle, False)).ToList()
            Dim left = r.X + 4 + If(yLabels.Count > 0, yLabels.Max(Function(t) g.MeasureString(t, font).Width), 0) + If(area.AxisY.Title <> "", fh + 4, 0)
            Dim bottom = r.Bottom - fh - 6 - If(area.AxisX.Title <> "", fh + 4, 0)
            Dim p As New RectangleF(left, r.Y + fh / 2, Math.Max(10, r.Right - left - fh), Math.Max(10, bottom - r.Y - fh / 2))
            Dim pad = If(area.AxisX.IsMarginVisible AndAlso xs.Count > 0, If(hasCol, minStep * 0.5, If(isDate, 0, minStep)), 0)
            Dim xsc = MakeScale(area.AxisX, xMin, xMax, p.Width, pad, False)
            If isDate AndAlso area.AxisX.Interval <= 0 AndAlso xsc.Max - xsc.Min > 2 Then xsc.Interval = Math.Max(1, NiceStep(xsc.Max - xsc.Min, CInt(p.Width / 70)))
            If isDate AndAlso area.AxisX.Interval <= 0 AndAlso xsc.Max - xsc.Min <= 2 Then xsc.Interval = {1, 2, 3, 4, 6, 12, 24}.Select(Function(h) h / 24.0).Where(Function(st) (xsc.Max - xsc.Min) / st <= p.Width / 70).DefaultIfEmpty(1).First()
            If isDate AndAlso area.AxisX.IntervalType = DateTimeIntervalType.Months Then xsc.Months = Math.Max(1, CInt(area.AxisX.Interval))
            ys = MakeScale(area.AxisY, yMin, yMax, p.Height, 0, True)

            Dim px As Func(Of Double, Single) = Function(x) CSng(p.Left + (xsc.T(x) - xsc.Min) / (xsc.Max - xsc.Min) * p.Width)
            Dim py As Func(Of Double, Single) = Function(y) CSng(p.Bottom - (ys.T(y) - ys.Min) / (ys.Max - ys.Min) * p.Height)
            Dim rawX As Func(Of Double, Single) = Function(x) CSng(p.Left + (x - xsc.Min) / (xsc.Max - xsc.Min) * p.Width)
            Dim rawY As Func(Of Double, Single) = Function(y) CSng(p.Bottom - (y - ys.Min) / (ys.Max - ys.Min) * p.Height)

            Using b As New SolidBrush(area.BackColor)
                g.FillRectangle(b, p)
            End Using
            Dim oldClip = g.Clip
            g.SetClip(p, CombineMode.Intersect)
            ' interlaced bands (zebra)
            For Each pair In {Tuple.Create(area.AxisY, ys, True), Tuple.Create(area.AxisX, xsc, False)}
                If Not pair.Item1.IsInterlaced Then Continue For
                Using b As New SolidBrush(If(pair.Item1.InterlacedColor.IsEmpty, Color.FromArgb(235, 235, 235), pair.Item1.InterlacedColor))
                    Dim t = Ticks(pair.Item2, pair.Item2.Interval)
                    For i = 0 To t.Count - 2 Step 2
                        If pair.Item3 Then
                            g.FillRectangle(b, p.Left, rawY(t(i + 1)), p.Width, rawY(t(i)) - rawY(t(i + 1)))
                        Else
                            g.FillRectangle(b, rawX(t(i)), p.Top, rawX(t(i + 1)) - rawX(t(i)), p.Height)
                        End If
                    Next
                End Using
            Next
            ' grids
            For Each pair In {Tuple.Create(area.AxisY, ys, True), Tuple.Create(area.AxisX, xsc, False)}
                For Each gr In {pair.Item1.MinorGrid, pair.Item1.MajorGrid}
                    If Not gr.Enabled OrElse Not pair.Item1.Enabled Then Continue For
                    Dim iv = If(gr.Interval > 0, gr.Interval, pair.Item2.Interval)
                    If gr Is pair.Item1.MinorGrid AndAlso gr.Interval <= 0 Then iv = pair.Item2.Interval / 5
                    ' Minor grid lines always use a fixed light gray in this stub and ignore the
                    ' grid's LineColor, while the chart control applies LineColor to minor grids
                    ' as well.
                    Using pen = MakePen(If(gr Is pair.Item1.MinorGrid, Color.FromArgb(210, 210, 210), gr.LineColor), gr.LineWidth, gr.LineDashStyle)
                        For Each v In Ticks(pair.Item2, iv)
                            If pair.Item3 Then g.DrawLine(pen, p.Left, rawY(v), p.Right, rawY(v)) Else g.DrawLine(pen, rawX(v), p.Top, rawX(v), p.Bottom)
                        Next
                    End Using
                Next
            Next
            ' strip lines
            For Each pair In {Tuple.Create(area.AxisY, ys, True), Tuple.Create(area.AxisX, xsc, False)}
                For Each sl In pair.Item1.StripLines
                    Dim positions As New List(Of Double)
                    If sl.Interval > 0 Then
                        Dim v = pair.Item2.Min + sl.IntervalOffset
                        Do While v <= pair.Item2.Max AndAlso positions.Count < 2000
                            positions.Add(v) : v += sl.Interval
                        Loop
                    Else
                        positions.Add(sl.IntervalOffset)
                    End If
                    For Each v In positions
                        Dim band As RectangleF
                        If pair.Item3 Then
                            band = RectangleF.FromLTRB(p.Left, py(v + sl.StripWidth), p.Right, py(v))
                        Else
                            band = RectangleF.FromLTRB(px(v), p.Top, px(v + sl.StripWidth), p.Bottom)
                        End If
                        If sl.StripWidth > 0 AndAlso Not sl.BackColor.IsEmpty Then
                            Using b As New SolidBrush(sl.BackColor)
                                g.FillRectangle(b, band)
                            End Using
                        End If
                        If sl.StripWidth = 0 OrElse Not sl.BorderColor.IsEmpty Then
                            Using pen = MakePen(If(sl.BorderColor.IsEmpty, Color.Black, sl.BorderColor), sl.BorderWidth, sl.BorderDashStyle)
                                If pair.Item3 Then g.DrawLine(pen, p.Left, band.Bottom, p.Right, band.Bottom) Else g.DrawLine(pen, band.Left, p.Top, band.Left, p.Bottom)
                            End Using
                        End If
                        If sl.Text <> "" Then
                            Using b As New SolidBrush(sl.ForeColor)
                                Dim th = g.MeasureString(sl.Text, sl.Font).Height ' above the line, or below it at the top of the plot
                                g.DrawString(sl.Text, sl.Font, b, band.Left + 2, If(band.Bottom - th - 1 < p.Top, band.Bottom + 1, band.Bottom - th - 1))
                            End Using
                        End If
                    Next
                Next
            Next

            ' series
            Dim colSeries = series.Where(Function(s) IsColumn(s.ChartType)).ToList()
            Dim slot = CSng(Math.Max(2, Math.Abs(rawX(xsc.Min + minStep) - rawX(xsc.Min)) * 0.8))
            Dim baseY = py(If(ys.IsLog, Math.Pow(ys.LogBase, ys.Min), Math.Max(ys.Min, Math.Min(ys.Max, 0))))
            For Each s In series
                Dim c = chart.SeriesColor(s)
                Dim good = s.Points.Where(Function(q) Not q.IsEmpty).ToList()
                Dim screen = good.Select(Function(q) New PointF(px(q.XValue), py(q.YValues(0)))).ToArray()
                Select Case s.ChartType
                    ' Bar, StackedColumn and Pie are all drawn here as vertical columns placed
                    ' side by side. The chart control instead draws horizontal bars, columns
                    ' stacked on one another, and a pie without axes.
                    Case SeriesChartType.Column, SeriesChartType.Bar, SeriesChartType.StackedColumn, SeriesChartType.Pie
                        Dim n = colSeries.Count, k = colSeries.IndexOf(s), w = slot / Math.Max(1, n)
                        For i = 0 To good.Count - 1
                            Using b As New SolidBrush(If(good(i).Color.IsEmpty, c, good(i).Color))
                                Dim x0 = screen(i).X - slot / 2 + k * w
                                g.FillRectangle(b, x0, Math.Min(screen(i).Y, baseY), Math.Max(1, w - 1), Math.Abs(baseY - screen(i).Y))
                            End Using
                        Next
                    Case SeriesChartType.Point, SeriesChartType.FastPoint
                        DrawMarkers(g, screen, If(s.MarkerStyle = MarkerStyle.None, MarkerStyle.Circle, s.MarkerStyle), Math.Max(s.MarkerSize, 5), If(s.MarkerColor.IsEmpty, c, s.MarkerColor))
                    Case Else
                        If screen.Length = 1 Then DrawMarkers(g, screen, MarkerStyle.Circle, Math.Max(5, s.BorderWidth * 2), c)
                        If screen.Length >= 2 Then
                            Dim spline = (s.ChartType = SeriesChartType.Spline OrElse s.ChartType = SeriesChartType.SplineArea)
                            If s.ChartType = SeriesChartType.Area OrElse s.ChartType = SeriesChartType.SplineArea Then
                                Using path As New GraphicsPath()
                                    If spline Then path.AddCurve(screen, 0.5!) Else path.AddLines(screen)
                                    path.AddLine(screen.Last.X, screen.Last.Y, screen.Last.X, baseY)
                                    path.AddLine(screen.Last.X, baseY, screen(0).X, baseY)
                                    path.CloseFigure()
                                    ' The area fill's alpha is capped at 200 in this stub, while
                                    ' the chart control fills with the series color as given.
                                    Using b As New SolidBrush(Color.FromArgb(Math.Min(CInt(c.A), 200), c))
                                        g.FillPath(b, path)
                                    End Using
                                End Using
                            End If
                            Using pen = MakePen(c, s.BorderWidth, s.BorderDashStyle)
                                If spline Then
                                    g.DrawCurve(pen, screen, 0.5!)
                                ElseIf s.ChartType = SeriesChartType.StepLine Then
                                    For i = 1 To screen.Length - 1
                                        g.DrawLine(pen, screen(i - 1).X, screen(i - 1).Y, screen(i).X, screen(i - 1).Y)
                                        g.DrawLine(pen, screen(i).X, screen(i - 1).Y, screen(i).X, screen(i).Y)
                                    Next
                                Else
                                    g.DrawLines(pen, screen)
                                End If
                            End Using
                        End If
                        If s.MarkerStyle <> MarkerStyle.None Then DrawMarkers(g, screen, s.MarkerStyle, s.MarkerSize, If(s.MarkerColor.IsEmpty, c, s.MarkerColor))
                End Select
                ' point labels
                Using tb As New SolidBrush(Color.Black)
                    For i = 0 To good.Count - 1
                        Dim q = good(i)
                        Dim txt = q.Label
                        ' Only the #VALY and #VAL keywords are replaced here. The chart control
                        ' also expands others, such as #VALX, #SERIESNAME and #PERCENT.
                        If txt = "" AndAlso s.Label <> "" Then txt = s.Label.Replace("#VALY", q.YValues(0).ToString()).Replace("#VAL", q.YValues(0).ToString())
                        If txt = "" AndAlso (s.IsValueShownAsLabel OrElse q.IsValueShownAsLabel) Then txt = If(s.LabelFormat <> "", q.YValues(0).ToString(s.LabelFormat), Math.Round(q.YValues(0), 10).ToString("G10"))
                        If txt.Trim() = "" Then Continue For
                        Dim sz = g.MeasureString(txt, s.Font)
                        g.DrawString(txt, s.Font, tb, screen(i).X - sz.Width / 2, Math.Min(screen(i).Y, baseY) - sz.Height - 1)
                    Next
                End Using
            Next
            g.Clip = oldClip

            ' axes, labels and titles
            Using axisPen As New Pen(Color.Black), tb As New SolidBrush(Color.Black)
                g.DrawLine(axisPen, p.Left, p.Top, p.Left, p.Bottom)
                g.DrawLine(axisPen, p.Left, p.Bottom, p.Right, p.Bottom)
                If area.AxisY.LabelStyle.Enabled Then
                    For Each v In Ticks(ys, If(area.AxisY.LabelStyle.Interval > 0, area.AxisY.LabelStyle.Interval, ys.Interval))
                        Dim t = Fmt(v, ys, area.AxisY.LabelStyle, False), sz = g.MeasureString(t, font)
                        g.DrawLine(axisPen, p.Left - 3, rawY(v), p.Left, rawY(v))
                        g.DrawString(t, font, tb, p.Left - 3 - sz.Width, rawY(v) - sz.Height / 2)
                    Next
                End If
                If area.AxisX.LabelStyle.Enabled Then
                    Dim labels As New List(Of Tuple(Of Single, String))
                    If area.AxisX.CustomLabels.Count > 0 Then
                        For Each cl In area.AxisX.CustomLabels
                            Dim m = (cl.FromPosition + cl.ToPosition) / 2
                            If m >= xsc.Min - 0.000001 AndAlso m <= xsc.Max + 0.000001 Then labels.Add(Tuple.Create(px(m), cl.Text))
                        Next
                    ElseIf pts.Any(Function(q) q.AxisLabel <> "") Then
                        For Each q In pts.Where(Function(z) z.AxisLabel <> "")
                            labels.Add(Tuple.Create(px(q.XValue), q.AxisLabel))
                        Next
                    Else
                        For Each v In Ticks(xsc, If(area.AxisX.LabelStyle.Interval > 0, area.AxisX.LabelStyle.Interval, xsc.Interval))
                            g.DrawLine(axisPen, rawX(v), p.Bottom, rawX(v), p.Bottom + 3)
                            labels.Add(Tuple.Create(rawX(v), Fmt(v, xsc, area.AxisX.LabelStyle, isDate)))
                        Next
                    End If
                    Dim lastRight = Single.MinValue
                    ' A label that would overlap one already drawn is dropped here. The chart
                    ' control's label auto-fit staggers, rotates or shrinks labels instead.
                    For Each l In labels.OrderBy(Function(z) z.Item1)
                        Dim sz = g.MeasureString(l.Item2, font), x0 = l.Item1 - sz.Width / 2
                        If x0 < lastRight Then Continue For
                        g.DrawString(l.Item2, font, tb, x0, p.Bottom + 3)
                        lastRight = x0 + sz.Width + 2
                    Next
                End If
                If area.AxisX.Title <> "" Then
                    Dim sz = g.MeasureString(area.AxisX.Title, area.AxisX.TitleFont)
                    g.DrawString(area.AxisX.Title, area.AxisX.TitleFont, tb, p.Left + (p.Width - sz.Width) / 2, p.Bottom + fh + 6)
                End If
                If area.AxisY.Title <> "" Then
                    Dim sz = g.MeasureString(area.AxisY.Title, area.AxisY.TitleFont)
                    Dim st = g.Save()
                    g.TranslateTransform(r.X + 2, p.Top + (p.Height + sz.Width) / 2)
                    g.RotateTransform(-90)
                    g.DrawString(area.AxisY.Title, area.AxisY.TitleFont, tb, 0, 0)
                    g.Restore(st)
                End If
            End Using
        End Sub

        Private Shared Sub DrawMarkers(g As Graphics, pts As PointF(), style As MarkerStyle, size As Integer, c As Color)
            Using b As New SolidBrush(c)
                For Each q In pts
                    Dim h = size / 2.0!
                    Select Case style
                        Case MarkerStyle.Square : g.FillRectangle(b, q.X - h, q.Y - h, size, size)
                        Case MarkerStyle.Diamond : g.FillPolygon(b, {New PointF(q.X, q.Y - h), New PointF(q.X + h, q.Y), New PointF(q.X, q.Y + h), New PointF(q.X - h, q.Y)})
                        Case MarkerStyle.Triangle : g.FillPolygon(b, {New PointF(q.X, q.Y - h), New PointF(q.X + h, q.Y + h), New PointF(q.X - h, q.Y + h)})
                        Case MarkerStyle.Cross
                            Using pen As New Pen(c, 2)
                                g.DrawLine(pen, q.X - h, q.Y - h, q.X + h, q.Y + h) : g.DrawLine(pen, q.X - h, q.Y + h, q.X + h, q.Y - h)
                            End Using
                        Case Else : g.FillEllipse(b, q.X - h, q.Y - h, size, size)
                    End Select
                Next
            End Using
        End Sub
    End Class

End Namespace
