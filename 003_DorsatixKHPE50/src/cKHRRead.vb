''' <summary>
''' Replays the drawing records of one report page from a cKhrFile into a Windows enhanced metafile
''' and, on request, onto a target device context. WriteMetafileOnDevice is the entry point for each
''' page. It opens a metafile against the print document's DC and sets a default font and colour.
''' ReadPage then walks the page's records and sends them to the text, line, shape, picture and font
''' helpers, and the metafile is closed and cached by page number so later calls only play it back.
''' The helpers share mvarHdc and convert positions with the printer resolution, while the current
''' line pen and font persist across records in mvarTypePen and the font handle fields.
''' OpenReportToRead must run before any page is rendered, and SetPageSize and SetVar supply the
''' paper data and variable values that drawing uses.
''' </summary>
Friend Class cKhrRead
    Private mvarKhrFile As cKhrFile
    ''' <summary>
    ''' Cache of rendered pages from page number to temporary metafile path; OpenReportToRead
    ''' creates it and WriteMetafileOnDevice adds each page before recording it.
    ''' </summary>
    Private mvarMetafiles As cFileCollection        ' <Filename,Seitenzahl>
    Private mvarPrintDocument As cPrintDocument
    ''' <summary>
    ''' Name/value store used by GetVarValue to replace texts that start with &lt;VARNAME=&gt;; it
    ''' stays Nothing until SetVar is called, and until then texts are drawn unchanged.
    ''' </summary>
    Private mvarVar As cFileCollection
    ''' <summary>
    ''' Cached line pen shared by pLineX, pLineY and pLineXY, so consecutive lines with the same
    ''' style, width and colour reuse one pen; CloseMetafile clears its Initialize flag after each
    ''' page.
    ''' </summary>
    Private mvarTypePen As TypePen
    ''' <summary>
    ''' Recording DC of the page being built; valid only between cMetafile.NewMetafileOpen and
    ''' CloseMetafile.
    ''' </summary>
    Private mvarHdc As IntPtr
    ''' <summary>
    ''' Font handles kept across sSetFont calls so the previous font can be handed back before the
    ''' next is selected, and once more in CloseMetafile.
    ''' </summary>
    Private mvarFontOld As IntPtr
    Private mvarFontNew As IntPtr
    ''' <summary>
    ''' Desktop resolution, sampled once in the constructor; only pPicture uses it, to turn a
    ''' bitmap's size into printer pixels.
    ''' </summary>
    Private mvarDesktopPixelProMMX As Single
    Private mvarDesktopPixelProMMY As Single
    Private mvarDesktopPixelProZollX As Single
    Private mvarDesktopPixelProZollY As Single
    ''' <summary>
    ''' Printer resolution used by every coordinate conversion in the drawing helpers; copied from
    ''' the print document in the constructor and changeable through the properties.
    ''' </summary>
    Private mvarPrinterPixelProZollX As Single
    Private mvarPrinterPixelProZollY As Single
    Private mvarSeitenZahl As Integer
    ''' <summary>
    ''' When True, sSetFont, sSetFontEasy, sSetFontColor and the text, line, ellipse and rectangle
    ''' helpers return True without touching mvarHdc; pPicture does not test it.
    ''' </summary>
    Private mvarMetafileExist As Boolean
    Private mvarErrFile As String = ""
    Private mvarOrientation As KHPE.PrinterOrientation
    ''' <summary>
    ''' Paper data of the current page, copied by SetPageSize; the bitmap alignment in pPicture
    ''' reads mvarPaperXmm.
    ''' </summary>
    Private mvarPaperXmm As Integer
    Private mvarPaperYmm As Integer
    Private mvarPaperSize As Integer
    Private mvarRandLinks As Integer
    Private mvarRandOben As Integer
#Region "--Property--"
    <DebuggerHidden()>
    Public Sub New(ByRef pd As cPrintDocument, ByVal KhrFile As cKhrFile, ByVal errFile As String)
        mvarPrintDocument = pd
        mvarKhrFile = KhrFile
        mvarErrFile = errFile
        '
        Dim tmpDskTop As New cDesktop
        mvarDesktopPixelProMMX = tmpDskTop.PixelProMM_X
        mvarDesktopPixelProMMY = tmpDskTop.PixelProMM_Y
        mvarDesktopPixelProZollX = tmpDskTop.PixelProZoll_X
        mvarDesktopPixelProZollY = tmpDskTop.PixelProZoll_Y
        tmpDskTop = Nothing
        '
        PrinterPixelProZollX = mvarPrintDocument.PixelProZoll_X
        PrinterPixelProZollY = mvarPrintDocument.PixelProZoll_Y
    End Sub
    Public Sub SetVar(ByRef Value As cFileCollection)
        mvarVar = Value
    End Sub
    Public Property PrinterPixelProZollX() As Single
        <DebuggerHidden()> Get
            PrinterPixelProZollX = mvarPrinterPixelProZollX
        End Get
        <DebuggerHidden()> Set(ByVal Value As Single)
            mvarPrinterPixelProZollX = Value
        End Set
    End Property
    Public Property PrinterPixelProZollY() As Single
        <DebuggerHidden()> Get
            PrinterPixelProZollY = mvarPrinterPixelProZollY
        End Get
        <DebuggerHidden()> Set(ByVal Value As Single)
            mvarPrinterPixelProZollY = Value
        End Set
    End Property
    Public ReadOnly Property RandLinks() As Integer
        <DebuggerHidden()> Get
            RandLinks = mvarRandLinks
        End Get
    End Property
    Public ReadOnly Property RandOben() As Integer
        <DebuggerHidden()> Get
            RandOben = mvarRandOben
        End Get
    End Property
    Public ReadOnly Property PaperOrientation() As KHPE.PrinterOrientation
        <DebuggerHidden()> Get
            PaperOrientation = mvarOrientation
        End Get
    End Property
    Public ReadOnly Property PaperSize() As Integer
        <DebuggerHidden()> Get
            PaperSize = mvarPaperSize
        End Get
    End Property
    Public ReadOnly Property PaperXmm() As Integer
        <DebuggerHidden()> Get
            PaperXmm = mvarPaperXmm
        End Get
    End Property
    Public ReadOnly Property PaperYmm() As Integer
        <DebuggerHidden()> Get
            PaperYmm = mvarPaperYmm
        End Get
    End Property
