' A stand-in for the framework's chart control (System.Windows.Forms.DataVisualization.Charting),
' for running under Mono. The control itself: it lays out and paints its areas with GDI+.

''' <summary>
''' Paints each visible chart area: its background, strip lines, grid lines, the points of its
''' enabled series as lines or filled areas, and axis labels as plain numbers; then the legends.
''' The real control repaints on every change; this one repaints ten times a second while visible.
''' </summary>
Public Class Chart
    Inherits Control
    Implements ISupportInitialize

    Private Shared ReadOnly DefaultColors As Color() = {
        Color.FromArgb(65, 140, 240), Color.FromArgb(252, 180, 65), Color.FromArgb(224, 64, 10),
        Color.FromArgb(5, 100, 146), Color.FromArgb(191, 191, 191)}

    Private WithEvents _repaint As New Timer With {.Interval = 100}

    Public Sub New()
        SetStyle(ControlStyles.OptimizedDoubleBuffer Or ControlStyles.AllPaintingInWmPaint Or
                 ControlStyles.UserPaint Or ControlStyles.ResizeRedraw, True)
        BackColor = Color.White
        _repaint.Start()
    End Sub

    Public ReadOnly Property ChartAreas As New ChartNamedElementCollection(Of ChartArea)
    Public ReadOnly Property Legends As New ChartNamedElementCollection(Of Legend)
    Public ReadOnly Property Series As New ChartNamedElementCollection(Of Series)
    Public Property BorderlineColor As Color = Color.Empty
    ''' <summary>Anything but NotSet frames the chart in BorderlineColor.</summary>
    Public Property BorderlineDashStyle As ChartDashStyle = ChartDashStyle.NotSet
    ''' <summary>Stored only.</summary>
    Public Property IsSoftShadows As Boolean = True
    ''' <summary>Stored only: series without a colour take one from a fixed list.</summary>
    Public Property Palette As ChartColorPalette

    ''' <summary>Raised on every mouse move, with the data point under the mouse if any.</summary>
    Public Event GetToolTipText As EventHandler(Of ToolTipEventArgs)

    Private Sub BeginInit() Implements ISupportInitialize.BeginInit
    End Sub

    Private Sub EndInit() Implements ISupportInitialize.EndInit
    End Sub

    Private Sub Repaint_Tick(sender As Object, e As EventArgs) Handles _repaint.Tick
        If Visible AndAlso IsHandleCreated Then Invalidate()
    End Sub

    Protected Overrides Sub Dispose(disposing As Boolean)
        If disposing Then _repaint.Dispose()
        MyBase.Dispose(disposing)
    End Sub

#Region "Layout"

    ''' <summary>
    ''' Scales the axes of each visible area and returns its rectangle and plot rectangle in pixels.
    ''' Areas whose Position is Auto share the chart's height, one above the other.
    ''' </summary>
    Private Function LayoutAreas() As List(Of (Area As ChartArea, Bounds As RectangleF, Plot As RectangleF))
        Dim client As RectangleF = ClientRectangle
        Dim visible = ChartAreas.Where(Function(a) a.Visible).ToList()
        Dim autos = visible.Where(Function(a) a.Position.Auto).ToList()
        Dim result As New List(Of (Area As ChartArea, Bounds As RectangleF, Plot As RectangleF))
        For Each area In visible
            Dim i = autos.IndexOf(area)
            Dim bounds = If(i < 0, area.Position.Within(client),
                            New RectangleF(client.X, client.Height * i / autos.Count, client.Width, client.Height / autos.Count))
            ScaleAxes(area)
            result.Add((area, bounds, PlotBounds(area, bounds)))
        Next
        Return result
    End Function

    ''' <summary>The plot: InnerPlotPosition if set, else the area less room for the labels.</summary>
    Private Function PlotBounds(area As ChartArea, bounds As RectangleF) As RectangleF
        If Not area.InnerPlotPosition.Auto Then Return area.InnerPlotPosition.Within(bounds)
        Dim h = Font.Height
        Dim left = If(area.AxisY.LabelStyle.Enabled, 3 * h, 4)
        Dim right = If(UsesY2(area) AndAlso area.AxisY2.LabelStyle.Enabled, 3 * h, 4)
        Dim bottom = If(area.AxisX.LabelStyle.Enabled, h + 4, 4)
        Return New RectangleF(bounds.X + left, bounds.Y + 4, Math.Max(1, bounds.Width - left - right), Math.Max(1, bounds.Height - 4 - bottom))
    End Function

    ''' <summary>Enabled series drawn on area; an empty ChartArea name means the first area.</summary>
    Private Function SeriesOn(area As ChartArea) As List(Of Series)
        Return Series.Where(Function(s) s.Enabled AndAlso If(s.ChartArea = "", ChartAreas.IndexOf(area) = 0, s.ChartArea = area.Name)).ToList()
    End Function

    Private Function UsesY2(area As ChartArea) As Boolean
        Return SeriesOn(area).Any(Function(s) s.YAxisType = AxisType.Secondary)
    End Function

    Private Shared Function XValues(s As Series) As Double()
        Dim indexed = s.Points.IsIndexed
        Return s.Points.Select(Function(p, i) If(indexed, i + 1.0, p.XValue)).ToArray()
    End Function

    Private Sub ScaleAxes(area As ChartArea)
        Dim drawn = SeriesOn(area)
        ScaleAxis(area.AxisX, drawn.SelectMany(Function(s) XValues(s)), False)
        For Each kind In {AxisType.Primary, AxisType.Secondary}
            Dim ys = drawn.Where(Function(s) s.YAxisType = kind).SelectMany(Function(s) s.Points.Select(Function(p) p.YValues(0)))
            ScaleAxis(If(kind = AxisType.Primary, area.AxisY, area.AxisY2), ys, True)
        Next
    End Sub

    ''' <summary>
    ''' Takes Minimum and Maximum where set, else rounds the data's range out to a whole interval
    ''' (from zero for a Y axis). A ScaleView with a Size narrows the visible part of the range.
    ''' </summary>
    Private Shared Sub ScaleAxis(axis As Axis, values As IEnumerable(Of Double), fromZero As Boolean)
        Dim lo = axis.Minimum, hi = axis.Maximum
        If Double.IsNaN(lo) OrElse Double.IsNaN(hi) Then
            Dim data = values.Where(Function(v) Not Double.IsNaN(v) AndAlso Not Double.IsInfinity(v)).ToList()
            Dim dataLo = If(data.Count > 0, data.Min(), 0), dataHi = If(data.Count > 0, data.Max(), 1)
            If fromZero Then dataLo = Math.Min(dataLo, 0) : dataHi = Math.Max(dataHi, 0)
            Dim stepSize = NiceStep(dataHi - dataLo)
            If Double.IsNaN(lo) Then lo = Math.Floor(dataLo / stepSize) * stepSize
            If Double.IsNaN(hi) Then hi = Math.Ceiling(dataHi / stepSize) * stepSize
        End If
        If Not hi > lo Then hi = lo + 1
        axis.Lo = lo : axis.Hi = hi
        axis.AutoInterval = NiceStep(hi - lo)
        axis.ViewLo = lo : axis.ViewHi = hi
        Dim view = axis.ScaleView
        If view.Size > 0 Then
            Dim position = If(Double.IsNaN(view.Position), lo, view.Position)
            axis.ViewLo = Math.Max(lo, position) : axis.ViewHi = Math.Min(hi, position + view.Size)
            If Not axis.ViewHi > axis.ViewLo Then axis.ViewLo = lo : axis.ViewHi = hi
        End If
    End Sub

    ''' <summary>A 1, 2 or 5 times a power of ten that splits range into about five steps.</summary>
    Private Shared Function NiceStep(range As Double) As Double
        If Not range > 0 Then Return 1
        Dim raw = range / 5
        Dim magnitude = Math.Pow(10, Math.Floor(Math.Log10(raw)))
        Dim f = raw / magnitude
        Return magnitude * If(f <= 1, 1, If(f <= 2, 2, If(f <= 5, 5, 10)))
    End Function

    Private Shared Function AxisInterval(axis As Axis) As Double
        Return If(axis.Interval > 0, axis.Interval, axis.AutoInterval)
    End Function

    ''' <summary>The values from the axis minimum plus offset, every interval, that are in view.</summary>
    Private Shared Iterator Function Steps(axis As Axis, interval As Double, offset As Double) As IEnumerable(Of Double)
        If Not interval > 0 Then Return
        Dim start = axis.Lo + offset
        Dim first = Math.Ceiling((axis.ViewLo - start) / interval - 0.000001)
        For k = first To first + 2000
            Dim v = start + k * interval
            If v > axis.ViewHi + interval * 0.000001 Then Return
            Yield v
        Next
    End Function

#End Region

#Region "Painting"

    Protected Overrides Sub OnPaint(e As PaintEventArgs)
        MyBase.OnPaint(e)
        Dim g = e.Graphics
        Try
            Dim areas = LayoutAreas()
            For Each a In areas
                DrawArea(g, a.Area, a.Plot)
            Next
            DrawLegends(g, areas)
        Catch ex As Exception
            ' The real control also shows an error in place of the chart.
            g.DrawString(ex.Message, Font, Brushes.Red, 4, 4)
        End Try
        If BorderlineDashStyle <> ChartDashStyle.NotSet AndAlso Not BorderlineColor.IsEmpty Then
            Using pen As New Pen(BorderlineColor) With {.DashStyle = ToDashStyle(BorderlineDashStyle)}
                g.DrawRectangle(pen, 0, 0, Width - 1, Height - 1)
            End Using
        End If
    End Sub

    Private Sub DrawArea(g As Graphics, area As ChartArea, plot As RectangleF)
        Using back As New SolidBrush(area.BackColor)
            g.FillRectangle(back, plot)
        End Using
        Dim secondary = UsesY2(area)
        Dim axes = If(secondary, {area.AxisX, area.AxisY, area.AxisY2}, {area.AxisX, area.AxisY})
        g.SetClip(plot)
        For Each axis In axes
            DrawStrips(g, axis, plot)
            DrawGrid(g, axis, axis.MinorGrid, AxisInterval(axis) / 5, plot)
            DrawGrid(g, axis, axis.MajorGrid, AxisInterval(axis), plot)
        Next
        DrawSeries(g, area, plot)
        g.ResetClip()
        If area.BorderDashStyle <> ChartDashStyle.NotSet Then
            Using pen As New Pen(Color.Black) With {.DashStyle = ToDashStyle(area.BorderDashStyle)}
                g.DrawRectangle(pen, plot.X, plot.Y, plot.Width, plot.Height)
            End Using
        End If
        DrawLabels(g, area.AxisX, plot, atRight:=False)
        DrawLabels(g, area.AxisY, plot, atRight:=False)
        If secondary Then DrawLabels(g, area.AxisY2, plot, atRight:=True)
    End Sub

    Private Shared Function ToDashStyle(style As ChartDashStyle) As DashStyle
        Return If(style = ChartDashStyle.Dot, DashStyle.Dot, DashStyle.Solid)
    End Function

    ''' <summary>A line across the plot where value falls on axis.</summary>
    Private Shared Sub DrawAcross(g As Graphics, pen As Pen, axis As Axis, value As Double, plot As RectangleF)
        Dim p = axis.ToPixel(value, plot)
        If axis.IsVertical Then
            g.DrawLine(pen, plot.Left, p, plot.Right, p)
        Else
            g.DrawLine(pen, p, plot.Top, p, plot.Bottom)
        End If
    End Sub

    Private Shared Sub DrawGrid(g As Graphics, axis As Axis, grid As Grid, defaultInterval As Double, plot As RectangleF)
        If Not grid.Enabled OrElse grid.LineDashStyle = ChartDashStyle.NotSet Then Return
        Using pen As New Pen(grid.LineColor) With {.DashStyle = ToDashStyle(grid.LineDashStyle)}
            For Each v In Steps(axis, If(grid.Interval > 0, grid.Interval, defaultInterval), grid.IntervalOffset)
                DrawAcross(g, pen, axis, v, plot)
            Next
        End Using
    End Sub

    Private Sub DrawStrips(g As Graphics, axis As Axis, plot As RectangleF)
        For Each strip In axis.StripLines
            Dim a = axis.ToPixel(strip.IntervalOffset, plot), b = axis.ToPixel(strip.IntervalOffset + strip.StripWidth, plot)
            Dim thickness = Math.Max(1, Math.Abs(a - b))
            Dim band = If(axis.IsVertical, New RectangleF(plot.Left, Math.Min(a, b), plot.Width, thickness),
                                           New RectangleF(Math.Min(a, b), plot.Top, thickness, plot.Height))
            g.FillRectangle(Brushes.Gray, band)
            If strip.Text = "" Then Continue For
            Dim font = If(strip.Font, Me.Font)
            ' Along a horizontal band the text sits on its upper edge; beside a vertical one, to its right.
            Using format As New StringFormat
                If axis.IsVertical Then
                    format.Alignment = strip.TextAlignment : format.LineAlignment = StringAlignment.Far
                    g.DrawString(strip.Text, font, Brushes.Black, New RectangleF(plot.Left, band.Top - font.Height, plot.Width, font.Height), format)
                Else
                    format.LineAlignment = strip.TextAlignment
                    g.DrawString(strip.Text, font, Brushes.Black, New RectangleF(band.Right + 2, plot.Top, plot.Right - band.Right, plot.Height), format)
                End If
            End Using
        Next
    End Sub

    ''' <summary>Each run of points between NaN values becomes a polyline, or for Area a polygon down to 0.</summary>
    Private Sub DrawSeries(g As Graphics, area As ChartArea, plot As RectangleF)
        For Each s In SeriesOn(area)
            Dim yAxis = If(s.YAxisType = AxisType.Secondary, area.AxisY2, area.AxisY)
            Dim xs = XValues(s)
            Dim baseline = yAxis.ToPixel(Math.Max(yAxis.ViewLo, Math.Min(yAxis.ViewHi, 0)), plot)
            Dim run As New List(Of PointF)
            Using pen As New Pen(SeriesColor(s), s.BorderWidth), brush As New SolidBrush(SeriesColor(s))
                For i = 0 To s.Points.Count
                    Dim y = If(i < s.Points.Count, s.Points(i).YValues(0), Double.NaN)
                    If Not Double.IsNaN(y) Then
                        run.Add(New PointF(area.AxisX.ToPixel(xs(i), plot), yAxis.ToPixel(y, plot)))
                        Continue For
                    End If
                    If run.Count > 1 AndAlso s.ChartType = SeriesChartType.Area Then
                        run.Add(New PointF(run.Last().X, baseline))
                        run.Add(New PointF(run(0).X, baseline))
                        g.FillPolygon(brush, run.ToArray())
                    ElseIf run.Count > 1 Then
                        g.DrawLines(pen, run.ToArray())
                    End If
                    run.Clear()
                Next
            End Using
        Next
    End Sub

    Private Function SeriesColor(s As Series) As Color
        Return If(s.Color.IsEmpty, DefaultColors(Series.IndexOf(s) Mod DefaultColors.Length), s.Color)
    End Function

    ''' <summary>Plain numbers every label interval: below the plot, left of it, or right for AxisY2.</summary>
    Private Sub DrawLabels(g As Graphics, axis As Axis, plot As RectangleF, atRight As Boolean)
        If Not axis.LabelStyle.Enabled Then Return
        Dim font = If(axis.LabelStyle.Font, Me.Font)
        Dim interval = If(axis.LabelStyle.Interval > 0, axis.LabelStyle.Interval, AxisInterval(axis))
        Using brush As New SolidBrush(axis.LabelStyle.ForeColor), format As New StringFormat
            For Each v In Steps(axis, interval, 0)
                Dim text = Math.Round(v, 6).ToString("0.######")
                Dim p = axis.ToPixel(v, plot)
                If axis.IsVertical Then
                    format.Alignment = If(atRight, StringAlignment.Near, StringAlignment.Far)
                    format.LineAlignment = StringAlignment.Center
                    g.DrawString(text, font, brush, If(atRight, plot.Right + 2, plot.Left - 2), p, format)
                Else
                    format.Alignment = StringAlignment.Center
                    g.DrawString(text, font, brush, p, plot.Bottom + 2, format)
                End If
            Next
        End Using
    End Sub

    ''' <summary>
    ''' One row of swatches and series names, above the docked area (inside its top edge when
    ''' IsDockedInsideChartArea) or at the top of the chart, placed by Alignment.
    ''' </summary>
    Private Sub DrawLegends(g As Graphics, areas As List(Of (Area As ChartArea, Bounds As RectangleF, Plot As RectangleF)))
        For Each legend In Legends.Where(Function(l) l.Enabled)
            Dim items = Series.Where(Function(s) s.Enabled AndAlso s.IsVisibleInLegend AndAlso
                                         If(s.Legend = "", Legends.IndexOf(legend) = 0, s.Legend = legend.Name)).ToList()
            If items.Count = 0 Then Continue For
            Dim h = Font.Height
            Dim widths = items.Select(Function(s) 28 + g.MeasureString(s.Name, Font).Width).ToList()
            Dim docked = areas.FirstOrDefault(Function(a) a.Area.Name = legend.DockedToChartArea)
            Dim outer = If(docked.Area Is Nothing, CType(ClientRectangle, RectangleF), docked.Bounds)
            Dim top = If(docked.Area Is Nothing OrElse legend.IsDockedInsideChartArea, outer.Top + 2, Math.Max(0, outer.Top - h - 2))
            Dim left = outer.Left + 2
            If legend.Alignment = StringAlignment.Center Then left = outer.Left + (outer.Width - widths.Sum()) / 2
            If legend.Alignment = StringAlignment.Far Then left = outer.Right - widths.Sum() - 2
            Using back As New SolidBrush(legend.BackColor)
                g.FillRectangle(back, left, top, widths.Sum(), h)
            End Using
            For i = 0 To items.Count - 1
                Using brush As New SolidBrush(SeriesColor(items(i)))
                    If items(i).ChartType = SeriesChartType.Area Then
                        g.FillRectangle(brush, left + 4, top + 3, 18, h - 6)
                    Else
                        g.FillRectangle(brush, left + 4, top + h / 2.0F - 1, 18, 3)
                    End If
                End Using
                g.DrawString(items(i).Name, Font, Brushes.Black, left + 24, top)
                left += widths(i)
            Next
        Next
    End Sub

#End Region

#Region "Tooltips"

    Protected Overrides Sub OnMouseMove(e As MouseEventArgs)
        MyBase.OnMouseMove(e)
        RaiseEvent GetToolTipText(Me, New ToolTipEventArgs(HitTest(e.X, e.Y)))
    End Sub

    ''' <summary>The data point nearest to (x, y) within 6 pixels, topmost area first.</summary>
    Private Function HitTest(x As Integer, y As Integer) As HitTestResult
        Dim areas = LayoutAreas()
        areas.Reverse()
        For Each a In areas.Where(Function(l) l.Plot.Contains(x, y))
            Dim best As HitTestResult = Nothing, bestDistance = 36.0F
            For Each s In SeriesOn(a.Area)
                Dim yAxis = If(s.YAxisType = AxisType.Secondary, a.Area.AxisY2, a.Area.AxisY)
                Dim xs = XValues(s)
                For i = 0 To s.Points.Count - 1
                    Dim dx = a.Area.AxisX.ToPixel(xs(i), a.Plot) - x, dy = yAxis.ToPixel(s.Points(i).YValues(0), a.Plot) - y
                    If dx * dx + dy * dy <= bestDistance Then
                        best = New HitTestResult(ChartElementType.DataPoint, s, i)
                        bestDistance = dx * dx + dy * dy
                    End If
                Next
            Next
            If best IsNot Nothing Then Return best
        Next
        Return New HitTestResult(ChartElementType.Nothing, Nothing, -1)
    End Function

#End Region

End Class
