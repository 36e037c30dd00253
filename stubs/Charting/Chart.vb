' A stand-in for the .NET Framework's chart control (System.Windows.Forms.DataVisualization.Charting.Chart),
' which Mono does not implement. Only what TaxMode uses: the first series is drawn as a pie, a
' doughnut or a pyramid with a label on (or beside) each slice or band, under the visible titles.
' The same drawing is painted on screen, written by SaveImage and printed by Printing.PrintPreview.
Imports System.Drawing.Drawing2D
Imports System.Drawing.Imaging
Imports System.Drawing.Printing

Namespace System.Windows.Forms.DataVisualization.Charting

    Public Class Chart
        Inherits Control

        ' Slice and band colours, light enough for dark label text; the n-th point gets the n-th colour.
        Private Shared ReadOnly Palette As Color() = {
            Color.CornflowerBlue, Color.Orange, Color.YellowGreen, Color.Gold, Color.LightCoral,
            Color.MediumAquamarine, Color.Plum, Color.SandyBrown, Color.LightSkyBlue, Color.Khaki}

        Public Sub New()
            Series = New ChartElementCollection(Of Series)(Me)
            ChartAreas = New ChartElementCollection(Of ChartArea)(Me)
            Titles = New ChartElementCollection(Of Title)(Me)
            Printing = New PrintingManager(Me)
            SetStyle(ControlStyles.UserPaint Or ControlStyles.AllPaintingInWmPaint Or
                     ControlStyles.OptimizedDoubleBuffer Or ControlStyles.ResizeRedraw, True)
            BackColor = Color.White
        End Sub

        Public ReadOnly Property Series As ChartElementCollection(Of Series)
        Public ReadOnly Property ChartAreas As ChartElementCollection(Of ChartArea)
        Public ReadOnly Property Titles As ChartElementCollection(Of Title)
        Public ReadOnly Property Printing As PrintingManager

        ''' <summary>Writes the chart, at the control's size, to an image file.</summary>
        Public Sub SaveImage(fileName As String, format As ChartImageFormat)
            ' JPEG is the only format TaxMode writes, so it is the only one here.
            Using bmp As New Bitmap(Math.Max(1, Width), Math.Max(1, Height))
                Using g = Graphics.FromImage(bmp)
                    Draw(g, New Rectangle(0, 0, bmp.Width, bmp.Height))
                End Using
                bmp.Save(fileName, ImageFormat.Jpeg)
            End Using
        End Sub

        Protected Overrides Sub OnPaint(e As PaintEventArgs)
            Draw(e.Graphics, ClientRectangle)
            MyBase.OnPaint(e)
        End Sub

        ''' <summary>Draws the whole chart into bounds: background, titles, then the first series.</summary>
        Friend Sub Draw(g As Graphics, bounds As Rectangle)
            Using back As New SolidBrush(BackColor)
                g.FillRectangle(back, bounds)
            End Using
            ' Sizes are in proportion to the chart: unit is 1 at TaxMode's unscaled 296-pixel chart.
            Dim unit As Single = Math.Min(bounds.Width, bounds.Height) / 296.0F
            If unit <= 0 Then Return
            g.SmoothingMode = SmoothingMode.AntiAlias

            Dim top As Single = bounds.Top + 4 * unit
            Using titleFont As New Font(FontFamily.GenericSansSerif, 12 * unit, FontStyle.Bold, GraphicsUnit.World),
                  center As New StringFormat With {.Alignment = StringAlignment.Center}
                For Each t In Titles
                    If Not t.Visible OrElse t.Text.Length = 0 Then Continue For
                    Dim size = g.MeasureString(t.Text, titleFont, bounds.Width, center)
                    Dim rect As New RectangleF(bounds.Left, top, bounds.Width, size.Height)
                    If t.BackColor.A > 0 Then
                        Using b As New SolidBrush(t.BackColor)
                            g.FillRectangle(b, rect)
                        End Using
                    End If
                    Using b As New SolidBrush(t.ForeColor)
                        g.DrawString(t.Text, titleFont, b, rect, center)
                    End Using
                    top += size.Height
                Next
            End Using

            Dim pad = 6 * unit
            Dim plot As New RectangleF(bounds.Left + pad, top + pad, bounds.Width - 2 * pad, bounds.Bottom - top - 2 * pad)
            If plot.Width <= 0 OrElse plot.Height <= 0 Then Return
            Dim background = BackColor
            Dim threeD = False
            If ChartAreas.Count > 0 Then
                threeD = ChartAreas(0).Area3DStyle.Enable3D
                If ChartAreas(0).BackColor.A > 0 Then
                    background = ChartAreas(0).BackColor
                    Using b As New SolidBrush(background)
                        g.FillRectangle(b, plot)
                    End Using
                End If
            End If
            If Series.Count = 0 Then Return

            ' Points of zero or less take no room and draw nothing; the rest keep their palette colour.
            Dim points As New List(Of DataPoint)
            Dim colors As New List(Of Color)
            For i = 0 To Series(0).Points.Count - 1
                If Series(0).Points(i).YValue > 0 Then
                    points.Add(Series(0).Points(i))
                    colors.Add(Palette(i Mod Palette.Length))
                End If
            Next
            If points.Count = 0 Then Return

            Using labelFont As New Font(FontFamily.GenericSansSerif, 11 * unit, FontStyle.Regular, GraphicsUnit.World),
                  inside As New SolidBrush(ForeColor),
                  outside As New SolidBrush(Contrasting(ForeColor, background))
                Dim labels As New LabelPainter(g, labelFont, inside, outside, plot)
                If Series(0).ChartType = SeriesChartType.Pyramid Then
                    DrawPyramid(g, plot, points, colors, labels)
                Else
                    DrawCircle(g, plot, points, colors, labels, Series(0).ChartType = SeriesChartType.Doughnut, threeD, unit)
                End If
            End Using
        End Sub

        ''' <summary>A pie, or a ring for a doughnut; in 3D it is tilted and given a darker side.</summary>
        Private Shared Sub DrawCircle(g As Graphics, plot As RectangleF, points As List(Of DataPoint), colors As List(Of Color),
                                      labels As LabelPainter, doughnut As Boolean, threeD As Boolean, unit As Single)
            Dim tilt = If(threeD, 0.6F, 1.0F)
            Dim depthShare = If(threeD, 0.1F, 0.0F)
            Dim margin = 2 * labels.LineHeight
            Dim diameter = Math.Min(plot.Width * 0.62F, (plot.Height - margin) / (tilt + depthShare))
            If diameter <= 0 Then Return
            Dim radius = diameter / 2
            Dim depth = diameter * depthShare
            Dim cx = plot.Left + plot.Width / 2
            Dim cy = plot.Top + (plot.Height - diameter * tilt - depth) / 2 + radius * tilt
            ' Slices are built on a circle centred at (0, 0) and then squashed and moved into place.
            Dim place As New Matrix(1, 0, 0, tilt, cx, cy)
            Dim outer As New RectangleF(-radius, -radius, diameter, diameter)
            Dim hole = radius * 0.55F
            Dim inner As New RectangleF(-hole, -hole, 2 * hole, 2 * hole)

            Dim total = points.Sum(Function(p) p.YValue)
            Dim paths As New List(Of GraphicsPath)
            Dim middles As New List(Of Single)
            Dim start = -90.0F
            For Each p In points
                Dim sweep = CSng(360 * p.YValue / total)
                Dim path As New GraphicsPath()
                If doughnut Then
                    path.AddArc(outer, start, sweep)
                    path.AddArc(inner, start + sweep, -sweep)
                    path.CloseFigure()
                ElseIf sweep >= 359.99F Then
                    path.AddEllipse(outer)
                Else
                    path.AddPie(outer.X, outer.Y, outer.Width, outer.Height, start, sweep)
                End If
                path.Transform(place)
                paths.Add(path)
                middles.Add(start + sweep / 2)
                start += sweep
            Next

            ' The side: each slice again and again, lowest first, in a darker shade.
            For k = CInt(depth) To 1 Step -1
                Dim saved = g.Save()
                g.TranslateTransform(0, k)
                For i = 0 To paths.Count - 1
                    Using b As New SolidBrush(Shade(colors(i), 0.65F))
                        g.FillPath(b, paths(i))
                    End Using
                Next
                g.Restore(saved)
            Next
            For i = 0 To paths.Count - 1
                Using b As New SolidBrush(colors(i)), edge As New Pen(Shade(colors(i), 0.6F), unit)
                    g.FillPath(b, paths(i))
                    g.DrawPath(edge, paths(i))
                End Using
            Next

            For i = 0 To points.Count - 1
                Dim angle = middles(i) * Math.PI / 180
                Dim cos = CSng(Math.Cos(angle)), sin = CSng(Math.Sin(angle))
                Dim share = points(i).YValue / total
                ' Wide slices carry their label; narrow ones get it outside, with a short line.
                If share >= 0.09 Then
                    Dim r = If(doughnut, (radius + hole) / 2, radius * 0.6F)
                    labels.Inside(points(i).AxisLabel, Placed(place, r * cos, r * sin))
                Else
                    Dim drop = If(sin > 0, depth, 0)
                    Dim edgePoint = Placed(place, radius * cos, radius * sin)
                    Dim anchor = Placed(place, radius * 1.15F * cos, radius * 1.15F * sin)
                    edgePoint.Y += drop
                    anchor.Y += drop
                    ' Going clockwise, labels on the right move down and those on the left move up.
                    labels.Outside(points(i).AxisLabel, edgePoint, anchor, cos < 0, cos >= 0)
                End If
            Next
            For Each path In paths
                path.Dispose()
            Next
            place.Dispose()
        End Sub

        ''' <summary>A pyramid of bands, the first point at the apex, each band as tall as its share.</summary>
        Private Shared Sub DrawPyramid(g As Graphics, plot As RectangleF, points As List(Of DataPoint), colors As List(Of Color),
                                       labels As LabelPainter)
            Dim height = plot.Height * 0.92F
            Dim baseWidth = Math.Min(plot.Width * 0.6F, height)
            Dim cx = plot.Left + plot.Width / 2
            Dim apex = plot.Top + (plot.Height - height) / 2
            Dim total = points.Sum(Function(p) p.YValue)
            Dim done = 0.0
            For i = 0 To points.Count - 1
                Dim f0 = CSng(done / total)
                done += points(i).YValue
                Dim f1 = CSng(done / total)
                Dim y0 = apex + f0 * height, y1 = apex + f1 * height
                Dim w0 = baseWidth / 2 * f0, w1 = baseWidth / 2 * f1
                Dim band = {New PointF(cx - w0, y0), New PointF(cx + w0, y0), New PointF(cx + w1, y1), New PointF(cx - w1, y1)}
                Using b As New SolidBrush(colors(i)), edge As New Pen(Shade(colors(i), 0.6F))
                    g.FillPolygon(b, band)
                    g.DrawPolygon(edge, band)
                End Using
                Dim middle = (y0 + y1) / 2
                Dim halfWidth = (w0 + w1) / 2
                Dim text = points(i).AxisLabel
                If y1 - y0 >= labels.LineHeight AndAlso labels.Measure(text).Width <= 2 * halfWidth Then
                    labels.Inside(text, New PointF(cx, middle))
                Else
                    labels.Outside(text, New PointF(cx + halfWidth, middle), New PointF(cx + halfWidth + labels.LineHeight, middle), False, True)
                End If
            Next
        End Sub

        Private Shared Function Placed(m As Matrix, x As Single, y As Single) As PointF
            Dim pts = {New PointF(x, y)}
            m.TransformPoints(pts)
            Return pts(0)
        End Function

        Private Shared Function Shade(c As Color, factor As Single) As Color
            Return Color.FromArgb(c.A, CInt(c.R * factor), CInt(c.G * factor), CInt(c.B * factor))
        End Function

        ''' <summary>The text colour if it shows on the background, else white or black, whichever does.</summary>
        Private Shared Function Contrasting(text As Color, background As Color) As Color
            If Math.Abs(text.GetBrightness() - background.GetBrightness()) >= 0.4F Then Return text
            Return If(background.GetBrightness() < 0.5F, Color.White, Color.Black)
        End Function

        ''' <summary>
        ''' Draws slice and band labels: centred on a point inside, or beside an anchor outside with a
        ''' line to the slice, moved along until it overlaps no other outside label. A label that is
        ''' empty or only spaces draws nothing.
        ''' </summary>
        Private Class LabelPainter
            Private ReadOnly _g As Graphics
            Private ReadOnly _font As Font
            Private ReadOnly _inside As Brush
            Private ReadOnly _outside As SolidBrush
            Private ReadOnly _area As RectangleF
            Private ReadOnly _taken As New List(Of RectangleF)

            Public Sub New(g As Graphics, font As Font, inside As Brush, outside As SolidBrush, area As RectangleF)
                _g = g
                _font = font
                _inside = inside
                _outside = outside
                _area = area
                LineHeight = font.GetHeight(g)
            End Sub

            Public ReadOnly Property LineHeight As Single

            Public Function Measure(text As String) As SizeF
                Return _g.MeasureString(text, _font)
            End Function

            Public Sub Inside(text As String, at As PointF)
                If String.IsNullOrWhiteSpace(text) Then Return
                Dim size = Measure(text)
                _g.DrawString(text, _font, _inside, at.X - size.Width / 2, at.Y - size.Height / 2)
            End Sub

            Public Sub Outside(text As String, from As PointF, anchor As PointF, toLeft As Boolean, down As Boolean)
                If String.IsNullOrWhiteSpace(text) Then Return
                Dim size = Measure(text)
                Dim x = If(toLeft, anchor.X - size.Width, anchor.X)
                x = Math.Max(_area.Left, Math.Min(x, _area.Right - size.Width))
                Dim box As New RectangleF(x, anchor.Y - size.Height / 2, size.Width, size.Height)
                For tries = 1 To 20
                    If Not _taken.Exists(Function(r) r.IntersectsWith(box)) Then Exit For
                    box.Y += If(down, 1, -1) * size.Height * 0.5F
                Next
                _taken.Add(box)
                Using line As New Pen(_outside.Color)
                    _g.DrawLine(line, from, New PointF(If(toLeft, box.Right, box.Left), box.Top + box.Height / 2))
                End Using
                _g.DrawString(text, _font, _outside, box.Location)
            End Sub
        End Class
    End Class

    ''' <summary>Prints the chart: PrintPreview shows it on a page in a print preview window.</summary>
    Public Class PrintingManager
        Private ReadOnly _chart As Chart

        Friend Sub New(chart As Chart)
            _chart = chart
        End Sub

        Public Sub PrintPreview()
            Using doc As New PrintDocument(), dialog As New PrintPreviewDialog()
                AddHandler doc.PrintPage, AddressOf PrintPage
                dialog.Document = doc
                dialog.ShowDialog()
            End Using
        End Sub

        ' One page with the chart at the control's size (a pixel to a hundredth of an inch) at the
        ' top left of the margins.
        Private Sub PrintPage(sender As Object, e As PrintPageEventArgs)
            Dim m = e.MarginBounds
            _chart.Draw(e.Graphics, New Rectangle(m.Left, m.Top, Math.Max(1, _chart.Width), Math.Max(1, _chart.Height)))
            e.HasMorePages = False
        End Sub
    End Class

End Namespace