#End Region
#Region "--public Function--"
    <DebuggerHidden()>
    Public Function OpenReportToRead() As Boolean
        ' Returns False if the report cannot be opened or either paper dimension is zero;
        ' WriteMetafileOnDevice builds the metafile frame from these dimensions.
        If Not mvarKhrFile.OpenReport_PartOpenAndExtractLogig() Then Return False
        If mvarKhrFile.PaperXzmm = 0 Or mvarKhrFile.PaperYzmm = 0 Then Return False
        ' A fresh cache on every successful open, so pages recorded earlier are rendered again;
        ' must run before WriteMetafileOnDevice or GetClipboardFile, which both use this
        ' collection.
        mvarMetafiles = New cFileCollection
        Return True
    End Function
    Public Sub SetPageSize(ByVal Seitenzahl As Integer)
        ' Positions the report on the page before GetPageSize so the paper data read below belongs
        ' to that page.
        mvarKhrFile.SeiteAktuell = Seitenzahl
        mvarKhrFile.GetPageSize(True)
        ' PaperXzmm / 10 yields a Double that VB rounds to even on assignment, e.g. 2105 / 10 =
        ' 210.5 gives 210 and 2115 / 10 = 211.5 gives 212.
        mvarPaperXmm = mvarKhrFile.PaperXzmm / 10
        mvarPaperYmm = mvarKhrFile.PaperYzmm / 10
        mvarOrientation = mvarKhrFile.PaperOrientation
        mvarPaperSize = mvarKhrFile.PaperSize
        mvarRandLinks = mvarKhrFile.RandLinks
        mvarRandOben = mvarKhrFile.RandOben
    End Sub
    Public Function GetClipboardFile(ByVal Seitenzahl As Integer) As String
        ' Returns the path cached for the page; WriteMetafileOnDevice treats an empty result as a
        ' page not yet recorded.
        Return mvarMetafiles.GetValueFromInteger(Seitenzahl)
    End Function
    Public Function WriteMetafileOnDevice(ByVal hdc As IntPtr, ByVal Seitenzahl As Integer, ByVal rDevice As API.RECT) As String
        ' rDevice is a ByVal structure, so the zoom changes only this copy; only Right and Bottom
        ' are scaled, e.g. Right 800 at Zoom 150 becomes 800 * 150 / 100 = 1200, while Left and
        ' Top stay put.
        rDevice.Right = rDevice.Right * mvarPrintDocument.Zoom / 100
        rDevice.Bottom = rDevice.Bottom * mvarPrintDocument.Zoom / 100

        ' The print document's DC is fetched on every call and handed to NewMetafileOpen with the
        ' file and frame when a page is recorded.
        Dim tmpHdcToMetafile As IntPtr = mvarPrintDocument.GetHdc
        '
        mvarSeitenZahl = Seitenzahl
        ' An empty path means the page has no metafile yet and is recorded now; otherwise the
        ' cached file is only played back.
        Dim aktFile As String = mvarMetafiles.GetValueFromInteger(Seitenzahl)
        If aktFile = "" Then
            ' erstellen
            aktFile = cFile.GetTempName()
            '
            Dim tmpSize As API.RECT
            tmpSize.Left = 0
            tmpSize.Top = 0
            ' The frame is the paper size from PaperXzmm times 10, e.g. 2100 becomes 21000.
            tmpSize.Right = mvarKhrFile.PaperXzmm * 10
            tmpSize.Bottom = mvarKhrFile.PaperYzmm * 10
            '
            mvarMetafiles.AddValue(aktFile, Seitenzahl, True)
            '
            mvarHdc = cMetafile.NewMetafileOpen(tmpHdcToMetafile, aktFile, tmpSize)
            ' Standard-Font festgelegen
            sSetFontColor(0)        ' Schwarz
            ' Each new page starts from black ARIAL 10 at weight 400 before its records run;
            ' ReadPage then restores the page's own font for pages after the first.
            sSetFontEasy("ARIAL", 10, 0, 0, 0)
            ' ReadPage draws into mvarHdc, which NewMetafileOpen has just set, so this order is
            ' required; CloseMetafile must follow to finish the file before it can be played.
            ReadPage()
            CloseMetafile()
        End If
        ' With a zero hdc the page is only recorded or looked up and its path returned, without
        ' drawing anywhere.
        If hdc.ToInt32 <> 0 Then cMetafile.PlayEnhMetafile(aktFile, hdc, rDevice)
        WriteMetafileOnDevice = aktFile
    End Function
#End Region
    <DebuggerHidden()>
    Private Sub CloseMetafile()
        ' Hands the saved font handles, then the stock white pen and the pen that preceded the
        ' cached one, to SetTheOld before closing, deleting the handle returned for the pen;
        ' errors are logged to mvarErrFile instead of stopping the caller.
        Try
            API.SetTheOld(mvarHdc, mvarFontOld, mvarFontNew)
            '
            Dim erg As Boolean = API.DeleteObject(API.SetTheOld(mvarHdc, API.GetStockObject(API.WHITE_PEN), mvarTypePen.PenOld))
            '
            erg = cMetafile.NewMetafileClose(mvarHdc)
        Catch ex As Exception
            cFile.ErrorFileWrite(mvarErrFile, ex.StackTrace & ": " & ex.TargetSite.ToString)
        End Try
        ' Outside the Try so it runs even when closing fails: the cached pen belonged to this
        ' page's DC, and the next page's first line must build a new one.
        mvarTypePen.Initialize = False
    End Sub
