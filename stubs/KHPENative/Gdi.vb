' Stands in for the native functions that 003_DorsatixKHPE50's class API declares: the vendor's
' khpe5032.dll (page "metafile" record and replay, text and line output, font metrics, RTF
' placement, PDF helpers, licence calls) and the gdi32/user32 drawing calls. Managed, on
' System.Drawing. Handles (DCs, fonts, pens, brushes) are numbers in a table; a DC that this
' table does not know is a real one from Graphics.GetHdc and is reached with Graphics.FromHdc.
' A page "metafile" is a PNG file plus, in memory, the list of drawing steps in device pixels,
' so a printer can replay the page as vectors (DrawPage).
Imports System.Drawing.Drawing2D
Imports System.Drawing.Printing
Imports System.Windows.Forms

Public NotInheritable Class Gdi

    Private Class FontObj
        Public Height, Escapement, Weight, Italic, Underline, StrikeOut As Integer
        Public Face As String
        Public Function Make() As Font
            Dim st As FontStyle = FontStyle.Regular
            If Weight >= 600 Then st = st Or FontStyle.Bold
            If Italic <> 0 Then st = st Or FontStyle.Italic
            If Underline <> 0 Then st = st Or FontStyle.Underline
            If StrikeOut <> 0 Then st = st Or FontStyle.Strikeout
            Dim px As Single = Math.Max(1, Math.Abs(Height))
            If Height > 0 Then px = px * 0.82F ' cell height -> em height
            Return New Font(If(Face = "", "Arial", Face), px, st, GraphicsUnit.Pixel)
        End Function
    End Class
    Private Class PenObj
        Public Style, Width, Color As Integer
        Public Function Make() As Pen
            Dim p As New Pen(ColorTranslator.FromWin32(Color), Math.Max(1, Width))
            Select Case Style And &HF
                Case 1 : p.DashStyle = DashStyle.Dash
                Case 2 : p.DashStyle = DashStyle.Dot
                Case 3 : p.DashStyle = DashStyle.DashDot
                Case 4 : p.DashStyle = DashStyle.DashDotDot
            End Select
            Return p
        End Function
        Public ReadOnly Property IsNull As Boolean
            Get
                Return (Style And &HF) = 5
            End Get
        End Property
    End Class
    Private Class BrushObj
        Public Color As Integer
        Public IsNull As Boolean
    End Class
    Private Class DC
        Public Bmp As Bitmap
        Public G As Graphics
        Public File As String = ""
        Public Ops As New List(Of Action(Of Graphics))
        Public Font, Pen, Brush As IntPtr
        Public TextColor As Integer
        Public BkMode As Integer = 2
        Public DpiX As Single = 96, DpiY As Single = 96
        Public WidthDev, HeightDev As Integer
    End Class

    Private Shared ReadOnly Objects As New Dictionary(Of Long, Object)
    Private Shared ReadOnly Foreign As New Dictionary(Of Long, DC)
    Private Shared NextHandle As Long = &H1000
    Private Shared ReadOnly Pages As New Dictionary(Of String, DC)(StringComparer.OrdinalIgnoreCase)
    Private Shared ReadOnly KeepAlive As New List(Of Object)
    Private Shared ReadOnly Lock As New Object
    ''' <summary>Page pictures are kept at this resolution at most (the drawing steps keep full detail).</summary>
    Public Shared PageImageDpi As Single = 150
    ''' <summary>Mono's printer Graphics draws a Pixel-unit font as if a pixel were a point; DrawPage sets 72/dpi for its text.</summary>
    Private Shared TextScale As Single = 1

    Private Shared Function Add(o As Object) As IntPtr
        SyncLock Lock
            NextHandle += 4
            Objects(NextHandle) = o
            Return New IntPtr(NextHandle)
        End SyncLock
    End Function
    Private Shared Function GetObj(h As IntPtr) As Object
        SyncLock Lock
            Dim o As Object = Nothing
            If Objects.TryGetValue(h.ToInt64, o) Then Return o
            Return Nothing
        End SyncLock
    End Function
    Private Shared Function GetDCState(hdc As IntPtr) As DC
        Dim d = TryCast(GetObj(hdc), DC)
        If d IsNot Nothing Then Return d
        SyncLock Lock
            If Not Foreign.TryGetValue(hdc.ToInt64, d) Then
                d = New DC
                Foreign(hdc.ToInt64) = d
            End If
        End SyncLock
        If hdc <> IntPtr.Zero Then
            Try
                Using g = Graphics.FromHdc(hdc)
                    d.DpiX = g.DpiX : d.DpiY = g.DpiY
                End Using
            Catch ex As Exception
            End Try
        End If
        Return d
    End Function
    ''' <summary>Runs a drawing step on the DC: recorded for a page, drawn at once on a real DC.</summary>
    Private Shared Sub Draw(hdc As IntPtr, drawStep As Action(Of Graphics))
        Dim d = TryCast(GetObj(hdc), DC)
        If d IsNot Nothing Then
            If d.G Is Nothing Then Return
            d.Ops.Add(drawStep)
            drawStep(d.G)
            Return
        End If
        If hdc = IntPtr.Zero Then Return
        Using g = Graphics.FromHdc(hdc)
            g.PageUnit = GraphicsUnit.Pixel
            drawStep(g)
        End Using
    End Sub
    Private Shared Function Measure(hdc As IntPtr, f As Func(Of Graphics, Object)) As Object
        Dim d = TryCast(GetObj(hdc), DC)
        If d IsNot Nothing AndAlso d.G IsNot Nothing Then Return f(d.G)
        If hdc <> IntPtr.Zero Then
            Try
                Using g = Graphics.FromHdc(hdc)
                    g.PageUnit = GraphicsUnit.Pixel
                    Return f(g)
                End Using
            Catch ex As Exception
            End Try
        End If
        Using b As New Bitmap(1, 1), g = Graphics.FromImage(b)
            Return f(g)
        End Using
    End Function
    Private Shared Function CurFont(d As DC) As Font
        Dim fo = TryCast(GetObj(d.Font), FontObj)
        If fo Is Nothing Then fo = New FontObj With {.Height = -CInt(10 * d.DpiY / 72), .Weight = 400, .Face = "Arial"}
        Return fo.Make()
    End Function
    Private Shared ReadOnly Property TypoFormat As StringFormat
        Get
            Dim sf = CType(StringFormat.GenericTypographic.Clone, StringFormat)
            sf.FormatFlags = sf.FormatFlags Or StringFormatFlags.MeasureTrailingSpaces Or StringFormatFlags.NoClip
            Return sf
        End Get
    End Property

    '---------------- measuring Graphics (Mono lacks CreateMeasurementGraphics) ----------------
    ''' <summary>The printer's measuring Graphics, or one on a bitmap at the printer's resolution.</summary>
    Public Shared Function MeasurementGraphics(ps As PrinterSettings, page As PageSettings) As Graphics
        Try
            Return ps.CreateMeasurementGraphics(page)
        Catch ex As NotImplementedException
        End Try
        Dim dpi As Integer = 300
        Try
            If page.PrinterResolution IsNot Nothing AndAlso page.PrinterResolution.X > 0 Then dpi = page.PrinterResolution.X
        Catch ex As Exception
        End Try
        Dim b As New Bitmap(1, 1)
        b.SetResolution(dpi, dpi)
        SyncLock Lock
            KeepAlive.Add(b)
        End SyncLock
        Dim g As Graphics = Graphics.FromImage(b)
        GC.SuppressFinalize(g) ' its DC stays taken (GetHdc) until the document is disposed
        Return g
    End Function

    '---------------- gdi32 / user32 ----------------
    Public Shared Function GetDeviceCaps(hdc As IntPtr, index As Integer) As Integer
        Dim d = GetDCState(hdc)
        Select Case index
            Case 88 : Return CInt(d.DpiX)
            Case 90 : Return CInt(d.DpiY)
            Case 8, 110 : Return d.WidthDev
            Case 10, 111 : Return d.HeightDev
            Case 4 : Return CInt(d.WidthDev * 25.4 / d.DpiX)
            Case 6 : Return CInt(d.HeightDev * 25.4 / d.DpiY)
            Case 12 : Return 32
            Case 14 : Return 1
            Case 40, 42 : Return 36
            Case 44 : Return 51
            Case Else : Return 0
        End Select
    End Function
    Public Shared Function CreateFont(h As Integer, w As Integer, esc As Integer, o As Integer, weight As Integer, italic As Integer, underline As Integer, strike As Integer, c As Integer, op As Integer, cp As Integer, q As Integer, paf As Integer, face As String) As IntPtr
        Return Add(New FontObj With {.Height = h, .Escapement = esc, .Weight = weight, .Italic = italic, .Underline = underline, .StrikeOut = strike, .Face = face})
    End Function
    Public Shared Function CreatePen(style As Integer, width As Integer, color As Integer) As IntPtr
        Return Add(New PenObj With {.Style = style, .Width = width, .Color = color})
    End Function
    Public Shared Function ExtCreatePen(style As Integer, width As Integer, color As Integer) As IntPtr
        Return Add(New PenObj With {.Style = style, .Width = width, .Color = color})
    End Function
    Public Shared Function CreateSolidBrush(color As Integer) As IntPtr
        Return Add(New BrushObj With {.Color = color})
    End Function
    Public Shared Function GetStockObject(index As Integer) As IntPtr
        Select Case index
            Case 0 To 4 : Return Add(New BrushObj With {.Color = {&HFFFFFF, &HC0C0C0, &H808080, &H404040, 0}(index)})
            Case 5 : Return Add(New BrushObj With {.IsNull = True})
            Case 6 : Return Add(New PenObj With {.Color = &HFFFFFF})
            Case 8 : Return Add(New PenObj With {.Style = 5})
            Case Else : Return Add(New PenObj With {.Color = 0})
        End Select
    End Function
    Public Shared Function DeleteObject(h As IntPtr) As Boolean
        SyncLock Lock
            Return Objects.Remove(h.ToInt64)
        End SyncLock
    End Function
    ''' <summary>Selects a font, pen or brush; returns the one of the same kind it replaces.</summary>
    Public Shared Function SelectObject(hdc As IntPtr, h As IntPtr) As IntPtr
        Dim d = GetDCState(hdc)
        Dim o = GetObj(h), old As IntPtr
        If TypeOf o Is FontObj Then
            old = d.Font : d.Font = h
        ElseIf TypeOf o Is PenObj Then
            old = d.Pen : d.Pen = h
        ElseIf TypeOf o Is BrushObj Then
            old = d.Brush : d.Brush = h
        End If
        Return old
    End Function
    Public Shared Function SetBkMode(hdc As IntPtr, mode As Integer) As Integer
        Dim d = GetDCState(hdc)
        Dim old = d.BkMode : d.BkMode = mode : Return old
    End Function
    Public Shared Function GetTextColor(hdc As IntPtr) As Integer
        Return GetDCState(hdc).TextColor
    End Function
    Public Shared Function SetTextColor(hdc As IntPtr, color As Integer) As Integer
        Dim d = GetDCState(hdc)
        Dim old = d.TextColor : d.TextColor = color : Return If(old = 0, 1, old)
    End Function
    Private Shared Sub Shape(hdc As IntPtr, ellipse As Boolean, l As Integer, t As Integer, r As Integer, b As Integer)
        Dim d = GetDCState(hdc)
        Dim bo = TryCast(GetObj(d.Brush), BrushObj), po = TryCast(GetObj(d.Pen), PenObj)
        If po Is Nothing Then po = New PenObj
        Dim rc As New Rectangle(Math.Min(l, r), Math.Min(t, b), Math.Abs(r - l), Math.Abs(b - t))
        Draw(hdc, Sub(g)
                      If bo IsNot Nothing AndAlso Not bo.IsNull Then
                          Using br As New SolidBrush(ColorTranslator.FromWin32(bo.Color))
                              If ellipse Then g.FillEllipse(br, rc) Else g.FillRectangle(br, rc)
                          End Using
                      End If
                      If Not po.IsNull Then
                          Using p = po.Make()
                              If ellipse Then g.DrawEllipse(p, rc) Else g.DrawRectangle(p, rc)
                          End Using
                      End If
                  End Sub)
    End Sub
    Public Shared Function Rectangle(hdc As IntPtr, l As Integer, t As Integer, r As Integer, b As Integer) As Integer
        Shape(hdc, False, l, t, r, b) : Return 1
    End Function
    Public Shared Function Ellipse(hdc As IntPtr, l As Integer, t As Integer, r As Integer, b As Integer) As Integer
        Shape(hdc, True, l, t, r, b) : Return 1
    End Function
    Public Shared Function FillRect(hdc As IntPtr, l As Integer, t As Integer, r As Integer, b As Integer, hBrush As IntPtr) As Integer
        Dim bo = TryCast(GetObj(hBrush), BrushObj)
        If bo Is Nothing OrElse bo.IsNull Then Return 0
        Draw(hdc, Sub(g)
                      Using br As New SolidBrush(ColorTranslator.FromWin32(bo.Color))
                          g.FillRectangle(br, l, t, r - l, b - t)
                      End Using
                  End Sub)
        Return 1
    End Function
    ''' <summary>A screen DC (96 dpi) for a window or the desktop.</summary>
    Public Shared Function GetDC(hwnd As IntPtr) As IntPtr
        Dim d As New DC
        Try
            Dim c = If(hwnd = IntPtr.Zero, Nothing, Control.FromHandle(hwnd))
            If c IsNot Nothing Then
                d.G = c.CreateGraphics() : d.DpiX = d.G.DpiX : d.DpiY = d.G.DpiY
            Else
                d.Bmp = New Bitmap(1, 1) : d.G = Graphics.FromImage(d.Bmp)
                Dim sz = Screen.PrimaryScreen.Bounds.Size
                d.WidthDev = sz.Width : d.HeightDev = sz.Height
            End If
        Catch ex As Exception
        End Try
        Return Add(d)
    End Function
    Public Shared Function ReleaseDC(hwnd As IntPtr, hdc As IntPtr) As Integer
        Dim d = TryCast(GetObj(hdc), DC)
        If d Is Nothing Then Return 0
        If d.G IsNot Nothing Then d.G.Dispose()
        If d.Bmp IsNot Nothing Then d.Bmp.Dispose()
        DeleteObject(hdc) : Return 1
    End Function
    ''' <summary>No driver escapes here: 0 = not supported.</summary>
    Public Shared Function ExtEscape(hdc As IntPtr, escape As Integer, cbIn As Integer, inData As String, cbOut As Integer, outData As String) As Integer
        Return 0
    End Function
    ''' <summary>"print" goes to lp, anything else to xdg-open. Returns 33 (success) or 2.</summary>
    Public Shared Function ShellExecute(hwnd As IntPtr, operation As String, file As String, params As String, dir As String, show As Integer) As Integer
        Try
            If LCase(operation) = "print" Then
                Process.Start("lp", """" & file & """")
            Else
                Process.Start("xdg-open", """" & file & """")
            End If
            Return 33
        Catch ex As Exception
            Return 2
        End Try
    End Function

    '---------------- khpe5032: page metafile ----------------
    ''' <summary>Opens a page surface of r (1/100 mm) at the resolution of hdcRef; drawing is recorded.</summary>
    Public Shared Function CreateEnh(hdcRef As IntPtr, fileName As String, l As Integer, t As Integer, r As Integer, b As Integer) As IntPtr
        Dim refDc = GetDCState(hdcRef)
        Dim d As New DC With {.File = fileName, .DpiX = refDc.DpiX, .DpiY = refDc.DpiY}
        d.WidthDev = CInt((r - l) / 2540.0 * d.DpiX) : d.HeightDev = CInt((b - t) / 2540.0 * d.DpiY)
        Dim s As Single = Math.Min(1, PageImageDpi / d.DpiX)
        d.Bmp = New Bitmap(Math.Max(1, CInt(d.WidthDev * s)), Math.Max(1, CInt(d.HeightDev * s)))
        d.Bmp.SetResolution(d.DpiX * s, d.DpiY * s)
        d.G = Graphics.FromImage(d.Bmp)
        d.G.Clear(Color.White)
        d.G.PageUnit = GraphicsUnit.Pixel
        d.G.ScaleTransform(s, s)
        d.G.SmoothingMode = SmoothingMode.AntiAlias
        d.G.TextRenderingHint = Drawing.Text.TextRenderingHint.AntiAlias
        Return Add(d)
    End Function
    ''' <summary>Writes the page picture (PNG) to its file and keeps the drawing steps for DrawPage.</summary>
    Public Shared Function CloseMeta(hdc As IntPtr) As Integer
        Dim d = TryCast(GetObj(hdc), DC)
        If d Is Nothing OrElse d.G Is Nothing Then Return 0
        d.G.Dispose() : d.G = Nothing
        Try
            d.Bmp.Save(d.File, Imaging.ImageFormat.Png)
        Catch ex As Exception
            Return 0
        Finally
            d.Bmp.Dispose() : d.Bmp = Nothing
        End Try
        SyncLock Lock
            Pages(IO.Path.GetFullPath(d.File)) = d
        End SyncLock
        DeleteObject(hdc)
        Return 1
    End Function
    Private Shared Function LoadImage(file As String) As Image
        Return Image.FromStream(New IO.MemoryStream(IO.File.ReadAllBytes(file)))
    End Function
    ''' <summary>Draws a page or picture file into r on the DC.</summary>
    Public Shared Function PlayMeta(hdc As IntPtr, fileName As String, l As Integer, t As Integer, r As Integer, b As Integer) As IntPtr
        If Not IO.File.Exists(fileName) Then Return IntPtr.Zero
        Dim img As Image
        Try
            img = LoadImage(fileName)
        Catch ex As Exception
            Return IntPtr.Zero
        End Try
        Draw(hdc, Sub(g)
                      g.InterpolationMode = InterpolationMode.HighQualityBicubic
                      g.DrawImage(img, New Rectangle(l, t, r - l, b - t))
                  End Sub)
        Return New IntPtr(1)
    End Function
    ''' <summary>
    ''' Draws a page file into a printer's Graphics at x, y, w, h (in its PageUnit). A page made
    ''' here is replayed as vectors (text stays text); any other picture is drawn as an image.
    ''' </summary>
    Public Shared Sub DrawPage(g As Graphics, img As Image, fileName As String, x As Single, y As Single, w As Single, h As Single)
        Dim d As DC = Nothing
        SyncLock Lock
            Pages.TryGetValue(IO.Path.GetFullPath(fileName), d)
        End SyncLock
        If d Is Nothing OrElse d.WidthDev = 0 Then
            g.DrawImage(img, x, y, w, h) : Return
        End If
        Dim st = g.Save()
        Dim toPx As Single = If(g.PageUnit = GraphicsUnit.Millimeter, g.DpiX / 25.4F, 1)
        Dim toPy As Single = If(g.PageUnit = GraphicsUnit.Millimeter, g.DpiY / 25.4F, 1)
        g.PageUnit = GraphicsUnit.Pixel
        g.TranslateTransform(x * toPx, y * toPy)
        g.ScaleTransform(w * toPx / d.WidthDev, h * toPy / d.HeightDev)
        If Type.GetType("Mono.Runtime") IsNot Nothing AndAlso g.VisibleClipBounds.IsEmpty Then TextScale = 72 / g.DpiY ' only Mono's print surface has no clip bounds
        Try
            For Each op In d.Ops
                op(g)
            Next
        Finally
            TextScale = 1
        End Try
        g.Restore(st)
    End Sub
    Public Shared Function SetTheOld(hdc As IntPtr, fOld As IntPtr, fNew As IntPtr) As IntPtr
        If fOld <> IntPtr.Zero Then SelectObject(hdc, fOld)
        Return fNew
    End Function
    ''' <summary>Points to a character height in device pixels (negative, as CreateFont takes it).</summary>
    Public Shared Function GetFontSize(hdc As IntPtr, points As Integer) As Integer
        Return -CInt(Math.Round(points * GetDCState(hdc).DpiY / 72))
    End Function
    Public Shared Function GetTextWitdh(hdc As IntPtr, s As String, n As Integer) As Integer
        Dim d = GetDCState(hdc)
        Using f = CurFont(d)
            Return CInt(Measure(hdc, Function(g) g.MeasureString(Left(s, n), f, New PointF(0, 0), TypoFormat).Width))
        End Using
    End Function
    ''' <summary>s1 = ascent, s2 = line height, both in device pixels.</summary>
    Public Shared Sub GetTextHeight(hdc As IntPtr, ByRef s1 As Integer, ByRef s2 As Integer)
        Dim d = GetDCState(hdc)
        Using f = CurFont(d)
            Dim em = f.FontFamily.GetEmHeight(f.Style)
            s1 = CInt(f.Size * f.FontFamily.GetCellAscent(f.Style) / em)
            s2 = CInt(f.Size * f.FontFamily.GetLineSpacing(f.Style) / em)
        End Using
    End Sub
    ''' <summary>Measures s; wraps at the width r already has when wrap is asked (flag &lt;&gt; 0).</summary>
    Public Shared Function CalcRect(hdc As IntPtr, s As String, ByRef l As Integer, ByRef t As Integer, ByRef r As Integer, ByRef b As Integer, n As Integer, flag As Integer) As Integer
        Dim d = GetDCState(hdc)
        Dim w As Integer = r - l
        Using f = CurFont(d)
            Dim sz As SizeF = CType(Measure(hdc, Function(g) If(w > 0 AndAlso flag <> 0, g.MeasureString(Left(s, n), f, w, TypoFormat), g.MeasureString(Left(s, n), f, New PointF(0, 0), TypoFormat))), SizeF)
            If Not (w > 0 AndAlso flag <> 0) Then r = l + CInt(sz.Width)
            b = t + CInt(Math.Ceiling(sz.Height))
            Return CInt(sz.Height)
        End Using
    End Function
    Private Shared Function TextBrush(d As DC) As Color
        Return ColorTranslator.FromWin32(d.TextColor)
    End Function
    ''' <summary>TextOut with TA_ flags: centre 6, right 2, bottom 8, baseline 24.</summary>
    Public Shared Function WriteTextOut(hdc As IntPtr, x As Integer, y As Integer, text As String, n As Integer, flags As Integer) As Integer
        Dim d = GetDCState(hdc)
        Dim f = CurFont(d), c = TextBrush(d), s = Left(text, n)
        Dim esc As Integer = If(TryCast(GetObj(d.Font), FontObj) Is Nothing, 0, CType(GetObj(d.Font), FontObj).Escapement)
        Dim sz = CType(Measure(hdc, Function(g) g.MeasureString(s, f, New PointF(0, 0), TypoFormat)), SizeF) ' measured here: Mono's printer Graphics measures wrongly
        Draw(hdc, Sub(g)
                      Dim sf = TypoFormat
                      Dim dx As Single = 0, dy As Single = 0
                      If (flags And 6) = 6 Then dx = -sz.Width / 2 Else If (flags And 2) = 2 Then dx = -sz.Width
                      Dim em = f.FontFamily.GetEmHeight(f.Style)
                      If (flags And 24) = 24 Then
                          dy = -f.Size * f.FontFamily.GetCellAscent(f.Style) / em
                      ElseIf (flags And 8) = 8 Then
                          dy = -sz.Height
                      End If
                      Dim st = g.Save()
                      g.TranslateTransform(x, y)
                      If esc <> 0 Then g.RotateTransform(-esc / 10.0F)
                      g.TranslateTransform(dx, dy) : g.ScaleTransform(TextScale, TextScale) ' Mono's printer Graphics does not scale a drawing origin
                      Using br As New SolidBrush(c)
                          g.DrawString(s, f, br, 0, 0, sf)
                      End Using
                      g.Restore(st)
                  End Sub)
        Return 1
    End Function
    ''' <summary>DrawText in a rectangle with DT_ flags (centre 1, right 2, vcentre 4, bottom 8, wordbreak 16).</summary>
    Public Shared Function WriteTextOutRect(hdc As IntPtr, text As String, l As Integer, t As Integer, r As Integer, b As Integer, n As Integer, flags As Integer) As Integer
        Dim d = GetDCState(hdc)
        Dim f = CurFont(d), c = TextBrush(d), s = Left(text, n)
        Dim sf = TypoFormat
        sf.Alignment = If((flags And 1) <> 0, StringAlignment.Center, If((flags And 2) <> 0, StringAlignment.Far, StringAlignment.Near))
        sf.LineAlignment = If((flags And 4) <> 0, StringAlignment.Center, If((flags And 8) <> 0, StringAlignment.Far, StringAlignment.Near))
        If (flags And &H10) = 0 Then sf.FormatFlags = sf.FormatFlags Or StringFormatFlags.NoWrap
        sf.HotkeyPrefix = Drawing.Text.HotkeyPrefix.None
        Dim sz = CType(Measure(hdc, Function(g) g.MeasureString(s, f, New SizeF(r - l, b - t), sf)), SizeF)
        Dim py = t + If(sf.LineAlignment = StringAlignment.Center, (b - t - sz.Height) / 2, If(sf.LineAlignment = StringAlignment.Far, b - t - sz.Height, 0))
        ' Mono's printer Graphics lays a rectangle's text out on one line: the lines are broken here, on the
        ' measuring Graphics, and the printer draws each line from a point.
        Dim lines As New List(Of String), wid As New List(Of Single)
        Dim lw = Function(x As String) CSng(Measure(hdc, Function(g) g.MeasureString(x, f, New PointF(0, 0), TypoFormat).Width))
        For Each para In s.Replace(vbCr, "").Split(ControlChars.Lf)
            Dim ln = ""
            For Each w In para.Split(" "c)
                If ln <> "" AndAlso (flags And &H10) <> 0 AndAlso lw(ln & " " & w) > r - l Then lines.Add(ln) : ln = w Else ln = If(ln = "", w, ln & " " & w)
            Next
            lines.Add(ln)
        Next
        For Each ln In lines : wid.Add(lw(ln)) : Next
        Dim lh = sz.Height / Math.Max(1, lines.Count)
        Draw(hdc, Sub(g)
                      Using br As New SolidBrush(c)
                          If TextScale = 1 Then
                              g.DrawString(s, f, br, New RectangleF(l, t, r - l, b - t), sf)
                          Else
                              For i = 0 To lines.Count - 1
                                  Dim st = g.Save()
                                  g.TranslateTransform(l + If(sf.Alignment = StringAlignment.Center, (r - l - wid(i)) / 2, If(sf.Alignment = StringAlignment.Far, r - l - wid(i), 0)), py + i * lh)
                                  g.ScaleTransform(TextScale, TextScale)
                                  g.DrawString(lines(i), f, br, 0, 0, TypoFormat)
                                  g.Restore(st)
                              Next
                          End If
                      End Using
                  End Sub)
        Return 1
    End Function
    Private Shared Sub Line(hdc As IntPtr, x1 As Integer, y1 As Integer, x2 As Integer, y2 As Integer)
        Dim d = GetDCState(hdc)
        Dim po = TryCast(GetObj(d.Pen), PenObj)
        If po Is Nothing Then po = New PenObj
        If po.IsNull Then Return
        Draw(hdc, Sub(g)
                      Using p = po.Make()
                          g.DrawLine(p, x1, y1, x2, y2)
                      End Using
                  End Sub)
    End Sub
    Public Shared Sub LineX(hdc As IntPtr, x1 As Integer, x2 As Integer, top As Integer)
        Line(hdc, x1, top, x2, top)
    End Sub
    Public Shared Sub LineY(hdc As IntPtr, y1 As Integer, y2 As Integer, left As Integer)
        Line(hdc, left, y1, left, y2)
    End Sub
    Public Shared Sub LineXY(hdc As IntPtr, x1 As Integer, y1 As Integer, x2 As Integer, y2 As Integer)
        Line(hdc, x1, y1, x2, y2)
    End Sub
    ''' <summary>Draws the bitmap hbm (from GetHbitmap) at x, y in w x h device pixels.</summary>
    Public Shared Function PaintPicture(hdc As IntPtr, hbm As IntPtr, x As Integer, y As Integer, w As Integer, h As Integer, srcW As Integer, srcH As Integer) As Integer
        Dim img As Image
        Try
            img = Image.FromHbitmap(hbm)
        Catch ex As Exception
            Return 0
        End Try
        Draw(hdc, Sub(g) g.DrawImage(img, New Rectangle(x, y, w, h)))
        Return 1
    End Function

    '---------------- khpe5032: RTF placement (the rich text of the control) ----------------
    Private Shared ReadOnly RtfRects As New Dictionary(Of Long, Rectangle)
    Private Class RtfPiece
        Public Text As String, Font As Font, Color As Color, X, Y As Single
    End Class
    Public Shared Sub SetPage(hdc As IntPtr, l As Integer, t As Integer, r As Integer, b As Integer)
        SyncLock Lock
            RtfRects(hdc.ToInt64) = New Rectangle(l, t, r - l, b - t)
        End SyncLock
    End Sub
    Public Shared Sub SetMargin(hdc As IntPtr, l As Integer, t As Integer, r As Integer, b As Integer)
    End Sub
    ''' <summary>
    ''' Lays the rich text of the control hwnd out in the rectangle that SetPage set for hdc (twips), as the
    ''' rich edit control does: runs in their own font and colour on a common baseline, each paragraph on a
    ''' new line, words wrapped at the width, no line below the height. Returns the pieces in device pixels
    ''' of hdc; n = the characters of the lines that fit.
    ''' </summary>
    Private Shared Function RtfLayout(hdc As IntPtr, hwnd As IntPtr, ByRef n As Integer) As List(Of RtfPiece)
        Dim out As New List(Of RtfPiece), line As New List(Of RtfPiece)
        Dim rb = TryCast(Control.FromHandle(hwnd), RichTextBox)
        If rb Is Nothing Then Return out
        Dim d = GetDCState(hdc), rc As Rectangle
        SyncLock Lock
            RtfRects.TryGetValue(hdc.ToInt64, rc)
        End SyncLock
        Dim sx = d.DpiX / 1440, sy = d.DpiY / 1440
        Dim s = rb.Text, fo(s.Length) As Font, co(s.Length) As Color, last As Font = Nothing
        For k = 0 To s.Length - 1 ' each character's font (in device pixels) and colour
            rb.Select(k, 1)
            If Not rb.SelectionFont.Equals(last) Then last = rb.SelectionFont : fo(k) = New Font(last.FontFamily, last.SizeInPoints * d.DpiY / 72, last.Style, GraphicsUnit.Pixel) Else fo(k) = fo(k - 1)
            co(k) = rb.SelectionColor
        Next
        Dim x, y, asc, dsc As Single, i, j, fit As Integer
        Dim wid = Function(t As String, f As Font) CSng(Measure(IntPtr.Zero, Function(g) g.MeasureString(t, f, New PointF(0, 0), TypoFormat).Width))
        Dim metric = Function(f As Font) As Single ' the line's ascent and descent take the font's; returns its ascent
                         Dim em = f.FontFamily.GetEmHeight(f.Style), a = f.Size * f.FontFamily.GetCellAscent(f.Style) / em
                         asc = Math.Max(asc, a) : dsc = Math.Max(dsc, f.Size * f.FontFamily.GetLineSpacing(f.Style) / em - a)
                         Return a
                     End Function
        Dim endLine = Function(upTo As Integer) As Boolean
                          If y + asc + dsc > rc.Height * sy Then Return False
                          For Each p In line ' Y held the piece's ascent
                              p.X += rc.Left * sx : p.Y = rc.Top * sy + y + asc - p.Y : out.Add(p)
                          Next
                          line.Clear() : fit = upTo : y += asc + dsc : x = 0 : asc = 0 : dsc = 0
                          Return True
                      End Function
        Do While i < s.Length
            j = i + 1 ' a paragraph mark, or a word with its spaces
            Do While s(i) <> vbLf AndAlso j < s.Length AndAlso s(j) <> vbLf AndAlso Not (s(j - 1) = " " AndAlso s(j) <> " ")
                j += 1
            Loop
            If s(i) = vbLf Then
                metric(fo(i))
                If Not endLine(j) Then Exit Do
            Else
                Dim runs As New List(Of RtfPiece), w As Single = 0, k = i
                For m = i + 1 To j ' runs of one font and colour
                    If m = j OrElse fo(m) IsNot fo(k) OrElse co(m) <> co(k) Then runs.Add(New RtfPiece With {.Text = s.Substring(k, m - k), .Font = fo(k), .Color = co(k)}) : k = m
                Next
                For Each r In runs : r.X = w : w += wid(r.Text, r.Font) : Next ' X: the run's place in the word
                Dim lr = runs(runs.Count - 1)
                If x > 0 AndAlso x + lr.X + wid(lr.Text.TrimEnd, lr.Font) > rc.Width * sx AndAlso Not endLine(i) Then Exit Do
                For Each r In runs
                    r.X += x : r.Y = metric(r.Font)
                    line.Add(r)
                Next
                x += w
            End If
            i = j
        Loop
        If i = s.Length Then endLine(i)
        n = fit
        Return out
    End Function
    ''' <summary>The characters of the control's text that fit into the rectangle SetPage set (see RtfLayout).</summary>
    Public Shared Function GetRtfCount(hdc As IntPtr, hwnd As IntPtr) As Integer
        Dim n As Integer
        RtfLayout(hdc, hwnd, n)
        Return n
    End Function
    Public Shared Function GetRect(hdc As IntPtr, hwnd As IntPtr, nStart As Integer, nEnd As Integer, ByRef w As Integer, ByRef h As Integer) As Integer
        Dim c = Control.FromHandle(hwnd)
        If c Is Nothing Then Return 0
        Dim rc As Rectangle
        SyncLock Lock
            RtfRects.TryGetValue(hdc.ToInt64, rc)
        End SyncLock
        Dim sz = CType(Measure(hdc, Function(g) g.MeasureString(c.Text, c.Font, If(rc.Width > 0, rc.Width, 10000))), SizeF)
        w = CInt(sz.Width) : h = CInt(sz.Height)
        Return 1
    End Function
    ''' <summary>Draws the control's rich text into the rectangle SetPage set (see RtfLayout).</summary>
    Public Shared Function RtfToEmf(hdc As IntPtr, hwnd As IntPtr) As Boolean
        If Control.FromHandle(hwnd) Is Nothing Then Return False
        Dim pieces = RtfLayout(hdc, hwnd, 0)
        Draw(hdc, Sub(g)
                      For Each p In pieces
                          Dim st = g.Save()
                          g.TranslateTransform(p.X, p.Y) : g.ScaleTransform(TextScale, TextScale)
                          Using br As New SolidBrush(p.Color)
                              g.DrawString(p.Text, p.Font, br, 0, 0, TypoFormat)
                          End Using
                          g.Restore(st)
                      Next
                  End Sub)
        Return True
    End Function

    '---------------- khpe5032: PDF helpers ----------------
    ''' <summary>The scale product a * b.</summary>
    Public Shared Function Setxy(a As Single, b As Single) As Single
        Return a * b
    End Function
    Public Shared Function GetPdfType() As String
        Return "<< /Type /Catalog"
    End Function
    Public Shared Function GetPdfImg() As String
        Return " /ImageB /ImageC /ImageI"
    End Function
    ''' <summary>-1 for a JPEG start-of-frame marker (C0..CF without C4, C8, CC), else 0.</summary>
    Public Shared Function CheckValue(v As Integer) As Integer
        If v >= &HC0 AndAlso v <= &HCF AndAlso v <> &HC4 AndAlso v <> &HC8 AndAlso v <> &HCC Then Return -1
        Return 0
    End Function

    '---------------- khpe5032: library start and registration ----------------
    ''' <summary>The library is present: 1.</summary>
    Public Shared Function SetMain() As Integer
        Return 1
    End Function
    ''' <summary>No registration data: blanks (the check then leaves the mode as it is).</summary>
    Public Shared Function SetMain2(val As Integer, p1 As Integer) As Integer
        Return 32
    End Function
    ''' <summary>Unregistered library: 0, so KHPE.Reg stops before changing anything.</summary>
    Public Shared Function SetApi(ByRef f As Integer, ByRef n As Integer, ByRef k As Integer) As Integer
        Return 0
    End Function
    Public Shared Function GetValue(f As Integer) As Integer
        Return 0
    End Function
End Class
