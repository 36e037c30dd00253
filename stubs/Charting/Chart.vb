' Stand-in for the .NET Framework chart control, which Mono lacks: the first series as a pie, doughnut or pyramid under the visible titles.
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
            DoubleBuffered = True
            ResizeRedraw = True
        End Sub

        Public ReadOnly Property Series As New List(Of Series)
        Public ReadOnly Property ChartAreas As New List(Of ChartArea)
        Public ReadOnly Property Titles As New List(Of Title)
        Public ReadOnly Property Printing As New PrintingManager(Me)

        ''' <summary>Writes the chart, at the control's size, to a JPEG file (the only format TaxMode writes).</summary>
        Public Sub SaveImage(fileName As String, format As ChartImageFormat)
            Using bmp As New Bitmap(Width, Height), g = Graphics.FromImage(bmp)
                Draw(g, ClientRectangle)
                bmp.Save(fileName, ImageFormat.Jpeg)
            End Using
        End Sub

        Protected Overrides Sub OnPaint(e As PaintEventArgs)
            Draw(e.Graphics, ClientRectangle)
        End Sub

        ''' <summary>Draws the whole chart into bounds: background, visible titles, then the first series.</summary>
        Friend Sub Draw(g As Graphics, bounds As Rectangle)
            g.FillRectangle(New SolidBrush(BackColor), bounds)
            g.SmoothingMode = SmoothingMode.AntiAlias
            ' Sizes are in proportion to the chart: unit is 1 at TaxMode's unscaled 296-pixel chart.
            Dim unit = bounds.Height / 296.0F
            Dim titleFont As New Font(FontFamily.GenericSansSerif, 12 * unit, FontStyle.Bold, GraphicsUnit.World)
            Dim labelFont As New Font(FontFamily.GenericSansSerif, 11 * unit, GraphicsUnit.World)
            Dim top = bounds.Top + 4 * unit
            For Each t In Titles.Where(Function(x) x.Visible)
                Dim rect As New RectangleF(bounds.Left, top, bounds.Width, g.MeasureString(t.Text, titleFont).Height)
                g.FillRectangle(New SolidBrush(t.BackColor), rect)
                g.DrawString(t.Text, titleFont, New SolidBrush(t.ForeColor), rect, New StringFormat With {.Alignment = StringAlignment.Center})
                top += rect.Height
            Next

            Dim pad = 6 * unit
            Dim plot As New RectangleF(bounds.Left + pad, top + pad, bounds.Width - 2 * pad, bounds.Bottom - top - 2 * pad)
            Dim lineHeight = labelFont.GetHeight(g)
            Dim cx = plot.Left + plot.Width / 2, cy = plot.Top + plot.Height / 2
            Dim diameter = Math.Min(plot.Width * 0.62F, plot.Height - 2 * lineHeight)
            Dim outer As New RectangleF(cx - diameter / 2, cy - diameter / 2, diameter, diameter)
            Dim hole = RectangleF.Inflate(outer, -diameter / 3, -diameter / 3)
            Dim baseWidth = Math.Min(plot.Width * 0.6F, plot.Height)
            ' Points of zero or less take no room and draw nothing; the rest keep their palette colour.
            Dim points = Series(0).Points
            Dim total = points.Where(Function(p) p.YValue > 0).Sum(Function(p) p.YValue)
            Dim done = 0.0
            ' Labels beside the chart go down on its right and up on its left, so each clears the one before.
            Dim belowRight = Single.MinValue, aboveLeft = Single.MaxValue
            For i = 0 To points.Count - 1
                If points(i).YValue <= 0 Then Continue For
                Dim f0 = CSng(done / total)
                done += points(i).YValue
                Dim f1 = CSng(done / total)
                ' The slice or band, the centre of its label inside, and where a label beside it starts.
                Dim path As New GraphicsPath()
                Dim middle, beside As PointF
                Dim toLeft = False
                If Series(0).ChartType = SeriesChartType.Pyramid Then
                    ' Bands from the first point at the apex down, each as tall as its share.
                    Dim y0 = plot.Top + f0 * plot.Height, y1 = plot.Top + f1 * plot.Height
                    Dim w0 = baseWidth / 2 * f0, w1 = baseWidth / 2 * f1
                    path.AddPolygon({New PointF(cx - w0, y0), New PointF(cx + w0, y0), New PointF(cx + w1, y1), New PointF(cx - w1, y1)})
                    middle = New PointF(cx, (y0 + y1) / 2)
                    beside = New PointF(cx + (w0 + w1) / 2 + lineHeight / 2, middle.Y)
                Else
                    ' Slices clockwise from the top; a doughnut's ring is the outer two thirds of the radius.
                    Dim start = -90 + 360 * f0, sweep = 360 * (f1 - f0)
                    Dim r = diameter / 2 * 0.6F
                    If Series(0).ChartType = SeriesChartType.Doughnut Then
                        path.AddArc(outer, start, sweep)
                        path.AddArc(hole, start + sweep, -sweep)
                        r = diameter / 3
                    Else
                        path.AddPie(outer.X, outer.Y, diameter, diameter, start, sweep)
                    End If
                    Dim angle = (start + sweep / 2) * Math.PI / 180
                    Dim cos = CSng(Math.Cos(angle)), sin = CSng(Math.Sin(angle))
                    middle = New PointF(cx + r * cos, cy + r * sin)
                    beside = New PointF(cx + diameter * 0.55F * cos, cy + diameter * 0.55F * sin)
                    toLeft = cos < 0
                End If
                g.FillPath(New SolidBrush(Palette(i Mod Palette.Length)), path)
                g.DrawPath(New Pen(BackColor, unit), path)

                ' The label is written on its slice or band where it fits, else beside it on a box of the same colour.
                Dim size = g.MeasureString(points(i).AxisLabel, labelFont)
                Dim box As New RectangleF(middle.X - size.Width / 2, middle.Y - size.Height / 2, size.Width, size.Height)
                Dim spill As New Region(box)
                spill.Exclude(path)
                If Not spill.IsEmpty(g) Then
                    box.X = Math.Max(plot.Left, Math.Min(If(toLeft, beside.X - size.Width, beside.X), plot.Right - size.Width))
                    If toLeft Then
                        box.Y = Math.Min(beside.Y - size.Height / 2, aboveLeft - size.Height)
                        aboveLeft = box.Top
                    Else
                        box.Y = Math.Max(beside.Y - size.Height / 2, belowRight)
                        belowRight = box.Bottom
                    End If
                    g.FillRectangle(New SolidBrush(Palette(i Mod Palette.Length)), box)
                End If
                g.DrawString(points(i).AxisLabel, labelFont, New SolidBrush(ForeColor), box.Location)
            Next
        End Sub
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
            _chart.Draw(e.Graphics, New Rectangle(e.MarginBounds.Location, _chart.Size))
        End Sub
    End Class

End Namespace