#Region "--private Sub--"
#Region "--private function set font--"
    <DebuggerHidden()>
    Private Function sSetFont(ByVal FontName As String, ByVal Height As Integer, ByVal Escapement As Integer, ByVal Weight As Integer, ByVal Italic As Integer, ByVal Underline As Integer, ByVal StrikeOut As Integer) As Boolean
        ' Font bereitsellen
        '
        ' Funktionsparameter:
        ' FontName : der Font (z.B. "ARIAL")
        ' Height : Die Größe des Fonts
        ' Escapement : Die Textrichtung in Grad (100= Vertikal)
        ' Bold : Breite des Fonts
        ' Italic : Kursiv
        ' Underline : Font unterstrichen
        ' StrikeOut : Font durchgestrichen
        ' Return : True = ok / False = not ok
        '
        If mvarMetafileExist Then Return True
        ' The record's height is converted through API.GetFontSize for this DC before CreateFont
        ' uses it.
        Height = API.GetFontSize(mvarHdc, Height)
        ' Hands the saved old font and the current font to SetTheOld before a new font is created,
        ' so each call replaces the font set by the previous one.
        mvarFontNew = API.SetTheOld(mvarHdc, mvarFontOld, mvarFontNew)
        mvarFontNew = API.CreateFont(Height, 0, Escapement, 0, Weight, Italic, Underline, StrikeOut, API.DEFAULT_CHARSET, API.OUT_TT_ONLY_PRECIS, API.CLIP_DEFAULT_PRECIS, API.DEFAULT_QUALITY, API.VARIABLE_PITCH, FontName)
        ' mvarFontOld keeps what was selected before, for the next call and for CloseMetafile.
        mvarFontOld = API.SelectObject(mvarHdc, mvarFontNew)
        ' Transparent background so text does not paint an opaque box over lines or fills already
        ' drawn.
        Dim erg As Boolean = ((API.SetBkMode(mvarHdc, KPBackgroundMode.TRANSPARENT)) <> 0)
        ' True when SelectObject returned a non-zero previous handle.
        sSetFont = mvarFontOld <> 0
    End Function
    <DebuggerHidden()>
    Private Function sSetFontEasy(ByVal FontName As String, ByVal Height As Integer, ByVal Bold As Integer, ByVal Italic As Integer, ByVal Underline As Integer) As Boolean
        ' Font bereitsellen
        '
        ' Funktionsparameter:
        ' FontName : der Font (z.B. "ARIAL")
        ' Height   : Die Größe des Fonts
        ' Bold     : Fettschrift (0 oder 300-900, z.B. 700--->fett)
        ' Italic   : Kursiv
        ' Underline: Font unterstrichen
        ' Return   : True = ok / False = not ok
        '
        If mvarMetafileExist Then Return True
        ' Any non-zero Bold becomes weight 600 and zero becomes 400, e.g. Bold 700 gives 600;
        ' escapement and strike-out are fixed at 0.
        sSetFontEasy = sSetFont(FontName, Height, 0, IIf(Bold <> 0, 600, 400), Italic, Underline, 0)
    End Function
#End Region
#Region "--private function set color--"
    <DebuggerHidden()>
    Private Function sSetFontColor(ByVal lngColor As Integer) As Boolean
        ' Textfarbe wählen
        '
        ' Funktionsparameter:
        ' Color : Farbfestlegung
        ' Return : True = ok / False = not ok
        '
        If mvarMetafileExist Then Return True
        ' Skips the GDI call when the DC already has this colour.
        If lngColor = API.GetTextColor(mvarHdc) Then Return True
        sSetFontColor = API.SetTextColor(mvarHdc, lngColor) <> 0
    End Function
#End Region
#Region "--private function draw text--"
    <DebuggerHidden()>
    Private Function pDrawText(ByVal Text As String, ByVal Left As Integer, ByVal Top As Integer, ByVal Right As Integer, ByVal Bottom As Integer, ByVal Format As Integer) As Boolean
        ' DrawText Auszug
        '
        ' Funktionsparameter:
        ' Left   : Innerhalb dieses Bereich wird
        ' Top    : der Text dargestellt
        ' Right  : Innerhalb dieses Bereich wird
        ' Bottom : der Text dargestellt
        ' Format = vbBold
        ' Format = vbBottom (2)
        ' Format = vbCenter (1)
        ' Format = vbInvert (8)
        ' Format = vbItalic (2)
        ' Format = vbLeft   (0)
        ' Format = vbName   (4)
        ' Format = vbPercent(16)
        ' Format = vbPercent(16) or vbUnderline (32)
        ' Format = vbRight  (3)
        ' Format = vbStandard(0)
        ' Format = vbStrikeOut(64)
        ' Format = vbTop    (1)
        ' Format = vbUnderline(32)
        ' Format = vbVertAlignMask(240)
        ' Return = True = ok / False = not ok
        '
        If mvarMetafileExist Then Return True
        ' A Nothing text becomes empty so the variable lookup and Length below have a string to
        ' work on.
        If Text Is Nothing Then Text = ""
        ' May replace the whole text with a variable value before drawing.
        GetVarValue(Text)
        Dim tmpPosition As API.RECT
        ' Record coordinates go through cMath.GetInchFromMM, are scaled by printer pixels per inch
        ' and divided by 10; e.g. a GetInchFromMM result of 2 at 600 pixels per inch gives 2 * 600
        ' / 10 = 120 pixels. X values use the horizontal and Y values the vertical resolution.
        tmpPosition.Left = cMath.GetInchFromMM(Left) * mvarPrinterPixelProZollX / 10
        tmpPosition.Top = cMath.GetInchFromMM(Top) * mvarPrinterPixelProZollY / 10
        tmpPosition.Right = cMath.GetInchFromMM(Right) * mvarPrinterPixelProZollX / 10
        tmpPosition.Bottom = cMath.GetInchFromMM(Bottom) * mvarPrinterPixelProZollY / 10
        ' DT_NOPREFIX is Or-ed into whatever format the record carries, and the length is taken
        ' from the text after substitution.
        pDrawText = API.WriteTextOutRect(mvarHdc, Text, tmpPosition, Text.Length(), Format Or cVarType.DT_NOPREFIX) <> 0
    End Function
