' Wraps a PrintDocument around a printer device context so callers can query printer geometry and
' measure text. SetNewHdc zeroes the margins and takes an HDC from a measurement Graphics for the
' current settings, releasing any earlier one. ReadPrinterProberty calls SetNewHdc, then fills the
' resolution, paper size and unprintable-margin fields from GDI device capabilities. The setters
' for printer name, paper size and orientation change PrinterSettings and re-read those fields.
' Measuring divides by the stored dots per inch, so one of them or RefreshPrinterProperty must run
' first. Dispose restores the font, releases the HDC and disposes the Graphics.
Imports System.Drawing.Printing

Friend Class cPrintDocument
    Inherits PrintDocument

    Dim mvarPapersizeNew As New PaperSize
    Dim mvarGrfx As Graphics
    ''' <summary>
    ''' Handle from mvarGrfx.GetHdc. It is released through that same Graphics before the Graphics
    ''' is disposed, in both SetNewHdc and Dispose.
    ''' </summary>
    Dim mvarIntPtr As IntPtr
    ''' <summary>
    ''' Holds the font sSetFont selected into the HDC and the font it displaced, so API.SetTheOld
    ''' can restore the displaced one.
    ''' </summary>
    Dim mvarFont As FontOld
    Dim mvarPrinterDeviceName As String = ""
    Dim mvarPixelProZoll_X As Single
    Dim mvarPixelProZoll_Y As Single
    Dim mvarPixelProMM_X As Single
    Dim mvarPixelProMM_Y As Single
    Dim mvarPaperSizeXzmm As Single
    Dim mvarPaperSizeYzmm As Single
    Dim mvarPaperSizeInteger As Integer
    Dim mvarPaperOrientation As KHPE.PrinterOrientation
    Dim mvarRandLinks As Single
    Dim mvarRandOben As Single
    Dim mvarRandRechts As Single
    Dim mvarRandUnten As Single
    Dim mvarZoom As Integer = 100

    Private Structure FontOld
        Dim OldFontPointer As IntPtr
        Dim NewFontPointer As IntPtr
    End Structure

    ''' <summary>
    ''' Takes an HDC and selects Arial at size 10. The resolution fields stay 0 until
    ''' RefreshPrinterProperty or a setter runs.
    ''' </summary>
    Public Sub New()
        Call SetNewHdc()
        sSetFontEasy("ARIAL", 10, 0, 0, 0)
    End Sub

    Private Sub SetNewHdc()
        ' On the first call the handle is still zero, so there is nothing to release.
        If CInt(mvarIntPtr) <> 0 Then
            mvarGrfx.ReleaseHdc(mvarIntPtr)
            mvarGrfx.Dispose()
        End If

        With PrinterSettings
            ' Margins are zeroed before the measurement Graphics is built from these settings.
            .DefaultPageSettings.Margins.Left = 0
            .DefaultPageSettings.Margins.Top = 0
            .DefaultPageSettings.Margins.Right = 0
            .DefaultPageSettings.Margins.Bottom = 0
            .DefaultPageSettings.PrinterSettings.DefaultPageSettings.Margins.Left = 0
            .DefaultPageSettings.PrinterSettings.DefaultPageSettings.Margins.Top = 0
            .DefaultPageSettings.PrinterSettings.DefaultPageSettings.Margins.Right = 0
            .DefaultPageSettings.PrinterSettings.DefaultPageSettings.Margins.Bottom = 0
        End With

        Dim tEvent As New cPrintPageEventArgs
        ' Only the Graphics of this event object is kept; the page bounds serve as both the margin
        ' and the page rectangle.
        Dim pe As New PrintPageEventArgs(KHPENative.Gdi.MeasurementGraphics(PrinterSettings, DefaultPageSettings), DefaultPageSettings.Bounds, DefaultPageSettings.Bounds, DefaultPageSettings)

        mvarGrfx = pe.Graphics

        mvarIntPtr = pe.Graphics.GetHdc
    End Sub

