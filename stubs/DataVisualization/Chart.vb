' Stand-in for System.Windows.Forms.DataVisualization (whose Mono implementation is incomplete): the Chart
' control. It draws its titles, legends and chart areas (axes scaled to the data, grid, labels, axis titles)
' with the series of the first area as lines, points or columns, finds the point under the mouse and saves
' itself as an image.
Imports System.ComponentModel
Imports System.Drawing.Drawing2D
Imports System.Drawing.Imaging

Namespace System.Windows.Forms.DataVisualization.Charting

    Public Class Chart
        Inherits Control
        Implements ISupportInitialize

        Private Shared ReadOnly Palette As Color() = {Color.FromArgb(65, 140, 240), Color.FromArgb(252, 180, 65),
            Color.FromArgb(224, 64, 10), Color.FromArgb(5, 100, 146), Color.FromArgb(191, 191, 191),
            Color.FromArgb(26, 59, 105), Color.FromArgb(255, 227, 130), Color.FromArgb(18, 156, 221)}
        ''' <summary>Where each point was last drawn, for HitTest.</summary>
        Private ReadOnly _hits As New List(Of Tuple(Of RectangleF, Charting.Series, Integer))

        Public Sub New()
            SetStyle(ControlStyles.AllPaintingInWmPaint Or ControlStyles.OptimizedDoubleBuffer Or
                     ControlStyles.ResizeRedraw Or ControlStyles.UserPaint, True)
            BackColor = Color.White
            Series = New ChartCollection(Of Charting.Series)(Me)
            ChartAreas = New ChartCollection(Of ChartArea)(Me)
            Titles = New ChartCollection(Of Title)(Me)
            Legends = New ChartCollection(Of Legend)(Me)
        End Sub

        Public ReadOnly Property Series As ChartCollection(Of Charting.Series)
        Public ReadOnly Property ChartAreas As ChartCollection(Of ChartArea)
        Public ReadOnly Property Titles As ChartCollection(Of Title)
        Public ReadOnly Property Legends As ChartCollection(Of Legend)

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub

        Public Sub EndInit() Implements ISupportInitialize.EndInit
        End Sub

        ''' <summary>The data point drawn at (x, y) in client pixels, else a result of type Nothing.</summary>
        Public Function HitTest(x As Integer, y As Integer) As HitTestResult
            Dim res As New HitTestResult
            For i = _hits.Count - 1 To 0 Step -1
                If _hits(i).Item1.Contains(x, y) Then
                    res.ChartElementType = ChartElementType.DataPoint
                    res.Series = _hits(i).Item2
                    res.PointIndex = _hits(i).Item3
                    Exit For
                End If
            Next
            Return res
        End Function

        ''' <summary>Saves the chart, drawn at its current size, to a file in the given format.</summary>
        Public Sub SaveImage(imageFileName As String, format As ImageFormat)
            Using bmp As New Bitmap(Math.Max(1, Width), Math.Max(1, Height))
                Using g = Graphics.FromImage(bmp)
                    g.Clear(BackColor)
                    Render(g, New Rectangle(0, 0, bmp.Width, bmp.Height))
                End Using
                bmp.Save(imageFileName, format)
            End Using
        End Sub

        Protected Overrides Sub OnPaint(e As PaintEventArgs)
            MyBase.OnPaint(e)
            Render(e.Graphics, ClientRectangle)
        End Sub

        Private Sub Render(g As Graphics, r As Rectangle)
            g.SmoothingMode = SmoothingMode.AntiAlias
            _hits.Clear()
            Dim rc As RectangleF = r
            rc.Inflate(-6, -6)
            Using tf As New Font(Font.FontFamily, Font.Size * 1.3F, FontStyle.Bold),
                  sf As New StringFormat With {.Alignment = StringAlignment.Center}
                For Each t In Titles
                    Dim h = g.MeasureString(t.Text, tf, CInt(rc.Width)).Height
                    g.DrawString(t.Text, tf, Brushes.Black, New RectangleF(rc.X, rc.Y, rc.Width, h), sf)
                    rc.Y += h + 4 : rc.Height -= h + 4
                Next
            End Using
            For Each lg In Legends
                rc = DrawLegend(g, lg, rc)
            Next
            ' Chart areas one under the other; the series belong to the first.
            For i = 0 To ChartAreas.Count - 1
                Dim h = rc.Height / ChartAreas.Count
                DrawArea(g, ChartAreas(i), New RectangleF(rc.X, rc.Y + i * h, rc.Width, h), i = 0)
            Next
        End Sub

        ''' <summary>Draws the legend (colour key and name of each series) on its side; returns the space left.</summary>
        Private Function DrawLegend(g As Graphics, lg As Legend, rc As RectangleF) As RectangleF
            If Series.Count = 0 Then Return rc
            Dim lh = Font.GetHeight(g) + 4
            Dim w = Series.Select(Function(s) 26 + g.MeasureString(s.Name, Font).Width).ToArray()
            Dim across = lg.Docking = Docking.Top OrElse lg.Docking = Docking.Bottom
            Dim bw = If(across, w.Sum(), w.Max()) + 8, bh = If(across, 1, Series.Count) * lh + 4
            Dim x = rc.X + (rc.Width - bw) / 2, y = rc.Y + (rc.Height - bh) / 2
            Select Case lg.Docking
                Case Docking.Top : y = rc.Y : rc.Y += bh : rc.Height -= bh
                Case Docking.Bottom : y = rc.Bottom - bh : rc.Height -= bh
                Case Docking.Left : x = rc.X : rc.X += bw : rc.Width -= bw
                Case Else : x = rc.Right - bw : rc.Width -= bw
            End Select
            x += 4 : y += 2
            For i = 0 To Series.Count - 1
                Dim key As New RectangleF(x, y + 2, 20, lh - 4)
                Using p As New Pen(Palette(i Mod Palette.Length), 2), b As New SolidBrush(p.Color)
                    Select Case Series(i).ChartType
                        Case SeriesChartType.Line : g.DrawLine(p, key.Left, key.Top + key.Height / 2, key.Right, key.Top + key.Height / 2)
                        Case SeriesChartType.Point : g.FillEllipse(b, key.Left + 7, key.Top + key.Height / 2 - 3, 6, 6)
                        Case Else : g.FillRectangle(b, key)
                    End Select
                End Using
                g.DrawString(Series(i).Name, Font, Brushes.Black, x + 24, y + 2)
                If across Then x += w(i) Else y += lh
            Next
            Return rc
        End Function

        ''' <summary>Rounds lo and hi out to a step of 1, 2 or 5 times a power of ten giving about five intervals; returns the step.</summary>
        Private Shared Function NiceScale(ByRef lo As Double, ByRef hi As Double) As Double
            If lo > hi Then lo = 0 : hi = 1
            If hi - lo < 1.0E-12 Then lo -= 1 : hi += 1
            Dim raw = (hi - lo) / 5, mag = Math.Pow(10, Math.Floor(Math.Log10(raw)))
            Dim st = mag * If(raw / mag > 5, 10, If(raw / mag > 2, 5, If(raw / mag > 1, 2, 1)))
            lo = Math.Floor(lo / st + 0.000000001) * st : hi = Math.Ceiling(hi / st - 0.000000001) * st
            Return st
        End Function

        Private Shared Function Ticks(lo As Double, hi As Double, st As Double, ax As Axis) As List(Of Tuple(Of Double, String))
            Dim res As New List(Of Tuple(Of Double, String))
            For k = 0 To CInt(Math.Round((hi - lo) / st))
                Dim v = Math.Round(lo + k * st, 10)
                res.Add(Tuple.Create(v, If(ax.LabelStyle.Format = "", v.ToString(), v.ToString(ax.LabelStyle.Format))))
            Next
            Return res
        End Function

        Private Sub DrawArea(g As Graphics, ca As ChartArea, rc As RectangleF, withSeries As Boolean)
            Dim x0 = Double.MaxValue, x1 = Double.MinValue, y0 = x0, y1 = x1
            Dim shown = If(withSeries, Series.ToList(), New List(Of Charting.Series))
            For Each s In shown
                For Each p In s.Points
                    x0 = Math.Min(x0, p.XValue) : x1 = Math.Max(x1, p.XValue)
                    y0 = Math.Min(y0, p.YValues(0)) : y1 = Math.Max(y1, p.YValues(0))
                Next
                If s.ChartType = SeriesChartType.Column AndAlso s.Points.Count > 0 Then y0 = Math.Min(y0, 0) : y1 = Math.Max(y1, 0)
            Next
            Dim dx = NiceScale(x0, x1), dy = NiceScale(y0, y1)
            Dim xt = Ticks(x0, x1, dx, ca.AxisX), yt = Ticks(y0, y1, dy, ca.AxisY)
            Dim fh = Font.GetHeight(g)
            Dim lw = yt.Max(Function(t) g.MeasureString(t.Item2, Font).Width)
            Dim pr = RectangleF.FromLTRB(rc.X + lw + 6 + If(ca.AxisY.Title <> "", fh + 4, 0), rc.Y + fh / 2,
                                         rc.Right - g.MeasureString(xt.Last.Item2, Font).Width / 2 - 2,
                                         rc.Bottom - fh - 6 - If(ca.AxisX.Title <> "", fh + 4, 0))
            If pr.Width < 4 OrElse pr.Height < 4 Then Return
            Dim px = Function(v As Double) CSng(pr.Left + (v - x0) / (x1 - x0) * pr.Width)
            Dim py = Function(v As Double) CSng(pr.Bottom - (v - y0) / (y1 - y0) * pr.Height)
            Using sf As New StringFormat With {.Alignment = StringAlignment.Center}
                For Each t In xt
                    g.DrawLine(Pens.LightGray, px(t.Item1), pr.Top, px(t.Item1), pr.Bottom)
                    g.DrawString(t.Item2, Font, Brushes.Black, px(t.Item1), pr.Bottom + 3, sf)
                Next
                For Each t In yt
                    g.DrawLine(Pens.LightGray, pr.Left, py(t.Item1), pr.Right, py(t.Item1))
                    g.DrawString(t.Item2, Font, Brushes.Black, pr.Left - 3 - g.MeasureString(t.Item2, Font).Width, py(t.Item1) - fh / 2)
                Next
                g.DrawRectangle(Pens.Black, pr.X, pr.Y, pr.Width, pr.Height)
                g.DrawString(ca.AxisX.Title, Font, Brushes.Black, pr.Left + pr.Width / 2, rc.Bottom - fh - 2, sf)
                Dim st = g.Save()
                g.TranslateTransform(rc.X, pr.Top + pr.Height / 2)
                g.RotateTransform(-90)
                g.DrawString(ca.AxisY.Title, Font, Brushes.Black, 0, 0, sf)
                g.Restore(st)

                Dim clip = g.Save()
                g.IntersectClip(RectangleF.Inflate(pr, 4, 4))
                For i = 0 To shown.Count - 1
                    Dim s = shown(i)
                    Dim pts = s.Points.Select(Function(p) New PointF(px(p.XValue), py(p.YValues(0)))).ToArray()
                    Dim bw = Math.Max(2.0F, 0.8F * pr.Width / (pts.Length + 1))
                    Using pen As New Pen(Palette(i Mod Palette.Length), 2), b As New SolidBrush(pen.Color)
                        If s.ChartType = SeriesChartType.Line AndAlso pts.Length > 1 Then g.DrawLines(pen, pts)
                        For k = 0 To pts.Length - 1
                            Dim hit = New RectangleF(pts(k).X - 5, pts(k).Y - 5, 10, 10)
                            If s.ChartType = SeriesChartType.Point Then g.FillEllipse(b, pts(k).X - 3, pts(k).Y - 3, 6, 6)
                            If s.ChartType = SeriesChartType.Column Then
                                hit = RectangleF.FromLTRB(pts(k).X - bw / 2, Math.Min(pts(k).Y, py(0)), pts(k).X + bw / 2, Math.Max(pts(k).Y, py(0)))
                                g.FillRectangle(b, hit)
                            End If
                            _hits.Add(Tuple.Create(hit, s, k))
                            If s.IsValueShownAsLabel Then
                                Dim v = s.Points(k).YValues(0)
                                g.DrawString(If(s.LabelFormat = "", v.ToString(), v.ToString(s.LabelFormat)), Font, Brushes.Black, pts(k).X, pts(k).Y - fh - 2, sf)
                            End If
                        Next
                    End Using
                Next
                g.Restore(clip)
            End Using
        End Sub

    End Class

End Namespace