#End Region
#Region "--private function text out--"
    <DebuggerHidden()>
    Private Function pTextOut(ByVal Text As String, ByVal X As Integer, ByVal Y As Integer, ByVal lngFormat As Integer) As Boolean
        ' Text-Auszug: TextOut-Function
        '
        ' Funktionparameter:
        ' Text : Der Text
        ' X / Y : So wird positioniert
        ' lngFormat = Text_VertAlignmenCode Or Text_HorizAlignmenCode
        ' Return = True = ok / False = not ok
        '
        If mvarMetafileExist Then Return True
        If Text Is Nothing Then Text = ""
        GetVarValue(Text)
        ' X and Y are ByVal, so converting them to printer pixels in place does not affect the
        ' caller; lngFormat reaches WriteTextOut exactly as read from the record.
        X = cMath.GetInchFromMM(X) * mvarPrinterPixelProZollX / 10
        Y = cMath.GetInchFromMM(Y) * mvarPrinterPixelProZollY / 10
        pTextOut = (API.WriteTextOut(mvarHdc, X, Y, Text, Text.Length(), lngFormat) <> 0)
    End Function
#End Region
#Region "--private pen function--"
    <DebuggerHidden()>
    Private Function GetPenExtCreatePen(ByVal lngStyle As Integer, ByVal lngWidth As Integer, ByVal lngColor As Integer) As IntPtr
        ' Solid brush description (lbStyle 0) in the requested colour, as ExtCreatePen needs for a
        ' geometric pen.
        Dim tmpLPenO As API.LOGBRUSH
        tmpLPenO.lbColor = lngColor
        tmpLPenO.lbHatch = 0
        ' PS_GEOMETRIC and PS_ENDCAP_FLAT are added to the style so the pen may be wider than one
        ' pixel and has flat ends; the width goes through cMath.Get100InchFromMM, is scaled by the
        ' horizontal printer resolution only and divided by 1000.
        tmpLPenO.lbStyle = 0
        ' temp inf holen/Style
        lngStyle = lngStyle + KPStyle.PS_GEOMETRIC + API.PS_ENDCAP_FLAT
        ' temp inf holen/Width
        lngWidth = cMath.Get100InchFromMM(lngWidth) * mvarPrinterPixelProZollX / 1000
        '
        GetPenExtCreatePen = API.ExtCreatePen(lngStyle, lngWidth, tmpLPenO, 0, 0)
    End Function
    <DebuggerHidden()>
    Private Function CreatePenPrivate(ByVal lngStyle As Integer, ByVal lngWidth As Integer, ByVal lngColor As Integer) As Boolean
        ' CreatePenPrivate Auszug
        '
        ' Funktionscode:
        ' lngStyle = Bildpunktbreite 0 = 1 Punkt
        ' lngWidth = Breite in 1/100 mm
        ' lngColor = Vergabe der Farbe :  RGB(0-255, 0-255, 0-255) oder vbBlack, vbWhite, vbBlue, vbRed
        '
        Try
            ' Selects the new pen, keeps the previously selected one in PenOld and records the
            ' unconverted style, width and colour for the line helpers to compare; an exception
            ' leaves the result False with the cache fields possibly half set.
            With mvarTypePen
                .PenNew = GetPenExtCreatePen(lngStyle, lngWidth, lngColor)
                .PenOld = API.SelectObject(mvarHdc, .PenNew)
                ' set cache
                .Color = lngColor
                .Style = lngStyle
                .Width = lngWidth
                .Initialize = True
            End With
            CreatePenPrivate = True
        Catch ex As Exception
        End Try
    End Function
