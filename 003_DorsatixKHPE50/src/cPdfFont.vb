''' <summary>
''' Font cache and glyph widths for cPdf. Every font is written as one of the PDF standard
''' Type1 fonts (Helvetica, Times, Courier families, Symbol, ZapfDingbats), so no font program is
''' embedded; the widths (1/1000 of the size) come from System.Drawing's metric-compatible faces.
''' </summary>
Friend Class cPdfFont

    ''' <summary>
    ''' Flag values: bold is bit 1 and italic is bit 2, so pdfBoldItalic (3) is both. GetBaseFont
    ''' and GetParam test the bits with And, not by comparing the whole value.
    ''' </summary>
    Public Enum pdfFontStyle
        pdfNormal = 0
        pdfBold = 1
        pdfItalic = 2
        pdfBoldItalic = 3
    End Enum

    ''' <summary>
    ''' The encoding is part of a cache entry's identity. SetFont therefore adds a separate entry
    ''' when the same base font is requested in the other encoding.
    ''' </summary>
    Public Enum pdfEncoding
        pdfStandardEncoding = 0
        pdfWinAnsiEncoding = 1
    End Enum

    Public Structure FontDescriptor
        Dim FontFamily As String
        Dim Style As pdfFontStyle
        Dim BaseFont As String
        Dim TrueTypeFont As Boolean
        Dim Encoding As pdfEncoding
        Dim Height As Integer
        Dim Widths() As Integer
    End Structure

    ''' <summary>1-based; entry 0 is unused.</summary>
    Public aFONT(0) As FontDescriptor
    ''' <summary>
    ''' mvarFontCount is the highest used slot of aFONT. mvarFontIndex is the selected slot and
    ''' stays 0 until the first SetFont.
    ''' </summary>
    Private mvarFontCount As Integer
    Private mvarFontIndex As Integer
    ''' <summary>
    ''' Size is not part of a cache entry, so one entry serves every size; this field alone carries
    ''' the current size.
    ''' </summary>
    Private mvarFontSize As Single = 10
    ''' <summary>
    ''' Shared by all instances and keyed by base font name. Each array has 257 slots, and slot 256
    ''' holds the ascent.
    ''' </summary>
    Private Shared WidthCache As New Dictionary(Of String, Integer())

    Public ReadOnly Property FontCount() As Integer
        Get
            Return mvarFontCount
        End Get
    End Property
    Public ReadOnly Property FontIndex() As Integer
        Get
            Return mvarFontIndex
        End Get
    End Property
    Public ReadOnly Property FontSize() As Single
        Get
            Return mvarFontSize
        End Get
    End Property
    ''' <summary>Resource name of the selected font, as cPdf.SetFont writes it.</summary>
    Public ReadOnly Property FontObj() As String
        Get
            Return "_FNT_" & mvarFontIndex.ToString
        End Get
    End Property

    ''' <summary>
    ''' Selects a font (adding it to the cache when new) and returns the FontDescriptor
    ''' parameters. A Size of 0 keeps the current size.
    ''' </summary>
    Public Function SetFont(ByVal FontFamily As String, ByVal Size As Single, ByVal Style As pdfFontStyle, ByVal Encoding As pdfEncoding) As String
        ' A Size of 0 or below leaves the previous size in force.
        If Size > 0 Then mvarFontSize = Size
        Dim baseName As String = GetBaseFont(FontFamily, Style)
        For i As Integer = 1 To mvarFontCount
            If aFONT(i).BaseFont = baseName AndAlso aFONT(i).Encoding = Encoding Then
                mvarFontIndex = i
                Return GetParam(i)
            End If
        Next
        ' New fonts are appended: the array grows by one, so the new slot's index equals the new
        ' count.
        mvarFontCount += 1
        ReDim Preserve aFONT(mvarFontCount)
        With aFONT(mvarFontCount)
            .FontFamily = FontFamily
            .Style = Style
            .BaseFont = baseName
            .TrueTypeFont = False
            .Encoding = Encoding
            ' Height is passed ByRef, so GetWidths fills in the ascent together with the width
            ' table.
            .Widths = GetWidths(baseName, .Height)
        End With
        mvarFontIndex = mvarFontCount
        Return GetParam(mvarFontCount)
    End Function

    Private Function GetParam(ByVal i As Integer) As String
        ' ItalicAngle is -12 only when the italic bit is set. Ascent and CapHeight both use the
        ' stored height; for Courier that gives /Ascent 629 /CapHeight 629.
        Return "/Flags 32 /FontBBox [-250 -250 1200 1000] /ItalicAngle " & IIf((aFONT(i).Style And pdfFontStyle.pdfItalic) <> 0, "-12", "0").ToString & _
            " /Ascent " & aFONT(i).Height & " /Descent -210 /CapHeight " & aFONT(i).Height & " /StemV 80"
    End Function

    Private Shared Function GetBaseFont(ByVal Family As String, ByVal Style As pdfFontStyle) As String
        ' Matching is by case-insensitive substring and the first test that hits wins. A family
        ' whose name contains "SYMBOL" becomes Symbol before any other test runs.
        Dim f As String = UCase(Family)
        Dim b As Boolean = (Style And pdfFontStyle.pdfBold) <> 0
        Dim i As Boolean = (Style And pdfFontStyle.pdfItalic) <> 0
        If f.Contains("SYMBOL") Then Return "Symbol"
        If f.Contains("DING") Then Return "ZapfDingbats"
        If f.Contains("COURIER") OrElse f.Contains("MONO") OrElse f.Contains("CONSOL") Then
            ' Bold plus italic gives "Courier-BoldOblique"; bold alone gives "Courier-Bold".
            Return "Courier" & If(b Or i, "-", "") & If(b, "Bold", "") & If(i, "Oblique", "")
        End If
        ' AndAlso binds tighter than OrElse, so the "SANS" exclusion applies only to the "SERIF"
        ' test. A name containing both "SANS" and "SERIF" falls through to Helvetica.
        If f.Contains("TIMES") OrElse f.Contains("ROMAN") OrElse f.Contains("SERIF") AndAlso Not f.Contains("SANS") OrElse f.Contains("GEORGIA") Then
            If b And i Then Return "Times-BoldItalic"
            If b Then Return "Times-Bold"
            If i Then Return "Times-Italic"
            Return "Times-Roman"
        End If
        ' Anything unmatched becomes Helvetica; for example, "Arial" with bold becomes
        ' "Helvetica-Bold".
        Return "Helvetica" & If(b Or i, "-", "") & If(b, "Bold", "") & If(i, "Oblique", "")
    End Function

    ''' <summary>Widths of codes 0..255 (WinAnsi) in 1/1000 em, measured once per base font.</summary>
    Private Shared Function GetWidths(ByVal BaseFont As String, ByRef Height As Integer) As Integer()
        ' 718 survives only when measuring fails.
        Height = 718
        ' The lock is released before measuring, so two threads can measure the same font at once.
        ' The later write stores an equal array.
        SyncLock WidthCache
            If WidthCache.ContainsKey(BaseFont) Then
                Dim c As Integer() = WidthCache(BaseFont)
                Height = c(256)
                Return c
            End If
        End SyncLock
        ' Codes 0 to 31 keep width 0. Slot 256 carries the height, so a cache hit also restores
        ' the ascent.
        Dim w(256) As Integer
        If BaseFont.StartsWith("Courier") Then
            For k As Integer = 32 To 255 : w(k) = 600 : Next
            Height = 629
        Else
            ' Times fonts are measured with the serif face. Every other name, Symbol and
            ' ZapfDingbats included, is measured with the sans face.
            Dim fam As String = If(BaseFont.StartsWith("Times"), "Liberation Serif", "Liberation Sans")
            Dim st As FontStyle = FontStyle.Regular
            If BaseFont.Contains("Bold") Then st = st Or FontStyle.Bold
            If BaseFont.Contains("Italic") OrElse BaseFont.Contains("Oblique") Then st = st Or FontStyle.Italic
            Try
                ' The font is 1000 pixels high, so a measured width in pixels is already in 1/1000
                ' em. For example, 278.4 pixels rounds to 278.
                Using bmp As New Bitmap(1, 1), g As Graphics = Graphics.FromImage(bmp), fnt As New System.Drawing.Font(fam, 1000, st, GraphicsUnit.Pixel)
                    ' The typographic format drops GDI+ padding. Without MeasureTrailingSpaces, a
                    ' lone space would measure 0.
                    Dim sf As StringFormat = CType(StringFormat.GenericTypographic.Clone, StringFormat)
                    sf.FormatFlags = sf.FormatFlags Or StringFormatFlags.MeasureTrailingSpaces
                    ' Code page 1252 maps each byte to the same character WinAnsi does, so k
                    ' indexes the width of that PDF code.
                    Dim enc As System.Text.Encoding = System.Text.Encoding.GetEncoding(1252)
                    For k As Integer = 32 To 255
                        Dim ch As String = enc.GetString(New Byte() {CByte(k)})
                        w(k) = CInt(g.MeasureString(ch, fnt, New PointF(0, 0), sf).Width)
                    Next
                    ' Cell ascent over em height, times 1000, gives the ascent in the same 1/1000
                    ' em unit as the widths.
                    Height = CInt(1000 * fnt.FontFamily.GetCellAscent(st) / fnt.FontFamily.GetEmHeight(st))
                End Using
            Catch ex As Exception
                ' If the face or code page is unavailable, every printable code gets 556 and the
                ' height stays 718.
                For k As Integer = 32 To 255 : w(k) = 556 : Next
            End Try
        End If
        w(256) = Height
        SyncLock WidthCache
            WidthCache(BaseFont) = w
        End SyncLock
        Return w
    End Function
End Class