#Region "Properties"
    ''' <summary>
    ''' Percentage used by cPrintFile to scale page images: 100 draws the paper at full size.
    ''' </summary>
    Public Property Zoom() As Integer
        Get
            Zoom = mvarZoom
        End Get
        Set(ByVal Value As Integer)
            mvarZoom = Value
        End Set
    End Property

    Public ReadOnly Property PrinterDeviceName() As String
        Get
            PrinterDeviceName = mvarPrinterDeviceName
        End Get
    End Property

    Public ReadOnly Property PixelProZoll_X() As Single
        Get
            PixelProZoll_X = mvarPixelProZoll_X
        End Get
    End Property

    Public ReadOnly Property PixelProZoll_Y() As Single
        Get
            PixelProZoll_Y = mvarPixelProZoll_Y
        End Get
    End Property

    Public ReadOnly Property PixelProMM_X() As Single
        Get
            PixelProMM_X = mvarPixelProMM_X
        End Get
    End Property

    Public ReadOnly Property PixelProMM_Y() As Single
        Get
            PixelProMM_Y = mvarPixelProMM_Y
        End Get
    End Property

    Public ReadOnly Property PaperSizeXzmm() As Single
        Get
            PaperSizeXzmm = mvarPaperSizeXzmm
        End Get
    End Property

    Public ReadOnly Property PaperSizeYzmm() As Single
        Get
            PaperSizeYzmm = mvarPaperSizeYzmm
        End Get
    End Property

    Public ReadOnly Property PaperSizeInteger() As Integer
        Get
            PaperSizeInteger = mvarPaperSizeInteger
        End Get
    End Property

    Public ReadOnly Property RandLinks() As Single
        Get
            RandLinks = mvarRandLinks
        End Get
    End Property

    Public ReadOnly Property RandOben() As Single
        Get
            RandOben = mvarRandOben
        End Get
    End Property

    Public ReadOnly Property RandRechts() As Single
        Get
            RandRechts = mvarRandRechts
        End Get
    End Property

    Public ReadOnly Property RandUnten() As Single
        Get
            RandUnten = mvarRandUnten
        End Get
    End Property

    Public ReadOnly Property PaperOrientation() As KHPE.PrinterOrientation
        Get
            PaperOrientation = mvarPaperOrientation
        End Get
    End Property

    Public ReadOnly Property GetHdc() As IntPtr
        Get
            GetHdc = mvarIntPtr
        End Get
    End Property

#End Region

    Public Function C_HavePrinter() As Boolean
        ' Returns False, the default, when no printer is installed.
        If PrinterSettings.InstalledPrinters.Count > 0 Then
            C_HavePrinter = True
        End If
    End Function

    Public Sub RefreshPrinterProperty()
        ReadPrinterProberty()
    End Sub

    Private Function ReadPrinterProberty() As Boolean

        ' A fresh HDC makes the capabilities below match the settings just changed.
        Call SetNewHdc()

        ' LOGPIXELSX and LOGPIXELSY give device dots per inch. Every pixel-to-length conversion in
        ' this class divides by these values.
        mvarPixelProZoll_X = API.GetDeviceCaps(mvarIntPtr, API.LOGPIXELSX)
        mvarPixelProZoll_Y = API.GetDeviceCaps(mvarIntPtr, API.LOGPIXELSY)

        mvarPixelProMM_X = cMath.GetMMFromInch(mvarPixelProZoll_X)
        mvarPixelProMM_Y = cMath.GetMMFromInch(mvarPixelProZoll_Y)

        ' Bounds are in hundredths of an inch, and the result is multiplied by 10. The paper size
        ' is therefore ten times the unit of the margins below.
        mvarPaperSizeXzmm = cMath.GetMMFrom100Inch(PrinterSettings.DefaultPageSettings.Bounds.Width) * 10
        mvarPaperSizeYzmm = cMath.GetMMFrom100Inch(PrinterSettings.DefaultPageSettings.Bounds.Height) * 10

        ' PHYSICALOFFSETX and PHYSICALOFFSETY are the unprintable offsets in device pixels.
        ' Dividing them by dots per inch gives the left and top margins.
        mvarRandLinks = cMath.GetMMFromInch(API.GetDeviceCaps(mvarIntPtr, API.PHYSICALOFFSETX)) / mvarPixelProZoll_X
        mvarRandOben = cMath.GetMMFromInch(API.GetDeviceCaps(mvarIntPtr, API.PHYSICALOFFSETY)) / mvarPixelProZoll_Y

        ' Each margin is the physical width or height, converted to millimetres, minus HORZSIZE or
        ' VERTSIZE (the printable size in millimetres) and minus the opposite margin. Example at
        ' 600 dpi: 4960 px is about 210 mm; with HORZSIZE 203 and a 4 mm left margin, the right
        ' margin is about 3 mm.
        mvarRandRechts = cMath.GetMMFromInch(API.GetDeviceCaps(mvarIntPtr, API.PHYSICALWIDTH) / mvarPixelProZoll_X) - API.GetDeviceCaps(mvarIntPtr, API.HORZSIZE) - mvarRandLinks
        mvarRandUnten = cMath.GetMMFromInch(API.GetDeviceCaps(mvarIntPtr, API.PHYSICALHEIGHT) / mvarPixelProZoll_Y) - API.GetDeviceCaps(mvarIntPtr, API.VERTSIZE) - mvarRandOben

        ReadPrinterProberty = True
    End Function

    Public Function C_GetPrinterPapersizeCollection() As PrinterSettings.PaperSizeCollection
        C_GetPrinterPapersizeCollection = PrinterSettings.PaperSizes
    End Function

    ''' <summary>
    ''' Returns the zero-based position in PaperSizes of the first entry whose RawKind equals
    ''' Papersize, or -1 when none matches.
    ''' </summary>
    Public Function C_GetPrinterPapersizeIndex(ByVal Papersize As Integer) As Integer
        Dim tempID As Integer
        If Papersize = 0 Then Return -1 ' kind 0 is no paper size; Mono's CUPS list gives it to its custom sizes (first: Custom 0 x 0)

        Dim CollPapersize As PrinterSettings.PaperSizeCollection = C_GetPrinterPapersizeCollection()

        For Each itemx As PaperSize In CollPapersize
            If itemx.RawKind = Papersize Then
                C_GetPrinterPapersizeIndex = tempID
                Exit Function

            End If
            tempID = tempID + 1
        Next
        C_GetPrinterPapersizeIndex = -1
    End Function

    ''' <summary>
    ''' With width and height both 0, the standard kind Papersize is looked up. If either is given,
    ''' a custom size of width by Height millimetres is built in hundredths of an inch. Returns
    ''' False when the kind is not offered, or when the applied paper name shows the driver did not
    ''' keep the custom size.
    ''' </summary>
    Public Function C_SetPrinterPapersize(ByVal Papersize As Integer, Optional ByVal width As Integer = 0, Optional ByVal Height As Integer = 0) As Boolean
        Dim iSetIndex As Integer

        If width = 0 And Height = 0 Then

            iSetIndex = C_GetPrinterPapersizeIndex(Papersize)

            ' On -1 the stored kind and the measurements stay as they were.
            If iSetIndex = -1 Then
                C_SetPrinterPapersize = False
                Exit Function
            End If

            mvarPapersizeNew = PrinterSettings.PaperSizes.Item(iSetIndex)

            PrinterSettings.DefaultPageSettings.PaperSize = mvarPapersizeNew
            mvarPaperSizeInteger = Papersize

        Else
            'Custum Papiergröße
            'Ich bin mir nicht sicher ob mehrere Benutzerdefinierte Formate angelegt werden können
            'deshalb nehme ich die 257
            iSetIndex = C_GetPrinterPapersizeIndex(257)

            mvarPapersizeNew = cPrinter.SetPaperSize("Benutzerdefiniertes Papierformat", cMath.Get100InchFromMM(width), cMath.Get100InchFromMM(Height))
            PrinterSettings.DefaultPageSettings.PaperSize = mvarPapersizeNew

            If PrinterSettings.DefaultPageSettings.PaperSize.PaperName = "Benutzerdefiniertes Papierformat" Then
                mvarPaperSizeInteger = 257
                ReadPrinterProberty()
                C_SetPrinterPapersize = True
                Exit Function
            End If
            C_SetPrinterPapersize = False
            Exit Function

        End If

        ReadPrinterProberty()
        C_SetPrinterPapersize = True
    End Function

    Public Function C_PrinterSetOrientation(ByVal PrinterOrientation As KHPE.PrinterOrientation) As Boolean

        ' Any value up to 1 is treated as portrait and anything above as landscape.
        If PrinterOrientation <= 1 Then
            PrinterOrientation = KHPE.PrinterOrientation.Portrait
        Else
            PrinterOrientation = KHPE.PrinterOrientation.Landscape
        End If

        PrinterSettings.DefaultPageSettings.Landscape = (PrinterOrientation = KHPE.PrinterOrientation.Landscape)

        ' The driver may refuse the change, so the setting is read back. Orientation and
        ' measurements are updated only on a match; otherwise the function returns False.
        If PrinterSettings.DefaultPageSettings.Landscape = CBool(PrinterOrientation - 1) Then
            mvarPaperOrientation = PrinterOrientation
            ReadPrinterProberty()
            C_PrinterSetOrientation = True
        End If
    End Function

    ''' <summary>
    ''' An empty or blank name selects cPrinter.GetDefaultPrinter. On success, orientation, paper
    ''' kind and device name are taken from the printer defaults and the measurements are re-read.
    ''' An invalid printer or an exception returns False, and the device name is cleared at the
    ''' start and again when validity fails.
    ''' </summary>
    Public Function C_SetPrinterName(ByVal Printername As String) As Boolean

        mvarPrinterDeviceName = ""

        If cString.GetStringCount(Printername) = 0 Then Printername = ""

        If Trim(Printername) = "" Then Printername = cPrinter.GetDefaultPrinter()

        Try
            PrinterSettings.PrinterName = Printername

            If PrinterSettings.IsValid = False Then
                C_SetPrinterName = False
                Exit Function
            End If

            If PrinterSettings.DefaultPageSettings.Landscape = False Then
                mvarPaperOrientation = KHPE.PrinterOrientation.Portrait
            Else
                mvarPaperOrientation = KHPE.PrinterOrientation.Landscape
            End If

            mvarPaperSizeInteger = DefaultPageSettings.PaperSize.RawKind
            mvarPrinterDeviceName = PrinterSettings.PrinterName

            ReadPrinterProberty()

            If PrinterSettings.IsValid Then
                C_SetPrinterName = True
            Else
                mvarPrinterDeviceName = ""
                C_SetPrinterName = False
            End If
        Catch ex As Exception
        End Try
    End Function

    ''' <summary>
    ''' Returns False when the printer cannot print duplex, when the driver does not keep the mode,
    ''' or when setting it throws.
    ''' </summary>
    Public Function C_SetPrinterDublex(ByVal Duplex As Duplex) As Boolean
        Try
            If PrinterSettings.CanDuplex Then
                PrinterSettings.Duplex = Duplex
                C_SetPrinterDublex = (PrinterSettings.Duplex = Duplex)
            End If
        Catch ex As Exception
        End Try
    End Function

    ''' <summary>
    ''' Measures Text in the current font with API.CalcRect on the HDC. Each edge comes back as
    ''' pixels divided by dots per inch, passed through cMath.GetMMFromInch and multiplied by 10. A
    ''' Width above 0 limits the right edge using the inverse of that formula, so Width is in the
    ''' same unit as the result. Empty text returns an empty RECT.
    ''' </summary>
    Public Function gCalcRect(ByVal Text As String, Optional ByVal Width As Integer = 0) As KHPE.RECT
        Dim TempRECT As KHPE.RECT
        Dim tempRC As Integer

        If Text = "" Then Exit Function

        If Width > 0 Then TempRECT.Right = cMath.GetInchFromMM(Width) * mvarPixelProZoll_X / 10

        tempRC = API.CalcRect(mvarIntPtr, Text, TempRECT, Text.Length, Width)

        gCalcRect.Bottom = cMath.GetMMFromInch(TempRECT.Bottom) / mvarPixelProZoll_Y * 10
        gCalcRect.Left = cMath.GetMMFromInch(TempRECT.Left) / mvarPixelProZoll_X * 10
        gCalcRect.Right = cMath.GetMMFromInch(TempRECT.Right) / mvarPixelProZoll_X * 10
        gCalcRect.Top = cMath.GetMMFromInch(TempRECT.Top) / mvarPixelProZoll_Y * 10
    End Function

    ''' <summary>
    ''' Converts the text width the same way as gCalcRect, rounded to Integer. Empty text or a
    ''' failure returns 0.
    ''' </summary>
    Public Function gstr_Len_ZMM(ByVal Text As String) As Integer
        If Text = "" Then Exit Function
        Dim tWidth As Integer
        Try
            tWidth = cMath.GetMMFromInch(API.GetTextWitdh(mvarIntPtr, Text, Text.Length)) / mvarPixelProZoll_X * 10
            gstr_Len_ZMM = tWidth
        Catch ex As Exception
        End Try
    End Function

    ''' <summary>
    ''' Converts the second value from API.GetTextHeight with the vertical resolution; a failure
    ''' returns 0.
    ''' </summary>
    Public Function gFontHeight() As Integer
        Dim height As Integer
        Dim tsize As Integer, tempschriftschnitt As Integer
        Try
            Call API.GetTextHeight(mvarIntPtr, tsize, tempschriftschnitt)
            height = cMath.GetMMFromInch(tempschriftschnitt) / mvarPixelProZoll_Y * 10
            gFontHeight = height
        Catch ex As Exception
        End Try
    End Function

    Public Sub sSetFont(ByVal FontName As String, ByVal Height As Integer, ByVal Escapement As Integer, ByVal Weight As Integer, ByVal Italic As Integer, ByVal Underline As Integer, ByVal StrikeOut As Integer)
        ' The font pair from the last call goes to API.SetTheOld before a new font is made, so the
        ' displaced font is restored first.
        API.SetTheOld(mvarIntPtr, mvarFont.OldFontPointer, mvarFont.NewFontPointer)
        Height = API.GetFontSize(mvarIntPtr, Height)
        ' CreateFont treats a height of 0 as its default size, so 0 becomes -1, a character height
        ' of one unit.
        If Height = 0 Then Height = -1
        mvarFont.NewFontPointer = API.CreateFont(Height, 0, Escapement, 0, Weight, Italic, Underline, StrikeOut, API.DEFAULT_CHARSET, API.OUT_TT_ONLY_PRECIS, API.CLIP_DEFAULT_PRECIS, API.DEFAULT_QUALITY, API.VARIABLE_PITCH, FontName)
        ' SelectObject returns the font it displaced, which is kept for the next restore.
        mvarFont.OldFontPointer = API.SelectObject(mvarIntPtr, mvarFont.NewFontPointer)
    End Sub

    Public Sub sSetFontEasy(ByVal FontName As String, ByVal Size As Integer, Optional ByVal Bold As Integer = 0, Optional ByVal Italic As Integer = 0, Optional ByVal Underline As Integer = 0)
        Dim Weight As Integer
        ' 700 and 400 are the GDI bold and normal weights.
        Weight = IIf(Bold > 0, 700, 400)
        sSetFont(FontName, Size, 0, Weight, Italic, Underline, 0)
    End Sub

    Public Overloads Sub Dispose()
        ' Each step has its own Try, so a failed font restore does not prevent the HDC release and
        ' the Graphics disposal.
        Try
            API.SetTheOld(mvarIntPtr, mvarFont.OldFontPointer, mvarFont.NewFontPointer)
        Catch ex As Exception
        End Try
        Try
            If mvarGrfx IsNot Nothing Then
                If CInt(mvarIntPtr) Then mvarGrfx.ReleaseHdc(mvarIntPtr) 'Ich habe 9 Leichen!!! :-)
                mvarGrfx.Dispose()
            End If

        Catch exDispose As Exception
        End Try
        MyBase.Dispose()
    End Sub
End Class