#End Region
#Region "--private Function Line--"
    <DebuggerHidden()>
    Private Function pLineX(ByVal Style As Integer, ByVal Width As Integer, ByVal Color As Integer, ByVal Top As Integer, ByVal X1 As Integer, ByVal X2 As Integer) As Boolean
        ' Function für das Zeichnen einer X-Linie
        '
        ' Funktionsparameter:
        ' Style / Width : Style / Width siehe unter "Pen style".
        ' Color    : Farbe vergabe 0-255
        ' Top   : Die Höhe
        ' X1    : X-Startposition
        ' X2    : X-Endposition
        '
        If mvarMetafileExist Then Return True
        Try
            ' The first line after a page starts builds a pen from this record, so the comparisons
            ' below match and no second pen is made.
            If Not mvarTypePen.Initialize Then CreatePenPrivate(Style, Width, Color)
            ' Any difference in colour, width or style marks the cache stale; the cached values
            ' are the record's raw ones, so no unit conversion is needed to compare them.
            If Color <> mvarTypePen.Color Then mvarTypePen.Initialize = False
            If Width <> mvarTypePen.Width Then mvarTypePen.Initialize = False
            If Style <> mvarTypePen.Style Then mvarTypePen.Initialize = False
            If Not mvarTypePen.Initialize Then
                ' The pen that preceded the cached one and the cached pen go to SetTheOld before
                ' the replacement is created and selected.
                API.SetTheOld(mvarHdc, mvarTypePen.PenOld, mvarTypePen.PenNew)
                CreatePenPrivate(Style, Width, Color)
            End If
            ' Top uses the vertical resolution and the two X ends the horizontal one, with the
            ' same conversion as the text helpers.
            Top = cMath.GetInchFromMM(Top) * mvarPrinterPixelProZollY / 10
            X1 = cMath.GetInchFromMM(X1) * mvarPrinterPixelProZollX / 10
            X2 = cMath.GetInchFromMM(X2) * mvarPrinterPixelProZollX / 10
            API.LineX(mvarHdc, X1, X2, Top)
        Catch ex As Exception
            ' Errors are logged to mvarErrFile and ReadPage continues with the next record.
            cFile.ErrorFileWrite(mvarErrFile, ex.StackTrace & ": " & ex.TargetSite.ToString)
        End Try
    End Function
    <DebuggerHidden()>
    Private Function pLineY(ByVal Style As Integer, ByVal Width As Integer, ByVal Color As Integer, ByVal Left As Integer, ByVal Y1 As Integer, ByVal Y2 As Integer) As Boolean
        ' Function für das Zeichnen einer Y-Linie
        '
        ' Funktionsparameter:
        ' Style / Width : siehe unter "Pen style".
        ' Color  : Farbe vergabe 0-255
        ' Left   : Die Höhe
        ' Y1     : Y-Startposition
        ' Y2     : Y-Endposition
        '
        If mvarMetafileExist Then Return True
        Try
            ' Same pen-cache handling as pLineX.
            If Not mvarTypePen.Initialize Then CreatePenPrivate(Style, Width, Color)
            If Color <> mvarTypePen.Color Then mvarTypePen.Initialize = False
            If Width <> mvarTypePen.Width Then mvarTypePen.Initialize = False
            If Style <> mvarTypePen.Style Then mvarTypePen.Initialize = False
            If Not mvarTypePen.Initialize Then
                API.SetTheOld(mvarHdc, mvarTypePen.PenOld, mvarTypePen.PenNew)
                CreatePenPrivate(Style, Width, Color)
            End If
            ' Left uses the horizontal resolution, Y1 and Y2 the vertical one; API.LineY takes the
            ' two Y ends before the X position.
            Left = cMath.GetInchFromMM(Left) * mvarPrinterPixelProZollX / 10
            Y1 = cMath.GetInchFromMM(Y1) * mvarPrinterPixelProZollY / 10
            Y2 = cMath.GetInchFromMM(Y2) * mvarPrinterPixelProZollY / 10
            API.LineY(mvarHdc, Y1, Y2, Left)
        Catch ex As Exception
            cFile.ErrorFileWrite(mvarErrFile, ex.StackTrace & ": " & ex.TargetSite.ToString)
        End Try
    End Function
    <DebuggerHidden()>
    Private Function pLineXY(ByVal Style As Integer, ByVal Width As Integer, ByVal Color As Integer, ByVal X1 As Integer, ByVal Y1 As Integer, ByVal X2 As Integer, ByVal Y2 As Integer) As Boolean
        ' Function für das Zeichnen einer Linie
        '
        ' Funktionsparameter:
        ' Style / Width : siehe unter "Pen style".
        ' Color : Farbe vergabe 0-255
        ' X1    : X-Startposition
        ' Y1    : Y-Startposition
        ' X2    : X-Endposition
        ' Y2    : Y-Endposition
        '
        If mvarMetafileExist Then Return True
        Try
            If Not mvarTypePen.Initialize Then CreatePenPrivate(Style, Width, Color)
            If Color <> mvarTypePen.Color Then mvarTypePen.Initialize = False
            If Width <> mvarTypePen.Width Then mvarTypePen.Initialize = False
            If Style <> mvarTypePen.Style Then mvarTypePen.Initialize = False
            If Not mvarTypePen.Initialize Then
                API.SetTheOld(mvarHdc, mvarTypePen.PenOld, mvarTypePen.PenNew)
                CreatePenPrivate(Style, Width, Color)
            End If
            ' With the pen cache handled as in pLineX, both end points are converted and the line
            ' runs from (X1, Y1) to (X2, Y2).
            X1 = cMath.GetInchFromMM(X1) * mvarPrinterPixelProZollX / 10
            X2 = cMath.GetInchFromMM(X2) * mvarPrinterPixelProZollX / 10
            Y1 = cMath.GetInchFromMM(Y1) * mvarPrinterPixelProZollY / 10
            Y2 = cMath.GetInchFromMM(Y2) * mvarPrinterPixelProZollY / 10
            API.LineXY(mvarHdc, X1, Y1, X2, Y2)
        Catch ex As Exception
            cFile.ErrorFileWrite(mvarErrFile, ex.StackTrace & ": " & ex.TargetSite.ToString)
        End Try
    End Function
#End Region
#Region "--private pEllipse--"
    <DebuggerHidden()>
    Private Function pEllipse(ByVal Left As Integer, ByVal Top As Integer, ByVal Right As Integer, ByVal Bottom As Integer, ByVal Color As Integer, ByVal ColorLine As Integer) As Boolean
        ' Kreis / Elipse zeichnen
        '
        ' Funktionsparameter:
        ' Left   : Nehmen von der oberen rechten
        ' Top    : Ecke als Anhaltspunkt
        ' Right  : Bis zum Punkt "Right"
        ' Bottom : wird der Kreis gezeichnet
        ' Color  : Farbe der Elipse
        ' Return : True = ok / False = not ok
        '
        If mvarMetafileExist Then Return True
        Try
            Left = cMath.GetInchFromMM(Left) * mvarPrinterPixelProZollX / 10
            Top = cMath.GetInchFromMM(Top) * mvarPrinterPixelProZollY / 10
            Right = cMath.GetInchFromMM(Right) * mvarPrinterPixelProZollX / 10
            Bottom = cMath.GetInchFromMM(Bottom) * mvarPrinterPixelProZollY / 10
            ' Farbe festlegen
            Dim NewBrush As IntPtr = API.CreateSolidBrush(Color)
            Dim OldBrush As IntPtr = API.SelectObject(mvarHdc, NewBrush)
            ' Mit Rechteck füllen
            Dim OldPen, NewPen As IntPtr
            ' Unlike the line helpers this outline is a plain pen one device unit wide, so its
            ' thickness does not follow the width conversion used for line pens.
            NewPen = API.CreatePen(KPStyle.PS_SOLID, 1, ColorLine)
            OldPen = API.SelectObject(mvarHdc, NewPen)
            Dim Erg As Boolean = (API.Ellipse(mvarHdc, Left, Top, Right, Bottom) <> 0)
            ' Farbe zurücksetzen
            API.SetTheOld(mvarHdc, OldPen, NewPen)
            API.SetTheOld(mvarHdc, OldBrush, NewBrush)
            '
            pEllipse = Erg
        Catch ex As Exception
            cFile.ErrorFileWrite(mvarErrFile, ex.StackTrace & ": " & ex.TargetSite.ToString)
        End Try
    End Function
