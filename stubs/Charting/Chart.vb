' Stand-in for System.Windows.Forms.DataVisualization.Charting.Chart (the framework's chart control).
' Draws its titles, legend, chart areas (axes, grids, custom labels, strip lines) and series (lines,
' splines, points, columns, areas) with System.Drawing; DrawToBitmap, SaveImage and Printing give the
' picture to the callers that print or store it.
Imports System.ComponentModel
Imports System.Drawing.Drawing2D
Imports System.Drawing.Imaging
Imports System.Drawing.Printing

Namespace System.Windows.Forms.DataVisualization.Charting

    Public Class Chart
        Inherits Control
        Implements ISupportInitialize

        Public Sub New()
            SetStyle(ControlStyles.UserPaint Or ControlStyles.AllPaintingInWmPaint Or ControlStyles.OptimizedDoubleBuffer Or ControlStyles.ResizeRedraw, True)
            BackColor = Color.White
            ChartAreas = New ChartAreaCollection(Me) : Series = New SeriesCollection(Me)
            Legends = New LegendCollection(Me) : Titles = New TitleCollection(Me)
            Printing = New PrintingManager(Me)
        End Sub

        Public ReadOnly Property ChartAreas As ChartAreaCollection
        Public ReadOnly Property Series As SeriesCollection
        Public ReadOnly Property Legends As LegendCollection
        Public ReadOnly Property Titles As TitleCollection
        Public ReadOnly Property Printing As PrintingManager
        Private _palette As ChartColorPalette = ChartColorPalette.BrightPastel
        Public Property Palette As ChartColorPalette
            Get
                Return _palette
            End Get
            Set(value As ChartColorPalette)
                _palette = value : Invalidate()
            End Set
        End Property
        Public Property PaletteCustomColors As Color() = New Color() {}

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub
        Public Sub EndInit() Implements ISupportInitialize.EndInit
            Invalidate()
        End Sub

        Protected Overrides Sub OnPaint(e As PaintEventArgs)
            Render(e.Graphics, ClientRectangle)
            MyBase.OnPaint(e)
        End Sub

        ''' <summary>Draws the picture into the bitmap at the target bounds (also right for a chart placed anywhere on its form).</summary>
        Public Shadows Sub DrawToBitmap(bitmap As Bitmap, targetBounds As Rectangle)
            Using g = Graphics.FromImage(bitmap)
                g.SetClip(targetBounds)
                Render(g, New Rectangle(targetBounds.X, targetBounds.Y, Math.Min(Width, targetBounds.Width), Math.Min(Height, targetBounds.Height)))
            End Using
        End Sub

        Public Sub SaveImage(imageFileName As String, format As ChartImageFormat)
            Using bmp = ToBitmap()
                bmp.Save(imageFileName, ToImageFormat(format))
            End Using
        End Sub
        Public Sub SaveImage(imageFileName As String, format As ImageFormat)
            Using bmp = ToBitmap()
                bmp.Save(imageFileName, format)
            End Using
        End Sub
        Public Sub SaveImage(imageStream As IO.Stream, format As ChartImageFormat)
            Using bmp = ToBitmap()
                bmp.Save(imageStream, ToImageFormat(format))
            End Using
        End Sub
        Public Sub SaveImage(imageStream As IO.Stream, format As ImageFormat)
            Using bmp = ToBitmap()
                bmp.Save(imageStream, format)
            End Using
        End Sub
        Private Function ToBitmap() As Bitmap
            Dim bmp As New Bitmap(Math.Max(1, Width), Math.Max(1, Height))
            Using g = Graphics.FromImage(bmp)
                Render(g, New Rectangle(0, 0, bmp.Width, bmp.Height))
            End Using
            Return bmp
        End Function
        Private Shared Function ToImageFormat(f As ChartImageFormat) As ImageFormat
            Select Case f
                Case ChartImageFormat.Jpeg : Return ImageFormat.Jpeg
                Case ChartImageFormat.Bmp : Return ImageFormat.Bmp
                Case ChartImageFormat.Gif : Return ImageFormat.Gif
                Case ChartImageFormat.Tiff : Return ImageFormat.Tiff
                ' Emf falls through to PNG here, so the file gets PNG data. The library writes an
                ' enhanced metafile for Emf.
                Case Else : Return ImageFormat.Png
            End Select
        End Function

        ' ---------------------------------------------------------------- drawing
        Friend Function SeriesColor(s As Series) As Color
            If Not s.Color.IsEmpty Then Return s.Color
            Dim pal = PaletteColors()
            Return pal(Math.Max(0, Series.IndexOf(s.Name)) Mod pal.Length)
        End Function

        Private Function PaletteColors() As Color()
            Dim n As Func(Of String(), Color()) = Function(names) names.Select(Function(x) Color.FromName(x)).ToArray()
            Dim h As Func(Of Integer(), Color()) = Function(v) v.Select(Function(x) Color.FromArgb(255, Color.FromArgb(x))).ToArray()
            Select Case Palette
                Case ChartColorPalette.None
                    If PaletteCustomColors IsNot Nothing AndAlso PaletteCustomColors.Length > 0 Then Return PaletteCustomColors
                    Return h({&H418CF0, &HFCB441, &HE0400A, &H56492, &HBFBFBF})
                Case ChartColorPalette.Bright : Return n({"Green", "Blue", "Purple", "Lime", "Fuchsia", "Teal", "Yellow", "Gray", "Aqua", "Navy", "Maroon", "Red", "Olive", "Silver", "Tomato", "Moccasin"})
                Case ChartColorPalette.Grayscale : Return h({&HC8C8C8, &HBDBDBD, &HB2B2B2, &HA7A7A7, &H9C9C9C, &H919191, &H868686, &H7B7B7B, &H707070, &H656565, &H5A5A5A, &H4F4F4F})
                Case ChartColorPalette.Excel : Return h({&H9999FF, &H993366, &HFFFFCC, &HCCFFFF, &H660066, &HFF8080, &H66CC, &HCCCCFF, &H80, &HFF00FF, &HFFFF00, &HFFFF, &H800080, &H800000, &H8080, &HFF})
                Case ChartColorPalette.Light : Return n({"Lavender", "LavenderBlush", "PeachPuff", "LemonChiffon", "MistyRose", "Honeydew", "AliceBlue", "WhiteSmoke", "AntiqueWhite", "LightCyan"})
                Case ChartColorPalette.Pastel : Return n({"SkyBlue", "LimeGreen", "MediumOrchid", "LightCoral", "SteelBlue", "YellowGreen", "Turquoise", "HotPink", "Khaki", "Tan", "DarkSeaGreen", "CornflowerBlue", "Plum", "CadetBlue", "PeachPuff", "LightSalmon"})
                Case ChartColorPalette.EarthTones : Return n({"DarkOrange", "DarkGoldenrod", "Chocolate", "OliveDrab", "Peru", "Olive", "ForestGreen", "Sienna", "DarkKhaki", "LightSeaGreen", "SandyBrown", "Green", "DarkSeaGreen", "Firebrick", "SaddleBrown", "DarkRed"})
                Case ChartColorPalette.Berry : Return n({"BlueViolet", "MediumOrchid", "RoyalBlue", "MediumVioletRed", "Blue", "DarkViolet", "Orchid", "MediumSlateBlue", "DarkMagenta", "MediumBlue", "Purple"})
                Case ChartColorPalette.Chocolate : Return n({"Sienna", "Chocolate", "DarkRed", "Peru", "Brown", "SandyBrown", "SaddleBrown", "OrangeRed", "Firebrick", "IndianRed"})
                Case ChartColorPalette.Fire : Return n({"Gold", "Red", "DeepPink", "Crimson", "DarkOrange", "Magenta", "Yellow", "OrangeRed", "MediumVioletRed", "GreenYellow"})
                Case ChartColorPalette.SeaGreen : Return n({"SeaGreen", "MediumAquamarine", "SteelBlue", "DarkCyan", "CadetBlue", "MediumSeaGreen", "MediumTurquoise", "LightSteelBlue", "DarkSeaGreen", "SkyBlue"})
                Case ChartColorPalette.SemiTransparent : Return h({&HFF0000, &HFF00, &HFF, &HFFFF00, &HFFFF, &HFF00FF, &HAA7814, &H800000}).Select(Function(c) Color.FromArgb(150, c)).ToArray()
                Case Else : Return h({&H418CF0, &HFCB441, &HE0400A, &H56492, &HBFBFBF, &H1A3B69, &HFFE382, &H129CDD, &HCA6B4B, &H5CDB, &HF3D288, &H506381, &HF1B9A8, &HE0830A, &H7893BE})
            End Select
        End Function

        ''' <summary>Draws the whole chart into bounds.</summary>
        Friend Sub Render(g As Graphics, bounds As Rectangle)
            g.SmoothingMode = SmoothingMode.AntiAlias
            Using b As New SolidBrush(If(BackColor.A = 0, Color.White, BackColor))
                g.FillRectangle(b, bounds)
            End Using
            Dim r As RectangleF = bounds
            r.Inflate(-4, -4)
            ' titles on top
            For Each t In Titles
                ' Every title is stacked at the top because Title.Docking is never read. The
                ' library places each title at the side it is docked to.
                If Not t.Visible OrElse String.IsNullOrEmpty(t.Text) Then Continue For
                Dim sz = g.MeasureString(t.Text, t.Font, CInt(Math.Max(1, r.Width)))
                Dim sf As New StringFormat With {.Alignment = HAlign(t.Alignment)}
                Using br As New SolidBrush(t.ForeColor)
                    g.DrawString(t.Text, t.Font, br, New RectangleF(r.X, r.Y, r.Width, sz.Height), sf)
                End Using
                r.Y += sz.Height + 2 : r.Height -= sz.Height + 2
            Next
            ' legend
            Dim items = Series.Where(Function(s) s.Enabled AndAlso s.IsVisibleInLegend AndAlso LegendOf(s) IsNot Nothing).ToList()
            ' Only one legend is drawn, the one of the first listed series, and it lists every
            ' enabled series, even those assigned to another legend. Its Title text is not drawn
            ' either. The library draws each legend with its own series and its title.
            If items.Count > 0 Then r = DrawLegend(g, LegendOf(items(0)), items, r)
            ' chart areas, one above the other
            Dim areas = ChartAreas.Where(Function(a) a.Visible).ToList()
            If areas.Count = 0 OrElse r.Width < 20 OrElse r.Height < 20 Then Return
            Dim h = r.Height / areas.Count
            For i = 0 To areas.Count - 1
                Dim a = areas(i)
                Dim own = Series.Where(Function(s) s.Enabled AndAlso AreaOf(s) Is a).ToList()
                ChartPainter.DrawArea(g, Me, a, own, New RectangleF(r.X, r.Y + i * h, r.Width, h))
            Next
        End Sub

        Private Function LegendOf(s As Series) As Legend
            If Legends.Count = 0 Then Return Nothing
            Dim l = If(Legends.FindByName(s.Legend), Legends(0))
            Return If(l.Enabled, l, Nothing)
        End Function
        Private Function AreaOf(s As Series) As ChartArea
            If ChartAreas.Count = 0 Then Return Nothing
            Return If(ChartAreas.FindByName(s.ChartArea), ChartAreas(0))
        End Function
        Private Shared Function HAlign(a As ContentAlignment) As StringAlignment
            Select Case a
                Case ContentAlignment.TopLeft, ContentAlignment.MiddleLeft, ContentAlignment.BottomLeft : Return StringAlignment.Near
                Case ContentAlignment.TopRight, ContentAlignment.MiddleRight, ContentAlignment.BottomRight : Return StringAlignment.Far
                Case Else : Return StringAlignment.Center
            End Select
        End Function

        ''' <summary>Draws the legend entries at the legend's docking side and returns what is left for the areas.</summary>
        Private Function DrawLegend(g As Graphics, l As Legend, items As List(Of Series), r As RectangleF) As RectangleF
            Dim texts = items.Select(Function(s) If(s.LegendText <> "", s.LegendText, s.Name)).ToList()
            Dim lineH = g.MeasureString("Ag", l.Font).Height + 2
            Dim widths = texts.Select(Function(t) g.MeasureString(t, l.Font).Width + 30).ToList()
            Dim horizontal = (l.Docking = Docking.Top OrElse l.Docking = Docking.Bottom)
            Dim pos As New List(Of PointF)
            Dim box As RectangleF
            If horizontal Then
                Dim rows As New List(Of List(Of Integer)) From {New List(Of Integer)}
                Dim x As Single = 0
                For i = 0 To texts.Count - 1
                    If x > 0 AndAlso x + widths(i) > r.Width Then rows.Add(New List(Of Integer)) : x = 0
                    rows.Last.Add(i) : x += widths(i)
                Next
                Dim hgt = rows.Count * lineH + 4
                Dim top = If(l.Docking = Docking.Top, r.Y, r.Bottom - hgt)
                box = New RectangleF(r.X, top, r.Width, hgt)
                For ri = 0 To rows.Count - 1
                    Dim rowW = rows(ri).Sum(Function(i) widths(i))
                    Dim startX = If(l.Alignment = StringAlignment.Near, r.X, If(l.Alignment = StringAlignment.Far, r.Right - rowW, r.X + (r.Width - rowW) / 2))
                    For Each i In rows(ri)
                        pos.Add(New PointF(startX, top + 2 + ri * lineH)) : startX += widths(i)
                    Next
                Next
                If l.Docking = Docking.Top Then r.Y += hgt
                r.Height -= hgt
            Else
                Dim w = Math.Min(widths.Max(), r.Width * Math.Max(10.0!, l.MaximumAutoSize) / 100)
                Dim hgt = texts.Count * lineH
                Dim left = If(l.Docking = Docking.Left, r.X, r.Right - w)
                Dim top = If(l.Alignment = StringAlignment.Near, r.Y, If(l.Alignment = StringAlignment.Far, r.Bottom - hgt, r.Y + (r.Height - hgt) / 2))
                box = New RectangleF(left, top, w, hgt)
                For i = 0 To texts.Count - 1
                    pos.Add(New PointF(left, top + i * lineH))
                Next
                If l.Docking = Docking.Left Then r.X += w
                r.Width -= w
            End If
            If Not l.BackColor.IsEmpty Then
                Using b As New SolidBrush(l.BackColor)
                    g.FillRectangle(b, box)
                End Using
            End If
            Using tb As New SolidBrush(l.ForeColor)
                For i = 0 To items.Count - 1
                    Dim s = items(i), p = pos(i), c = SeriesColor(s), mid = p.Y + lineH / 2
                    Select Case s.ChartType
                        Case SeriesChartType.Line, SeriesChartType.Spline, SeriesChartType.FastLine, SeriesChartType.StepLine
                            Using pen As New Pen(c, Math.Max(1, Math.Min(4, s.BorderWidth)))
                                g.DrawLine(pen, p.X + 3, mid, p.X + 23, mid)
                            End Using
                        Case SeriesChartType.Point, SeriesChartType.FastPoint
                            Using b As New SolidBrush(c)
                                g.FillEllipse(b, p.X + 9, mid - 4, 8, 8)
                            End Using
                        Case Else
                            Using b As New SolidBrush(c)
                                g.FillRectangle(b, p.X + 4, mid - 5, 18, 10)
                            End Using
                    End Select
                    g.DrawString(texts(i), l.Font, tb, p.X + 27, p.Y + 1)
                Next
            End Using
            Return r
        End Function
    End Class

    ''' <summary>The Printing member of the chart: prints its picture on one page.</summary>
    Public Class PrintingManager
        Private ReadOnly _chart As Chart
        Friend Sub New(chart As Chart)
            _chart = chart
            PrintDocument = New PrintDocument()
            AddHandler PrintDocument.PrintPage, Sub(s, e)
                                                    PrintPaint(e.Graphics, e.MarginBounds)
                                                    e.HasMorePages = False
                                                End Sub
        End Sub
        Public Property PrintDocument As PrintDocument
        Public Sub PrintPaint(graphics As Graphics, position As Rectangle)
            _chart.Render(graphics, position)
        End Sub
        Public Sub Print(showPrintDialog As Boolean)
            If showPrintDialog Then
                Using d As New PrintDialog With {.Document = PrintDocument}
                    If d.ShowDialog() <> DialogResult.OK Then Return
                End Using
            End If
            PrintDocument.Print()
        End Sub
    End Class

End Namespace
