''' <summary>
''' Writes the records of a .khr report into a PDF through cPdf. Coordinates arrive in 1/10 mm
''' (the report's unit), fonts in points, colours as Win32 COLORREF values.
''' </summary>
Friend Class cWritePdf
    Public FileName As String = ""
    Public Author As String = ""
    Public Title As String = ""
    Public Compress As Boolean
    Public PaperXmm As Single = 210
    Public PaperYmm As Single = 297

    Private mvarPdf As cPdf
    Private mvarFontName As String = "ARIAL"
    Private mvarFontSize As Single = 10
    Private mvarStyle As cPdfFont.pdfFontStyle
    Private mvarEscapement As Single
    Private mvarTextColor As String = "#000000" ' cPdf draws text in the fill colour, so it is set again before each text

    ''' <summary>Opens the file and the first page. False when no file can be written.</summary>
    Public Function C_PdfCreate() As Boolean
        If FileName = "" Then Return False
        mvarPdf = New cPdf
        mvarPdf.DocAuthor = Author
        mvarPdf.DocTitle = Title
        ' With Compress set, the document uses the run-length filter; otherwise it is written
        ' without a filter.
        mvarPdf.FilterDecode = If(Compress, cPdf.pdfFilter.pdfRunLengthDecode, cPdf.pdfFilter.pdfNothing)
        ' An empty result from StartDoc counts as failure. In a one-line If, both statements after
        ' Then run only on failure, so the instance is dropped and C_ClosePdf later does nothing.
        If mvarPdf.StartDoc(FileName) = "" Then mvarPdf = Nothing : Return False
        NewPage()
        Return True
    End Function

    Public Sub NewPage()
        ' The paper size is read from the public fields on each new page, so changing PaperXmm or
        ' PaperYmm between pages affects only the pages that follow.
        mvarPdf.SetPaperSize(cPdf.pdfPaperSize.pdfUserSize, PaperXmm, PaperYmm)
        mvarPdf.NewPage()
        ' Each new page applies the remembered font name, size and style again.
        SelectFont()
    End Sub

    Public Sub EndPage()
        mvarPdf.EndPage()
    End Sub

    Public Sub C_ClosePdf()
        If mvarPdf Is Nothing Then Return
        mvarPdf.EndDoc()
        mvarPdf = Nothing
    End Sub

    Private Sub SelectFont()
        mvarPdf.SetFont(mvarFontName, mvarFontSize, mvarStyle, cPdfFont.pdfEncoding.pdfWinAnsiEncoding)
    End Sub

    Public Sub sSetFontEasy(ByVal Name As String, ByVal Size As Integer, ByVal Bold As Byte, ByVal Italic As Byte, ByVal Underline As Byte)
        ' Bold becomes weight 700 or 400, which the >= 600 test in sSetFont turns into bold or
        ' normal. Escapement and strike-out are passed as 0.
        sSetFont(Name, Size, 0, IIf(Bold <> 0, 700, 400), Italic, Underline, 0)
    End Sub

    Public Sub sSetFont(ByVal Name As String, ByVal Height As Integer, ByVal Escapement As Integer, ByVal Weight As Integer, ByVal Italic As Integer, ByVal Underline As Integer, ByVal StrikeOut As Integer)
        mvarFontName = If(Name = "", "ARIAL", Name)
        ' A height of 0 gives 10 points, and a negative height is taken by size, so -12 gives 12
        ' points.
        mvarFontSize = If(Height = 0, 10, Math.Abs(Height))
        ' Escapement is in tenths of a degree, as in Win32, so 900 becomes 90.
        mvarEscapement = Escapement / 10.0F
        mvarStyle = cPdfFont.pdfFontStyle.pdfNormal
        ' Weights of 600 and above count as bold, so 400 or 500 stays normal.
        If Weight >= 600 Then mvarStyle = mvarStyle Or cPdfFont.pdfFontStyle.pdfBold
        If Italic <> 0 Then mvarStyle = mvarStyle Or cPdfFont.pdfFontStyle.pdfItalic
        ' Underline and strike-out are not style flags. They are set directly on the cPdf fields
        ' and take effect from this call on.
        mvarPdf.mvarFontIsUnderline = (Underline <> 0)
        mvarPdf.mvarFontIsStrikeOut = (StrikeOut <> 0)
        SelectFont()
    End Sub

    Public Sub sSetFontColor(ByVal Win32Color As Integer)
        Dim c As Color = ColorTranslator.FromWin32(Win32Color)
        ' ColorTranslator reads the COLORREF with red in the low byte, so &H0000FF gives
        ' "#FF0000".
        mvarTextColor = "#" & c.R.ToString("X2") & c.G.ToString("X2") & c.B.ToString("X2")
        mvarPdf.SetColorText(mvarTextColor)
    End Sub

    ''' <summary>Format holds TA_ flags (left 0, right 2, centre 6, bottom 8, baseline 24).</summary>
    Public Sub pTextOut(ByVal Text As String, ByVal X As Integer, ByVal Y As Integer, ByVal Format As Integer)
        If Text Is Nothing OrElse Text = "" Then Return
        mvarPdf.SetColorFill(mvarTextColor)
        ' Tenths of a millimetre become millimetres, so X = 250 is placed at 25.0. Format is cast
        ' unchanged to the alignment enum.
        mvarPdf.DrawText(X / 10.0F, Y / 10.0F, Text, CType(Format, cPdf.pdfTextAlignment), mvarEscapement)
    End Sub

    ''' <summary>Format holds DT_ flags (centre 1, right 2, vcentre 4, bottom 8).</summary>
    Public Sub pDrawText(ByVal Text As String, ByVal Left As Integer, ByVal Top As Integer, ByVal Right As Integer, ByVal Bottom As Integer, ByVal Format As Integer)
        If Text Is Nothing OrElse Text = "" Then Return
        mvarPdf.SetColorFill(mvarTextColor)
        ' The box size is the difference of the corners in millimetres. Only the low four DT_ bits
        ' are kept, so &H25 becomes 5 (centre plus vertical centre).
        mvarPdf.DrawTextBox(Left / 10.0F, Top / 10.0F, (Right - Left) / 10.0F, (Bottom - Top) / 10.0F, Text, 0, CType(Format And &HF, cPdf.DT_pdfTextAlignment), cPdf.pdfDrawOptions.pdfInvisible)
    End Sub

    Private Sub SetPen(ByVal Style As Integer, ByVal Width As Integer, ByVal Color As Integer)
        ' The width is at least one tenth of a millimetre, so 0 or a negative width draws 0.1 mm.
        mvarPdf.SetLineWidth(Math.Max(Width, 1) / 10.0F)
        mvarPdf.SetColorStroke(Color)
        ' Only dash styles 0 to 4 are passed on; any other value, such as 5, falls back to 0.
        mvarPdf.SetDash(CType(If(Style >= 0 AndAlso Style <= 4, Style, 0), cPdf.pdfDash))
    End Sub

    Public Sub pLineX(ByVal Style As Integer, ByVal Width As Integer, ByVal Color As Integer, ByVal Top As Integer, ByVal X1 As Integer, ByVal X2 As Integer)
        SetPen(Style, Width, Color)
        mvarPdf.DrawLine(X1 / 10.0F, Top / 10.0F, X2 / 10.0F, Top / 10.0F)
    End Sub

    Public Sub pLineY(ByVal Style As Integer, ByVal Width As Integer, ByVal Color As Integer, ByVal Left As Integer, ByVal Y1 As Integer, ByVal Y2 As Integer)
        SetPen(Style, Width, Color)
        mvarPdf.DrawLine(Left / 10.0F, Y1 / 10.0F, Left / 10.0F, Y2 / 10.0F)
    End Sub

    Public Sub pLineXY(ByVal Style As Integer, ByVal Width As Integer, ByVal Color As Integer, ByVal X1 As Integer, ByVal Y1 As Integer, ByVal X2 As Integer, ByVal Y2 As Integer)
        SetPen(Style, Width, Color)
        mvarPdf.DrawLine(X1 / 10.0F, Y1 / 10.0F, X2 / 10.0F, Y2 / 10.0F)
    End Sub

    Public Sub pEllipse(ByVal Left As Integer, ByVal Top As Integer, ByVal Right As Integer, ByVal Bottom As Integer, ByVal Color As Integer, ByVal ColorLine As Integer)
        ' The outline of a filled shape is always style 0 and width 0.1 mm, in ColorLine.
        SetPen(0, 1, ColorLine)
        mvarPdf.SetColorFill(Color)
        ' Centre and radii come from the corners: Left 100 and Right 300 give a centre of 20 mm
        ' and a radius of 10 mm. Abs keeps the radii positive when the corners are given in
        ' reverse.
        mvarPdf.DrawEllipse((Left + Right) / 20.0F, (Top + Bottom) / 20.0F, Math.Abs(Right - Left) / 20.0F, Math.Abs(Bottom - Top) / 20.0F, cPdf.pdfDrawOptions.pdfFilled)
    End Sub

    Public Sub pRectangle(ByVal Left As Integer, ByVal Top As Integer, ByVal Right As Integer, ByVal Bottom As Integer, ByVal Color As Integer, ByVal ColorLine As Integer)
        SetPen(0, 1, ColorLine)
        mvarPdf.SetColorFill(Color)
        mvarPdf.DrawRect(Left / 10.0F, Top / 10.0F, (Right - Left) / 10.0F, (Bottom - Top) / 10.0F, cPdf.pdfDrawOptions.pdfFilled)
    End Sub

    ''' <summary>Places a picture fitted into MaxWidth x MaxHeight (1/10 mm), keeping its aspect.</summary>
    Public Sub pPicturePdf(ByVal File As String, ByVal X As Integer, ByVal Y As Integer, ByVal MaxWidth As Integer, ByVal MaxHeight As Integer, ByVal Align As Integer)
        ' A missing or empty path draws nothing.
        If File = "" OrElse Not IO.File.Exists(File) Then Return
        Try
            Dim jpg As String = File, w As Single, h As Single
            ' The Using block disposes the image before DrawImage, which releases the lock
            ' Image.FromFile holds on the file.
            Using img As Image = Image.FromFile(File)
                w = img.Width : h = img.Height
                If Not img.RawFormat.Equals(Imaging.ImageFormat.Jpeg) Then
                    ' Any format other than JPEG is saved again as a JPEG in a temporary file, and
                    ' that file is what gets drawn.
                    jpg = cFile.GetTempName()
                    img.Save(jpg, Imaging.ImageFormat.Jpeg)
                End If
            End Using
            Dim f As Single = 1
            ' Pixels are treated as tenths of a millimetre. An 800x600 picture in a 400x400 box
            ' gives f = 0.5, which draws 40 x 30 mm. Without both limits, f stays 1.
            If MaxWidth > 0 AndAlso MaxHeight > 0 Then f = Math.Min(MaxWidth / w, MaxHeight / h)
            mvarPdf.DrawImage(jpg, X / 10.0F, Y / 10.0F, "JPG", w * f / 10.0F, h * f / 10.0F)
        Catch ex As Exception
        End Try
    End Sub
End Class