#End Region
#Region "--private pRectangle--"
    <DebuggerHidden()>
    Private Function pRectangle(ByVal Left As Integer, ByVal Top As Integer, ByVal Right As Integer, ByVal Bottom As Integer, ByVal lngColorFill As Integer, ByVal lngColorLine As Integer) As Boolean
        ' Ein Rechteck zeichnen
        '
        ' Funktionsparameter:
        ' Left / Top / Right / Bottom : Die Positionen
        ' lngColorFill : Füll-Farbe
        ' lngColorLine : Linien-Farbe (Achtung:linien dicke=0,3 mm)
        ' Return : True = ok / False = not ok
        '
        If mvarMetafileExist Then Return True
        ' No Try here: an exception reaches the handler in ReadPage, which logs it and ends the
        ' rest of the page.
        Left = cMath.GetInchFromMM(Left) * mvarPrinterPixelProZollX / 10
        Top = cMath.GetInchFromMM(Top) * mvarPrinterPixelProZollY / 10
        Right = cMath.GetInchFromMM(Right) * mvarPrinterPixelProZollX / 10
        Bottom = cMath.GetInchFromMM(Bottom) * mvarPrinterPixelProZollY / 10
        ' Farbe festlegen
        Dim NewBrush As IntPtr = API.CreateSolidBrush(lngColorFill)
        Dim OldBrush As IntPtr = API.SelectObject(mvarHdc, NewBrush)
        '
        Dim NewPen As IntPtr = GetPenExtCreatePen(KPStyle.PS_SOLID, 1, lngColorLine)
        Dim OldPen As IntPtr = API.SelectObject(mvarHdc, NewPen)
        '
        Dim zRet As Boolean = (API.Rectangle(mvarHdc, Left, Top, Right, Bottom) <> 0)
        ' Farbe zurücksetzen
        Dim zRetOld As Boolean = API.SetTheOld(mvarHdc, OldPen, NewPen) <> 0
        zRetOld = API.SetTheOld(mvarHdc, OldBrush, NewBrush) <> 0
        pRectangle = zRet
    End Function
#End Region
#Region "--private pPicture--"
    ''' <summary>
    ''' Draws an image file at (X, Y) in record units, fitted into maxWidth/maxHeight and aligned by
    ''' Align (2 centres on the paper width, 3 aligns to the right edge, other values keep X). EMF
    ''' images are played into the page as metafiles; everything else is stretched onto the DC as a
    ''' GDI bitmap. A missing or unreadable file gives False.
    ''' </summary>
    Private Function pPicture(ByVal File As String, ByVal X As Integer, ByVal Y As Integer, Optional ByVal maxWidth As Integer = 0, Optional ByVal maxHeight As Integer = 0, Optional ByVal Align As Integer = 0) As Boolean
        ' Ein BMP-Bild auf die Fläche malen
        '
        ' Funktionsparameter:
        ' File  : File-Path des Bildes
        ' X / Y : Koordinaten
        ' MaxWidth / MaxHeigth = Pixel / 0 = Original
        ' Return = True = Image OK / False = Image nicht OK
        '
        '
        If Not cFile.FileExist(File) Then Return False
        '
        Dim tmpImage As System.Drawing.Image
        Try
            ' A file GDI+ cannot load gives False rather than an exception.
            tmpImage = System.Drawing.Image.FromFile(File)
        Catch ex As Exception
            Return False
        End Try
        '
        If tmpImage.RawFormat.Guid.Equals(System.Drawing.Imaging.ImageFormat.Wmf.Guid) Then
            ' A WMF image is saved to a temp file and loaded again; the reloaded image then goes
            ' through the EMF test below like any other.
            File = cFile.GetTempName()
            tmpImage.Save(File)
            tmpImage.Dispose()
            tmpImage = System.Drawing.Image.FromFile(File)
        End If
        ' Metafile ?
        Dim picHeigth As Integer
        Dim picWidth As Integer
        Dim tmpA As Integer
        Dim tmpB As Integer
        If tmpImage.RawFormat.Guid.Equals(System.Drawing.Imaging.ImageFormat.Emf.Guid) Then
            ' in Metafile out Metafile
            picWidth = tmpImage.Width
            picHeigth = tmpImage.Height
            tmpA = picWidth
            tmpB = picHeigth
            ' After cPicture.MaxSize the code takes maxWidth and maxHeight as the drawn size, in
            ' the same units as X and PaperXzmm.
            cPicture.MaxSize(tmpA, tmpB, maxWidth, maxHeight)
            tmpA = maxWidth
            tmpB = maxHeight
            If Align = 2 Then
                ' Centring example: PaperXzmm 2100 and width 600 give X = 1050 - 300 = 750; Align
                ' 3 would give 2100 - 600 = 1500.
                X = (mvarKhrFile.PaperXzmm / 2) - (tmpA / 2)
            ElseIf Align = 3 Then
                X = mvarKhrFile.PaperXzmm - tmpA
            End If
            Dim picRECTNew As API.RECT
            picRECTNew.Left = cMath.GetInchFromMM(X) * mvarPrinterPixelProZollX / 10
            picRECTNew.Top = cMath.GetInchFromMM(Y) * mvarPrinterPixelProZollY / 10
            picRECTNew.Right = cMath.GetInchFromMM(X + tmpA) * mvarPrinterPixelProZollX / 10
            picRECTNew.Bottom = cMath.GetInchFromMM(Y + tmpB) * mvarPrinterPixelProZollY / 10
            '
            Dim erg As Boolean = cMetafile.PlayEnhMetafile(File, mvarHdc, picRECTNew)
            tmpImage.Dispose()
            tmpImage = Nothing
            Return True
        End If
        '
        ' sonst normales Bild
        X = cMath.GetInchFromMM(X) * mvarPrinterPixelProZollX / 10
        Y = cMath.GetInchFromMM(Y) * mvarPrinterPixelProZollY / 10
        Dim picNewWidth As Integer
        Dim picNewHeight As Integer
        Dim tmpImage2 As System.Drawing.Image = tmpImage
        picWidth = tmpImage.Width
        picHeigth = tmpImage.Height
        ' Pixel size and the image's own DPI give a size through cMath.GetMMFromPixel, times 10 to
        ' match record units, before MaxSize fits it.
        picNewWidth = CInt(cMath.GetMMFromPixel(picWidth, tmpImage.HorizontalResolution)) * 10
        picNewHeight = CInt(cMath.GetMMFromPixel(picHeigth, tmpImage.VerticalResolution)) * 10
        cPicture.MaxSize(picNewWidth, picNewHeight, maxWidth, maxHeight)
        ' The fitted size is scaled by printer over desktop pixels per inch, then by desktop
        ' pixels per mm / 10; e.g. at 600 and 96 pixels per inch, maxWidth 400 becomes 400 * 6.25
        ' = 2500 before the second step.
        picNewWidth = maxWidth * (mvarPrinterPixelProZollX / mvarDesktopPixelProZollX)
        picNewHeight = maxHeight * (mvarPrinterPixelProZollY / mvarDesktopPixelProZollY)
        '
        picNewWidth = picNewWidth * mvarDesktopPixelProMMX / 10
        picNewHeight = picNewHeight * mvarDesktopPixelProMMY / 10

        tmpImage2 = Nothing
        ' Align
        If Align = 2 Then
            ' Alignment uses mvarPaperXmm, so SetPageSize must have run for the current page;
            ' Align 2 puts the bitmap's centre at half the paper width, Align 3 its right edge on
            ' the paper edge.
            X = (cMath.GetInchFromMM(mvarPaperXmm) * mvarPrinterPixelProZollX / 2) - (picNewWidth / 2)
        ElseIf Align = 3 Then
            X = (cMath.GetInchFromMM(mvarPaperXmm) * mvarPrinterPixelProZollX) - picNewWidth
        End If
        ' Schreib aufs Device
        Dim SourceBitmap As System.Drawing.Bitmap = System.Drawing.Image.FromFile(File)
        Dim SourceBitmapHandel As IntPtr = SourceBitmap.GetHbitmap
        ' PaintPicture gets the target size in printer pixels and the source size in image pixels,
        ' so the image is stretched to the fitted size.
        Dim ret As Boolean = API.PaintPicture(mvarHdc, SourceBitmapHandel, X, Y, picNewWidth, picNewHeight, picWidth, picHeigth) <> 0
        API.DeleteObject(SourceBitmapHandel)
        SourceBitmap.Dispose()
        SourceBitmap = Nothing

        tmpImage.Dispose()
        tmpImage = Nothing
        Return ret
    End Function
#End Region
    Private Sub GetVarValue(ByRef Value As String)
        ' Texts pass unchanged while no variable store is set.
        If mvarVar Is Nothing Then Exit Sub
        ' The prefix test ignores letter case; the whole text is replaced by the value looked up
        ' under what follows the 10 prefix characters, e.g. <varname=>Total looks up Total.
        If Value.ToUpper.StartsWith("<VARNAME=>") Then
            Value = mvarVar.GetValueFromValueName(Value.Substring(10))
        End If
    End Sub
#End Region
#Region "--Private Function--"
    ''' <summary>
    ''' Walks the current page's records and dispatches the drawing commands to the helpers; ReadKhr
    ''' fills shared locals whose meaning depends on the command being read.
    ''' </summary>
    Private Sub ReadPage()
        Dim strName As String = ""
        Dim utypCommand As cConst.KhrTypes
        Dim dLen, aktHeigth, fontHeigth, fontColor, Left, Top, Right, Bottom, X1, Y1, X2, Y2, Style, Width, Color As Integer
        Dim fontWeight, fontEscapement, fontItalic As Integer
        Dim fontUnderline, fontStrikeOut As Integer
        Dim tmpPosition As Integer
        Dim nstart, nEnde As Integer
        '
        Dim mvarKhrFile_ As cKhrFile = mvarKhrFile
        '
        mvarKhrFile_.SeiteAktuell = mvarSeitenZahl
        mvarKhrFile_.OpenReport_SetFFMethode()
        Try
            ' Pages after the first restore the font and text colour in effect at the page start,
            ' because each page's metafile begins from the default font; SetFontOnPage and
            ' SetFontColorOnPage return a code in aktHeigth and fontColor that selects which
            ' record follows.
            If mvarSeitenZahl > 1 Then
                mvarKhrFile_.SetFontOnPage(aktHeigth)
                ' 1200 reads the seven-value font record for sSetFont and 1204 the shorter one for
                ' sSetFontEasy; any other code keeps the default font.
                If aktHeigth = 1200 Then
                    ' aktDrawFont
                    mvarKhrFile_.ReadKhr(strName, dLen, fontHeigth, fontEscapement, fontWeight, fontItalic, fontUnderline, fontStrikeOut)
                    sSetFont(strName, fontHeigth, fontEscapement, fontWeight, fontItalic, fontUnderline, fontStrikeOut)
                ElseIf aktHeigth = 1204 Then
                    mvarKhrFile_.ReadKhr(strName, dLen, fontHeigth, fontWeight, fontItalic, fontUnderline)
                    ' CByte throws for values outside 0 to 255, which the Catch below logs, ending
                    ' the page.
                    sSetFontEasy(strName, fontHeigth, CByte(fontWeight), CByte(fontItalic), CByte(fontUnderline))
                End If
                mvarKhrFile_.SetFontColorOnPage(fontColor)
                If fontColor = 1208 Then
                    ' aktDrawFontColor
                    mvarKhrFile_.ReadKhr(Color)
                    sSetFontColor(Color)
                End If
            End If
            ' Loop bounds come from the report; i is reset from the reader after every record.
            mvarKhrFile_.SetDataReader_nSTart_nEnde(nstart, nEnde)
            For i As Integer = nstart To nEnde
                ' Lets the UI process messages between records during long pages.
                System.Windows.Forms.Application.DoEvents()
                ' Positions the reader on record i and returns its command code in Color, which
                ' the Select then dispatches on.
                mvarKhrFile_.SetDataReaderPosition(i, Color)
                '
                utypCommand = Color
                Select Case utypCommand
                    Case cConst.KhrTypes.TextOut
                        mvarKhrFile_.ReadKhr(strName, dLen, X1, Y1, Color)
                        pTextOut(strName, X1, Y1, Color)
                    Case cConst.KhrTypes.DrawText
                        mvarKhrFile_.ReadKhr(strName, dLen, Left, Top, Right, Bottom, tmpPosition)
                        pDrawText(strName, Left, Top, Right, Bottom, tmpPosition)
                    Case cConst.KhrTypes.DrawPageNumber
                        mvarKhrFile_.ReadKhr(strName, dLen, Left, Top, Color)
                        ' The page number follows the label after a space, e.g. label Page on page
                        ' 3 draws Page 3.
                        pTextOut(strName & " " & mvarSeitenZahl.ToString, Left, Top, Color)
                    ' The table records draw nothing here; only the reader position moves on.
                    Case cConst.KhrTypes.TableStart
                        ' Erstellung der Tabelle/Grenzen
                        Dim aktCellNew As Integer = 1
                    Case cConst.KhrTypes.TableEnd
                        ' Ende Erstellung der Tabelle/Grenzen
                        Dim aktCellNewEnd As Integer = 1
                    Case cConst.KhrTypes.TableNewRow
                        ' neue Zeile
                        Dim aktCellNewRow As Integer = 1
                    Case cConst.KhrTypes.LineX
                        mvarKhrFile_.ReadKhr(Style, Width, Color, aktHeigth, X1, X2)
                        pLineX(Style, Width, Color, aktHeigth, X1, X2)
                    Case cConst.KhrTypes.LineY
                        ' LineY records share the LineX field layout: aktHeigth is the X position
                        ' and X1/X2 are the Y ends.
                        mvarKhrFile_.ReadKhr(Style, Width, Color, aktHeigth, X1, X2)
                        pLineY(Style, Width, Color, aktHeigth, X1, X2)
                    ' Every code from 112 to 116 is drawn as a free line from (Left, Top) to
                    ' (Right, Bottom).
                    Case 112 To 116
                        mvarKhrFile_.ReadKhr(Style, Width, Color, Left, Top, Right, Bottom)
                        pLineXY(Style, Width, Color, Left, Top, Right, Bottom)
                    Case cConst.KhrTypes.Ellipse
                        ' The fifth value read (Color) becomes the outline colour and the sixth
                        ' (Style) the fill colour, in pEllipse's parameter order.
                        mvarKhrFile_.ReadKhr(Left, Top, Right, Bottom, Color, Style)
                        pEllipse(Left, Top, Right, Bottom, Style, Color)
                    Case cConst.KhrTypes.Rectangel
                        ' Here the fifth value is the fill and the sixth the line colour.
                        mvarKhrFile_.ReadKhr(Left, Top, Right, Bottom, Style, Color)
                        pRectangle(Left, Top, Right, Bottom, Style, Color)
                    Case cConst.KhrTypes.Picture
                        mvarKhrFile_.ReadKhr(strName, dLen, Left, Top, Right, Bottom, Style, Color)
                        ' Left is the picture index: when the picture is saved or the file is
                        ' temporary, the name is looked up by it in mvarPicturesRead; otherwise
                        ' the stored name is passed through cString.funcKryp.
                        If Not mvarKhrFile.PictureIsSaved And Not mvarKhrFile.FileIsTemp Then
                            ' verschlüsseln
                            strName = cString.funcKryp(strName, False, 5)
                        ElseIf mvarKhrFile.PictureIsSaved And Not mvarKhrFile.FileIsTemp Then
                            strName = mvarKhrFile_.mvarPicturesRead.GetValueFromInteger(Left)
                        Else
                            strName = mvarKhrFile_.mvarPicturesRead.GetValueFromInteger(Left)
                        End If
                        ' Fields map to pPicture as Top = X, Right = Y, Bottom = maxWidth, Style =
                        ' maxHeight, Color = Align.
                        pPicture(strName, Top, Right, Bottom, Style, Color)
                    Case cConst.KhrTypes.PictureObject
                        ' nur für FF !!! (für FF)
                        mvarKhrFile_.ReadKhr(Left, Top, Right, Bottom, Style, Color)
                    Case cConst.KhrTypes.SetFonrEasy
                        mvarKhrFile_.ReadKhr(strName, dLen, fontHeigth, fontWeight, fontItalic, fontUnderline)
                        sSetFontEasy(strName, fontHeigth, CByte(fontWeight), CByte(fontItalic), CByte(fontUnderline))
                    Case cConst.KhrTypes.SetFont
                        mvarKhrFile_.ReadKhr(strName, dLen, fontHeigth, fontEscapement, fontWeight, fontItalic, fontUnderline, fontStrikeOut)
                        sSetFont(strName, fontHeigth, fontEscapement, fontWeight, fontItalic, fontUnderline, fontStrikeOut)
                    Case cConst.KhrTypes.SetFontColor
                        mvarKhrFile_.ReadKhr(fontColor)
                        sSetFontColor(fontColor)
                End Select
                ' Next adds 1 to this value, so the loop continues at the reader's position plus
                ' one, however many fields the record had.
                i = mvarKhrFile_.GetDataReaderPosition()
            Next
        Catch ex As Exception
            ' Any exception ends the rest of the page; the error is logged and the metafile keeps
            ' what was drawn so far.
            cFile.ErrorFileWrite(mvarErrFile, ex.StackTrace & ": " & ex.TargetSite.ToString)
        End Try
        ' Runs after the Try, so the report method is closed both on success and after a logged
        ' error.
        mvarKhrFile_.CloseMethode()
    End Sub
#End Region
    ''' <summary>
    ''' Pen cache holding the raw style, width and colour last used, the created pen and the pen it
    ''' replaced in the DC; Initialize False means no cached pen is selected for the current page.
    ''' </summary>
    Private Structure TypePen
        Dim Color As Integer
        Dim Style As Integer
        Dim Width As Integer
        Dim Initialize As Boolean
        Dim PenOld As IntPtr
        Dim PenNew As IntPtr
    End Structure
End Class
