' Drives a page-description print engine. The caller picks and tunes a printer, starts a job with
' C_Open, and draws text, lines, pictures, rich text, tables and barcodes onto the current page.
' Pages are closed and opened with C_EndPage and C_NewPage, and C_EndPrint finishes the job. Every
' drawing call goes to mvarKhrWrite, which records the job into a report file, while
' mvarCPrintDocument supplies the font metrics and printer settings used for measuring.
' mvarStructure is the settings object shared by the writer, the report file and the preview form,
' and the mvarC_Open flags enforce the page order. After C_EndPrint the report is either printed
' page by page or kept for one showing in the preview form.
Imports System.Diagnostics
Imports System.Windows.Forms
Imports System.Drawing.Printing
Imports Microsoft.Win32
Imports System.IO
Imports System.Text
Imports Dorsatix.KHPE50.Tables
Imports Dorsatix.KHPE50.Tables.Table
Imports Microsoft.VisualBasic

Public NotInheritable Class KHPE

#Region "Enum und Structure"

    ''' <summary>
    ''' One measured word for the wrapping routines: the word's text including its trailing space,
    ''' and its width from gstr_Len_ZMM in the current document font.
    ''' </summary>
    Private Structure MaxLenght
        Dim strText As String
        Dim lngLänge As Integer
    End Structure

    ''' <summary>
    ''' Barcode kinds. The numeric value is handed unchanged to cBarcodePrint.CreateBitmuster, and
    ''' gBarcodeCheck and gBarcodeCheckNumber choose their rules by it.
    ''' </summary>
    Public Enum gBC
        EAN13 = 1
        UPC_A = 2
        UPC_E = 3
        EAN2 = 4
        EAN5 = 5
        EAN8 = 6
        Code25_Interleaved = 7
        Code39 = 8
        Code128 = 9
        Codabar = 10
    End Enum

    Public Enum Orientation
        Horizontal = 0
        Vertical = 1
    End Enum

    ''' <summary>
    ''' Passed to the print document's orientation call and kept in the printer snapshot.
    ''' </summary>
    Public Enum PrinterOrientation
        Portrait = 1
        Landscape = 2
    End Enum

    Private Enum pTypeBarcode
        EAN13 = 1
        UPC_A = 2
        UPC_E = 3
        EAN2 = 4
        EAN5 = 5
        EAN8 = 6
        Code25Interleaved = 7
        Code39 = 8
        Code128 = 9
        CODABAR = 10
    End Enum

    ''' <summary>
    ''' Target format for C_Export; anything else exports nothing and returns False.
    ''' </summary>
    Public Enum ExportFormat
        Pdf = 1
        Text = 2
    End Enum

    ''' <summary>
    ''' Alignment values for pTextOut, sent to the writer as plain integers. LEFT and TOP are both
    ''' zero, so the zero default means left and top. pPageNumber maps its Pos argument onto the
    ''' LEFT, right and CENTER values.
    ''' </summary>
    Public Enum gTO
        cTO_LEFT = 0
        cTO_TOP = 0
        cTO_right = &H2
        cTO_BOTTOM = &H8
        cTO_CENTER = &H6
        cTO_BASELINE = &H18
    End Enum

    ''' <summary>
    ''' Format values for pDrawText. TableDrawText adds cDT_Wordbreak to a gTableFormat value and
    ''' tests the gTableFormat Center and Right bits, so those bits have to agree with cDT_center
    ''' and cDT_RIGHT here.
    ''' </summary>
    Public Enum gDT
        cDT_LEFT = &H0
        cDT_Top = &H0
        cDT_RIGHT = &H2
        cDT_BOTTOM = &H8
        cDT_center = &H1
        cDT_Wordbreak = &H10
        cDT_Singleline = &H20
    End Enum

    ''' <summary>
    ''' Printer snapshot, filled only by ReadPrinterProperty and exposed through gPrinter.
    ''' C_OpenPart reads orientation, paper size and bin from it and carries them into the fresh
    ''' print document.
    ''' </summary>
    Public Structure PrinterProperty
        Dim DeviceName As String
        Dim PaperSize As Integer 'A4, A3 usw.
        Dim PaperY_zmm As Single
        Dim PaperX_zmm As Single
        Dim Paperorientation As KHPE.PrinterOrientation
        Dim Paperbin As System.Drawing.Printing.PaperSourceKind
        ''' <summary>
        ''' The four margins are the cPrintDocument margins rounded to two decimals and multiplied
        ''' by ten, so a margin of 2.54 becomes 25. gRTFObjectGetLen divides the paper size by ten
        ''' before subtracting margins, so after scaling these share the scale of PaperX_zmm.
        ''' </summary>
        Dim left_zmm As Integer
        Dim top_zmm As Integer
        Dim right_zmm As Integer
        Dim buttom_zmm As Integer
    End Structure

    ''' <summary>
    ''' Besides plain rectangles, this carries gCalcRect results, whose Right and Bottom the callers
    ''' use as text width and height.
    ''' </summary>
    Public Structure RECT
        Dim Left As Integer
        Dim Top As Integer
        Dim Right As Integer
        Dim Bottom As Integer
    End Structure

#End Region

#Region "Property"

    ''' <summary>
    ''' Current printer snapshot, replaced by ReadPrinterProperty each time the print document or
    ''' its paper settings change.
    ''' </summary>
    Private mvarGPrinter As PrinterProperty
    ''' <summary>
    ''' Table last passed to pTableDraw. It is kept for gCurrentY_Table and disposed by
    ''' TableDispose.
    ''' </summary>
    Private mvarTable As Table
    ''' <summary>
    ''' Settings shared by the preview form, writer, report file and PDF export. SetStructureDefault
    ''' creates it and Dispose drops it.
    ''' </summary>
    Private mvarStructure As cStructure
    ''' <summary>
    ''' Print document used for font metrics, text extents and printer settings. C_OpenPart and
    ''' C_SetPrinterName each dispose it and create a new one.
    ''' </summary>
    Private mvarCPrintDocument As cPrintDocument
    ''' <summary>
    ''' Report file of the current or last job. C_OpenPart binds a new one to the print document,
    ''' and the preview, page count and printing read from it.
    ''' </summary>
    Private mvarKhrFile As cKhrFile
    ''' <summary>
    ''' Writer that records the drawing calls of the open job. It exists from C_Open until
    ''' C_EndPrint.
    ''' </summary>
    Private mvarKhrWrite As cKhrWrite
    ''' <summary>
    ''' Pending native PDF request set by C_PdfCreateNative before a job. C_OpenPart copies it into
    ''' mvarStructure and C_EndPrint clears it.
    ''' </summary>
    Private mvarPdfStructure As cStructure.PdfStructur
    ''' <summary>
    ''' Name and value pairs for the preview, filled by C_SetVar. Dispose and InitVar call
    ''' DeleteFiles on it before dropping it.
    ''' </summary>
    Private mvarVar As cFileCollection

    ''' <summary>
    ''' Font state while a table is being drawn. pTableDraw resets it, and CheckFonts compares
    ''' against it to skip repeated font changes.
    ''' </summary>
    Private mvarcFontBufferTable As Font
    ''' <summary>
    ''' Font state outside tables. pTableDraw, pPageNumber, C_EndPage and the barcode notice set the
    ''' font back from it after switching.
    ''' </summary>
    Private mvarcFontBufferNormal As Font

    ''' <summary>
    ''' Job-state flags. C_Open allows drawing, and the three IsOk flags allow only the next legal
    ''' step among C_NewPage, C_EndPage and C_EndPrint. EndPrintIsFinished lets C_FormShow show the
    ''' preview once.
    ''' </summary>
    Private mvarC_Open As Boolean
    Private mvarC_OpenEndPrintIsFinished As Boolean
    Private mvarC_OpenIsOkForNewPage As Boolean
    Private mvarC_OpenIsOkForEndPage As Boolean
    Private mvarC_OpenIsOkForEndPrint As Boolean

    ''' <summary>
    ''' Text position after the last pTextOut or pDrawText outside a table, read through the
    ''' gCurrent*_Text properties. It is kept without the C_AddPosX and C_AddPosY offsets.
    ''' </summary>
    Private mvarTextCurrentX As Integer
    Private mvarTextCurrentY As Integer
    Private mvarTextCurrentY_Last As Integer
    Private mvarTextCurrentX_Last As Integer

    ''' <summary>
    ''' Offsets added to the coordinates of the public drawing calls, set through C_AddPosX and
    ''' C_AddPosY.
    ''' </summary>
    Private mvarAddX As Integer
    Private mvarAddY As Integer

    ''' <summary>
    ''' True while pTableDraw runs. Font calls then write the table buffer, and text calls stop
    ''' moving the current text position.
    ''' </summary>
    Private mvarTableIsPrinting As Boolean

    ''' <summary>
    ''' EAN-128 symbol being assembled between EAN128Start, or the first EAN128Add, and
    ''' pBarcodeEAN128.
    ''' </summary>
    Private cBarcodeEAN128 As cBarcodePrint
    Private pBolBarcodePrint As Boolean
    Private strBarcodeFile As String
    Private lngBarcodeDC As Integer

    Private cintBreiteStrichBmp As Single
    Private cLngBarcodeScale As Integer

    Private mvarIsDisposed As Boolean = False

#End Region

#Region " Events "
    Public Event MailClick(ByVal Sender As Object, ByVal e As System.EventArgs)
    ''' <summary>
    ''' Raised by gBarcodeCheck with a message text just before it returns False.
    ''' </summary>
    Public Event ErrBarode(ByVal Sender As Object, ByVal ErrValue As String)
    Public Event PreviewUnload(ByVal Sender As Object, ByVal e As System.EventArgs)
    ''' <summary>
    ''' Forwarded from both the report printer and the preview form, with their integer argument
    ''' unchanged.
    ''' </summary>
    Public Event Prints(ByVal Sender As Object, ByVal Prints As Integer)
    Public Event PdfCreated(ByVal Sender As Object, ByVal e As System.EventArgs)
#End Region

#Region "Preview"

    ''' <summary>
    ''' Set only for the duration of PrintReport's Print call. C_KillDoc therefore reaches a running
    ''' print only from inside that call, such as from a Prints handler.
    ''' </summary>
    Private WithEvents mvarcPrintFile As cPrintFile

    ''' <summary>
    ''' Preview window. It is declared WithEvents so its mail, PDF, print, open-report and dispose
    ''' events can be forwarded.
    ''' </summary>
    Private WithEvents frmPreview1 As frmPreview

#End Region

#Region "Regestration"

    Private mvarFirma As String
    Private mvarName As String
    Private mvarKey As String

    Private mvarf() As Integer
    Private mvarn() As Integer
    Private mvark() As Integer
    Private mvarKhpeCalledFrom As String
    Private mvarRegOK As Boolean = False

    ''' <summary>
    ''' Stores the firm, name and key and starts the registration check. If an earlier call already
    ''' registered and test mode is off, it does nothing. Firm and name are turned into integer
    ''' arrays, and each array gets 251 entries. Their first elements go to API.SetApi; a zero
    ''' result, or CheckDll failing, stops before IsVollversion runs. A non-empty key is finally
    ''' stored through cSetRegSoftware.
    ''' </summary>
    Public Sub Reg(ByVal f As String, ByVal nn As String, ByVal k As String)

        If mvarRegOK AndAlso mvarStructure.T_LogigStructure.Testverion = False Then
            Exit Sub
        End If

        mvarFirma = f
        mvarName = nn
        mvarKey = k

        Dim HandleFrameVar As Integer
        mvarf = cString.GetISOIntegersFromString(mvarFirma)
        mvarn = cString.GetISOIntegersFromString(mvarName)

        'mvark wird in der Dll initialsiert und kann auch in der registrierten Version veränder werden 
        ReDim Preserve mvarf(250)
        ' Gives each array indexes 0 to 250, the same range IsVollversion reads back per row.
        ReDim Preserve mvarn(250)
        ReDim Preserve mvark(250)

        HandleFrameVar = API.SetApi(mvarf(0), mvarn(0), mvark(0))
        If HandleFrameVar = 0 Then
            Exit Sub
        End If

        If CheckDll() = False Then Exit Sub
        IsVollversion()

        If mvarKey <> "" Then cSetRegSoftware.SetKey(mvarFirma, mvarName, mvarKey)

    End Sub

    ''' <summary>
    ''' Chooses between registered and test mode. It reads two rows of 251 character codes from
    ''' API.SetMain2. For every character except the last of each row, it adds API.GetValue of an
    ''' index chosen by character class into one sum: a to z give 1 to 26, A to Z give 27 to 52,
    ''' eight punctuation marks have fixed indexes, and null or space give 0. Other characters add
    ''' nothing. A numeric key equal to the decimal sum clears test mode and marks the registration;
    ''' a different key sets test mode. An exception leaves both flags as they were.
    ''' </summary>
    Private Sub IsVollversion()

        Try
            Dim HandleFrameVar As Integer
            Dim i As Integer
            Dim k As Integer
            Dim J As Integer
            Dim j2 As Integer
            Dim HandleFrame As String = ""
            Dim KeyString As Integer

            J = -1

            For j2 = 0 To 1
                HandleFrame = ""
                For k = 0 To 250
                    HandleFrame = HandleFrame + Chr(API.SetMain2(j2, k))
                Next k
                ' A blank row ends the check at once, before the key is compared, so neither flag
                ' changes.
                If Trim(HandleFrame) = "" Then
                    Exit Sub
                End If


                For i = 0 To HandleFrame.Length - 2 'Char cannot be Null
                    HandleFrameVar = Asc(HandleFrame.Chars(i))

                    Select Case HandleFrameVar
                        Case 97 To 122
                            KeyString = KeyString + API.GetValue(Asc(HandleFrame.Chars(i)) - &H60) ' klein
                        Case 65 To 90
                            KeyString = KeyString + API.GetValue(Asc(HandleFrame.Chars(i)) - &H26) ' Groß
                        Case &H2D
                            KeyString = KeyString + API.GetValue(&H161) ' 353 -
                        Case &H2E
                            KeyString = KeyString + API.GetValue(&H162) ' 354 .
                        Case &H3A
                            KeyString = KeyString + API.GetValue(&H163) ' 355 :
                        Case &H2F
                            KeyString = KeyString + API.GetValue(&H164) ' 356 /
                        Case &H23
                            KeyString = KeyString + API.GetValue(&H165) ' 357 #
                        Case &H2C
                            KeyString = KeyString + API.GetValue(&H166) ' 358 ,
                        Case &H3F
                            KeyString = KeyString + API.GetValue(&H167) ' 359 ?
                        Case 0, Asc(" ")
                            KeyString = KeyString + API.GetValue(&H0)   ' 0 Space
                    End Select
                    J = 0
                Next i
            Next j2
            ' A key that is not numeric, or a sum of zero, also leaves the test-mode flag
            ' untouched.
            If IsNumeric(mvarKey) Then
                If Not KeyString.ToString = "0" Then
                    If KeyString.ToString = mvarKey.ToString Then 'registrierte Version
                        mvarStructure.T_LogigStructure.Testverion = False
                        mvarRegOK = True
                    Else 'Testversion vorbereiten
                        mvarStructure.T_LogigStructure.Testverion = True
                    End If
                End If
            End If

        Catch ex As Exception

        End Try

    End Sub

#End Region

#Region "Set Default-Structure's //cStructure.vb "

    ''' <summary>
    ''' Every instance starts from the defaults built by SetStructureDefault.
    ''' </summary>
    <DebuggerHidden()> Public Sub New()
        SetStructureDefault()
    End Sub

    ''' <summary>
    ''' Runs Dispose first, which releases any previous preview, document, table and variable files.
    ''' It then builds a fresh mvarStructure with all preview buttons on, the window rectangle, one
    ''' copy, compressed PDF, print zoom 100, and an Arial 10 black normal font buffer.
    ''' mvarPdfStructure is not touched here.
    ''' </summary>
    <DebuggerHidden()> Private Sub SetStructureDefault()

        Dispose()

        mvarStructure = New cStructure
        With mvarStructure
            .T_FormPreviewStructur.ButtonEmail = True
            .T_FormPreviewStructur.ButtonPrint = True
            .T_FormPreviewStructur.ButtonPrintMenü = True
            .T_FormPreviewStructur.ButtonFileOpen = True
            .T_FormPreviewStructur.ButtonFileSave = True
            .T_FormPreviewStructur.ButtonInfo = True
            .T_FormPreviewStructur.ButtonClipboard = True
            .T_FormPreviewStructur.ShowKillDoc = True

            .T_FormPreviewStructur.ShowMsgBox = True
            .T_FormPreviewStructur.ShowBorder = True
            .T_FormPreviewStructur.Name = "PrintEngine KHPE 5.0"
            ' C_FormZoom later clamps this entry to 0 to 9; 3 is the starting entry.
            .T_FormPreviewStructur.ZoomIndex = 3
            .T_FormPreviewStructur.EinsToEins = True
            .T_FormPreviewStructur.Icon = My.Resources.Resources.khpe
            ' Both colors are Win32 color integers, which C_FormColor and C_FormColor1 convert
            ' with ColorTranslator.FromWin32.
            .T_FormPreviewStructur.Color1 = 10251834
            .T_FormPreviewStructur.Color2 = &H8000000F
            .T_FormPreviewStructur.ShowToolbar = True
            .T_FormPreviewStructur.FormModi = True
            .T_FormPreviewStructur.ShowSavePictureDialog = True
            .T_FormPreviewStructur.Opacity = 100
            ' Right and Bottom hold width and height here, the same way C_FormSetPos stores them.
            .T_FormPreviewStructur.rRect.Left = 50
            .T_FormPreviewStructur.rRect.Top = 50
            .T_FormPreviewStructur.rRect.Right = 500
            .T_FormPreviewStructur.rRect.Bottom = 580
        End With
        With mvarStructure
            .T_LogigStructure.Kopie = 1
            .T_LogigStructure.JobName = "PrintEngine KHPE 5.0"
            .T_LogigStructure.PdfStructure.Compress = True
        End With
        mvarcFontBufferNormal = New Font
        With mvarcFontBufferNormal
            .FontName = "ARIAL"
            .Color = Color.Black
            .Size = 10
            .IsFontEasy = True
            .Weight = 0
            .Escapement = 0
        End With
        mvarStructure.T_LogigStructure.ZoomToPrint = 100

    End Sub


#End Region

#Region "C-Funktionen"

    ''' <summary>
    ''' Builds a dialog filter of the form "Name (*ext)|*ext". An extension without a leading star
    ''' gets one, so ".pdf" with name "PDF" gives "PDF (*.pdf)|*.pdf", while "pdf" gives "*pdf".
    ''' With AllFiles an all-files entry is appended. An empty extension yields only the all-files
    ''' entry, whatever AllFiles says. The chosen path comes back from cFile.DlgFileOpen as it is.
    ''' </summary>
    <DebuggerHidden()> Public Function C_DlgFileOpen(ByVal FilterExtension As String, ByVal FilterName As String, ByVal AllFiles As Boolean, ByVal Dir As String) As String
        Dim FilterString As String = ""
        Dim FileName As String

        If FilterExtension <> "" Then
            If Not FilterExtension.StartsWith("*") Then FilterExtension = "*" + FilterExtension
            FilterString = FilterName + " (" + FilterExtension + ")|" + FilterExtension

        End If
        If AllFiles AndAlso FilterString <> "" Then FilterString = FilterString + "|All files (*.*)|*.*"


        If FilterString = "" Then FilterString = "All files (*.*)|*.*"

        Dim f As New cFile
        FileName = f.DlgFileOpen("", FilterString, Dir)
        f = Nothing
        Return FileName

    End Function

    ''' <summary>
    ''' Uses the same filter rules as C_DlgFileOpen. FileName is the suggested name, and the result
    ''' is whatever cFile.DlgFileSave returns.
    ''' </summary>
    <DebuggerHidden()> Public Function C_DlgFileSave(ByVal FileName As String, ByVal FilterExtension As String, ByVal FilterName As String, ByVal AllFiles As Boolean, ByVal Dir As String) As String
        Dim FilterString As String = ""
        Dim tmp As String
        If FilterExtension <> "" Then
            If Not FilterExtension.StartsWith("*") Then FilterExtension = "*" + FilterExtension
            FilterString = FilterName + " (" + FilterExtension + ")|" + FilterExtension

        End If
        If AllFiles AndAlso FilterString <> "" Then FilterString = FilterString + "|All files (*.*)|*.*"


        If FilterString = "" Then FilterString = "All files (*.*)|*.*"

        Dim f As New cFile
        tmp = f.DlgFileSave(FileName, FilterString, Dir)
        f = Nothing

        Return tmp
    End Function

    <DebuggerHidden()> Public Function C_DlgDir(ByVal Caption As String) As String
        Dim tmp As String
        Dim f As New cFile
        tmp = f.DlgDir(Caption)
        f = Nothing
        Return tmp
    End Function

    ''' <summary>
    ''' Short forms of C_Open. SavePicture defaults to True and the report name to empty, which
    ''' takes the same path as any name cFile.GetCheckFilenameOK rejects.
    ''' </summary>
    <DebuggerHidden()> Public Function C_Open(ByVal Print As Boolean) As Boolean
        Return C_Open(Print, True)
    End Function
    <DebuggerHidden()> Public Function C_Open(ByVal Print As Boolean, ByVal SavePicture As Boolean) As Boolean
        Return C_Open(Print, "", SavePicture)
    End Function
    ''' <summary>
    ''' Starts a job. C_OpenPart must succeed; otherwise the result is False and nothing changes
    ''' here. A name that cFile.GetCheckFilenameOK rejects marks the report file as temporary and is
    ''' replaced by an empty name. An accepted name has any existing file deleted first. The flags
    ''' then allow drawing and C_EndPage on the first page, which is open without a C_NewPage call.
    ''' </summary>
    Public Function C_Open(ByVal Print As Boolean, ByVal FileName As String, ByVal SavePicture As Boolean) As Boolean
        If C_OpenPart(Print) Then
            mvarC_Open = True
            mvarC_OpenIsOkForEndPage = True

            Dim temp As Boolean = Not cFile.GetCheckFilenameOK(FileName)
            mvarStructure.T_LogigStructure.FileIsTemp = temp
            If temp Then FileName = ""
            If Not temp Then cFile.KillFile(FileName)
            mvarKhrWrite = New cKhrWrite(FileName, SavePicture, mvarStructure, mvarKhrFile)

            Return True
        End If

    End Function

    ''' <summary>
    ''' Opens an existing report file instead of drawing a new one. Without Print it shows the file
    ''' in the preview; with Print it prints the pages listed in Pages.
    ''' </summary>
    <DebuggerHidden()> Public Sub C_OpenReport(ByVal FileName As String, ByVal Print As Boolean)
        C_OpenReport(FileName, Print, "")
    End Sub

    ''' <summary>
    ''' mvarC_Open is not set on this path, so drawing calls stay inactive. Without Print the report
    ''' is armed for preview and C_FormShow shows it at once. With Print, PrintReport sends the
    ''' listed pages, or page 1 when Pages is empty.
    ''' </summary>
    <DebuggerHidden()> Public Sub C_OpenReport(ByVal FileName As String, ByVal Print As Boolean, ByVal Pages As String)
        If C_OpenPart(Print) Then

            mvarKhrFile.FileName = FileName
            mvarStructure.T_LogigStructure.FileIsTemp = False
            If Print Then
                PrintReport(FileName, Pages)
            Else
                mvarC_OpenEndPrintIsFinished = True
                C_FormShow()
            End If
        End If
    End Sub
    ''' <summary>
    ''' API.SetMain is called only to prove that the native library loads and answers, so only its
    ''' success matters. Any exception is shown in a message box and turns into False.
    ''' </summary>
    <DebuggerHidden()> Private Function CheckDll() As Boolean
        Try
            Dim tmp As Integer
            tmp = API.SetMain()
            Return True

        Catch ex As Exception
            MessageBox.Show(ex.ToString, "Error", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Return False
        End Try
    End Function
    ''' <summary>
    ''' Prepares the printer for a job and returns True on success. A job that is already open gives
    ''' False straight away. It copies a pending native PDF request into mvarStructure, sets preview
    ''' mode to the opposite of Print, and replaces the print document with a new one for
    ''' gPrinter.DeviceName. The new document starts from its own defaults, so the saved
    ''' orientation, paper size and bin are put back where they differ. If the printer cannot be
    ''' selected, the PDF request is cleared and False is returned. An exception only refreshes the
    ''' snapshot, and the result is also False.
    ''' </summary>
    Private Function C_OpenPart(ByVal Print As Boolean) As Boolean


        If mvarC_Open = True Then Exit Function

        'Test und Registrirung

        If Not CheckDll() Then Return False


        If mvarPdfStructure.CreateNativ Then
            mvarStructure.T_LogigStructure.PdfStructure.CreateNativ = True
            mvarStructure.T_LogigStructure.PdfStructure.Author = mvarPdfStructure.Author
            mvarStructure.T_LogigStructure.PdfStructure.Title = mvarPdfStructure.Title
            mvarStructure.T_LogigStructure.PdfStructure.FileNative = mvarPdfStructure.FileNative
        End If

        Try
            mvarStructure.T_LogigStructure.Druckvorschau = Not Print

            Dim tmpPOR As PrinterOrientation
            Dim tmpBIN As System.Drawing.Printing.PaperSourceKind
            Dim tmpPapersize As Integer


            ' The three values are saved because C_SetPrinterOrientation and C_SetPrinterPaperSize
            ' call ReadPrinterProperty, which overwrites gPrinter with the new document's defaults
            ' part-way through.
            tmpPOR = gPrinter.Paperorientation
            tmpPapersize = gPrinter.PaperSize
            tmpBIN = gPrinter.Paperbin

            If Not mvarCPrintDocument Is Nothing Then mvarCPrintDocument.Dispose() : mvarCPrintDocument = Nothing
            mvarCPrintDocument = New cPrintDocument()

            If mvarCPrintDocument.C_SetPrinterName(gPrinter.DeviceName) Then

                'paperbin und papersize kann unterschiedlich sein !!
                If Not mvarCPrintDocument.DefaultPageSettings.PaperSource.RawKind = CInt(tmpBIN) Then
                    Try
                        ' A zero bin is never applied, so the driver's own source stays. A driver
                        ' that rejects the RawKind throws, and that exception is ignored.
                        If Not tmpBIN = CType(0, System.Drawing.Printing.PaperSourceKind) Then
                            mvarCPrintDocument.DefaultPageSettings.PaperSource.RawKind = CInt(tmpBIN)
                        End If
                    Catch ex As Exception
                        'Gelegentlich bemerkt, dass manche Drucker ganz normal Papierzuführungen haben,


                    End Try
                End If

                ' Orientation is applied before paper size. Both go through the public setters,
                ' which refresh the snapshot themselves.
                If Not mvarCPrintDocument.PaperOrientation = tmpPOR Then
                    C_SetPrinterOrientation(tmpPOR)

                End If
                If Not mvarCPrintDocument.PaperSizeInteger = tmpPapersize Then
                    C_SetPrinterPaperSize(tmpPapersize)
                End If

                ' Final refresh, so gPrinter and mvarStructure describe the document as it now
                ' stands, including the print zoom.
                ReadPrinterProperty()

                If Not mvarKhrFile Is Nothing Then mvarKhrFile = Nothing

                ' Any earlier report file object is dropped, and the job writes into a new one
                ' bound to the new document.
                mvarKhrFile = New cKhrFile(mvarCPrintDocument)
                mvarCPrintDocument.DocumentName = mvarStructure.T_LogigStructure.JobName
                Return True
            Else

                ReadPrinterProperty()

                'keine Pdf generieren möglich
                mvarStructure.T_LogigStructure.PdfStructure.CreateNativ = False
                mvarStructure.T_LogigStructure.PdfStructure.Author = ""
                mvarStructure.T_LogigStructure.PdfStructure.Title = ""
                mvarStructure.T_LogigStructure.PdfStructure.FileNative = ""

                Return False 'Drucker Installieren


            End If

        Catch ex As Exception
            ' After an exception gPrinter still matches the current document, and the function
            ' returns False by default.
            ReadPrinterProperty()
            'Drucker Installieren

        End Try

    End Function

    ''' <summary>
    ''' Prints selected pages of the report FileName. Pages is a comma list such as "1,3", and an
    ''' empty or blank list becomes "1". An entry that is not numeric, or is below 1, ends the call
    ''' with nothing printed, so "1,x" prints no page. The header is read through a separate
    ''' cKhrFile to learn the page count, and entries above it are dropped: "1,5" on a 3-page report
    ''' prints only page 1. The printing itself goes through mvarKhrFile, so callers point it at the
    ''' same file first, as C_OpenReport and C_EndPrint do.
    ''' </summary>
    <DebuggerHidden()> Private Sub PrintReport(ByVal FileName As String, ByVal Pages As String)

        If cString.GetStringCount(Pages) = 0L Then Pages = ""
        If Trim(Pages) = "" Then Pages = "1"
        Dim strArray() As String
        Dim tmp As String
        Dim i As Integer

        strArray = Split(Pages, ",", , CompareMethod.Text)
        For i = 0 To UBound(strArray)

            tmp = strArray(i)
            If Not IsNumeric(tmp) Then Exit Sub
            If CDbl(tmp) < 1 Then Exit Sub

        Next
        Dim file As cKhrFile
        file = New cKhrFile(mvarCPrintDocument)
        file.FileName = FileName
        file.FileIsTemp = False
        If Not file.GetFileHeader() Then file = Nothing : Exit Sub

        ' The event-bound printer object exists only around this Print call and is cleared right
        ' after it.
        mvarcPrintFile = New cPrintFile(mvarCPrintDocument, mvarKhrFile, mvarStructure.T_LogigStructure.ErrorFile)

        Dim tmpCol As New cFileCollection
        For i = 0 To strArray.Length - 1
            If CDbl(strArray(i)) <= file.Seitenzahl Then
                tmpCol.AddValue(strArray(i), 0, False)
            End If

        Next
        ' Every selected page is printed with the copy count from C_PrintCopie.
        mvarcPrintFile.Copies = mvarStructure.T_LogigStructure.Kopie
        mvarcPrintFile.Print(tmpCol, "")
        mvarcPrintFile = Nothing


        file = Nothing
        tmpCol = Nothing

    End Sub

    ''' <summary>
    ''' Closes the current page and is ignored unless a job is open with a page open. In test mode
    ''' the font is switched to Arial 12 black and then restored from a field-by-field copy of the
    ''' normal buffer. The copy is needed because sSetFontEasy overwrites that buffer. Afterwards
    ''' either C_NewPage or C_EndPrint may follow, but not a second C_EndPage.
    ''' </summary>
    <DebuggerHidden()> Public Sub C_EndPage()
        If mvarC_Open = False Or mvarC_OpenIsOkForEndPage = False Then Exit Sub

        If mvarStructure.T_LogigStructure.Testverion Then

            Dim OldFont As New Font
            With OldFont 'Buffer von fonts
                .Bold = mvarcFontBufferNormal.Bold
                .Color = mvarcFontBufferNormal.Color
                .Escapement = mvarcFontBufferNormal.Escapement
                .FontName = mvarcFontBufferNormal.FontName
                .IsFontEasy = mvarcFontBufferNormal.IsFontEasy
                .Italic = mvarcFontBufferNormal.Italic
                .Size = mvarcFontBufferNormal.Size
                .Strikeout = mvarcFontBufferNormal.Strikeout
                .Underline = mvarcFontBufferNormal.Underline
                .Weight = mvarcFontBufferNormal.Weight
            End With
            sSetFontEasy("Arial", 12, 0, 0, 0)
            sSetFontColor(Color.Black)

            If OldFont.IsFontEasy Then
                sSetFontEasy(OldFont.FontName, OldFont.Size, OldFont.Bold, OldFont.Italic, OldFont.Underline)
            Else
                sSetFont(OldFont.FontName, OldFont.Size, OldFont.Escapement, OldFont.Weight, OldFont.Italic, OldFont.Underline, OldFont.Strikeout)

            End If
            ' The color is set back only when it differs from the black chosen just before.
            If Not OldFont.Color = Color.Black Then sSetFontColor(OldFont.Color)
        End If

        mvarKhrWrite.EndPage()
        mvarC_OpenIsOkForEndPage = False
        mvarC_OpenIsOkForEndPrint = True
        mvarC_OpenIsOkForNewPage = True


    End Sub

    ''' <summary>
    ''' Opens the next page and is allowed only straight after C_EndPage. C_EndPrint is then blocked
    ''' until this page has been closed too.
    ''' </summary>
    <DebuggerHidden()> Public Sub C_NewPage()
        If mvarC_Open = False Or mvarC_OpenIsOkForNewPage = False Then Exit Sub
        mvarKhrWrite.NewPage()
        mvarC_OpenIsOkForNewPage = False
        mvarC_OpenIsOkForEndPrint = False
        mvarC_OpenIsOkForEndPage = True


    End Sub

    ''' <summary>
    ''' Finishes the job and is allowed only after C_EndPage. If a native PDF was requested with a
    ''' target name, the new report is exported to it through C_Export. All job flags and both
    ''' copies of the PDF settings are then reset, so the next job starts without a PDF request, and
    ''' the writer is released.
    ''' </summary>
    Public Sub C_EndPrint()
        If mvarC_Open = False Or mvarC_OpenIsOkForEndPrint = False Then Exit Sub
        mvarKhrWrite.EndPrint()

        Dim tmpTable As New Table
        If mvarPdfStructure.CreateNativ = True And Not mvarPdfStructure.FileNative = "" Then
            C_Export(mvarKhrFile.FileName, mvarPdfStructure.FileNative, ExportFormat.Pdf)
        End If

        mvarC_OpenIsOkForEndPrint = False
        mvarC_OpenIsOkForEndPage = False
        mvarC_OpenIsOkForEndPrint = False
        mvarC_OpenIsOkForNewPage = False
        mvarC_Open = False
        mvarPdfStructure.FileNative = ""
        mvarPdfStructure.FileGhost = ""
        mvarPdfStructure.CreateNativ = False
        mvarPdfStructure.Author = ""
        mvarPdfStructure.Title = ""

        mvarStructure.T_LogigStructure.PdfStructure.CreateNativ = False
        mvarStructure.T_LogigStructure.PdfStructure.FileGhost = ""
        mvarStructure.T_LogigStructure.PdfStructure.FileNative = ""

        If Not mvarKhrWrite Is Nothing Then
            mvarKhrWrite = Nothing
        End If

        ' A print job sends all its pages straight to the printer and the preview flag stays off. A
        ' preview job arms C_FormShow for one showing.
        If Not mvarStructure.T_LogigStructure.Druckvorschau Then
            mvarC_OpenEndPrintIsFinished = False
            Dim Pages As String = "1"
            ' Builds the full page list, for example "1,2,3" for a three-page report. A report
            ' with one page, or none, keeps "1".
            For i As Integer = 2 To mvarKhrFile.Seitenzahl : Pages &= "," & i : Next
            PrintReport(mvarKhrFile.FileName, Pages)

        Else
            mvarC_OpenEndPrintIsFinished = True
        End If

    End Sub

    ''' <summary>
    ''' Forwards a cancel only while PrintReport's Print call is running. At any other time there is
    ''' no print object and the call does nothing.
    ''' </summary>
    <DebuggerHidden()> Public Sub C_KillDoc()
        If mvarcPrintFile Is Nothing Then Exit Sub
        mvarcPrintFile.KillDoc()
    End Sub

    ''' <summary>
    ''' Releases the preview, the print document, the table and the variable files, and drops the
    ''' settings and font buffers. Afterwards, members that read mvarStructure, the font buffers or
    ''' the print document can't work until SetStructureDefault runs again, and only the constructor
    ''' calls it.
    ''' </summary>
    <DebuggerHidden()> Public Sub Dispose()
        If Not frmPreview1 Is Nothing Then
            frmPreview1.Close()
            frmPreview1.Dispose()
            frmPreview1 = Nothing
        End If

        If Not mvarCPrintDocument Is Nothing Then
            mvarCPrintDocument.Dispose()
            mvarCPrintDocument = Nothing
        End If
        If Not mvarcFontBufferNormal Is Nothing Then mvarcFontBufferNormal = Nothing
        If Not mvarcFontBufferTable Is Nothing Then mvarcFontBufferTable = Nothing
        If Not mvarStructure Is Nothing Then mvarStructure = Nothing
        If Not mvarKhrFile Is Nothing Then mvarKhrFile = Nothing

        TableDispose()

        If Not mvarVar Is Nothing Then
            mvarVar.DeleteFiles()
            mvarVar = Nothing
        End If

        mvarIsDisposed = True

    End Sub

    ''' <summary>
    ''' Shows the preview for a finished job once. It needs the flag armed by C_EndPrint or
    ''' C_OpenReport and an existing report file; otherwise it does nothing. An open preview is
    ''' closed and replaced. The new form gets the settings, report file, print document and
    ''' variables, and its picture box is recorded in the settings. The flag is cleared afterwards,
    ''' so a second call shows nothing until the next job.
    ''' </summary>
    <DebuggerHidden()> Public Sub C_FormShow()
        If mvarC_OpenEndPrintIsFinished = False Then Exit Sub
        If mvarKhrFile Is Nothing Then Exit Sub
        If cFile.FileExist(mvarKhrFile.FileName) = False Then Exit Sub

        If Not frmPreview1 Is Nothing Then
            frmPreview1.Close()
            frmPreview1 = Nothing
        End If

        frmPreview1 = New frmPreview
        frmPreview1.SetStructure(mvarStructure, mvarKhrFile, mvarCPrintDocument)

        If Not mvarVar Is Nothing Then
            frmPreview1.SetVar(mvarVar)
        End If
        mvarStructure.T_FormPreviewStructur.PicturePreview = frmPreview1.picV
        frmPreview1.Show()
        mvarC_OpenEndPrintIsFinished = False
    End Sub

    Public Property C_FormOpacity() As Single
        Get
            Return mvarStructure.T_FormPreviewStructur.Opacity
        End Get
        Set(ByVal Value As Single)
            mvarStructure.T_FormPreviewStructur.Opacity = Value

            If Not frmPreview1 Is Nothing Then
                frmPreview1.Opacity = Value

            End If
        End Set
    End Property

    ''' <summary>
    ''' Without a preview form, the default IntPtr.Zero comes back.
    ''' </summary>
    <DebuggerHidden()> Public Function C_GetHandle() As IntPtr
        If Not frmPreview1 Is Nothing Then
            Return frmPreview1.Handle
        End If
    End Function

    Private Declare Function FindWindow Lib "user32" Alias "FindWindowA" _
    (ByVal lpClassName As String, _
    ByVal lpWindowName As String) As IntPtr

    ''' <summary>
    ''' Looks up a top-level window by the preview's caption through FindWindow, so it returns the
    ''' first window with that caption. IntPtr.Zero comes back when there is no preview or no match.
    ''' </summary>
    Public Function C_GetHWnd() As IntPtr
        If Not frmPreview1 Is Nothing Then
            Return FindWindow(Nothing, frmPreview1.Text)
        End If
    End Function



    ''' <summary>
    ''' Records a native PDF request for the next job. C_OpenPart copies it into the job, and
    ''' C_EndPrint exports the finished report to FileName and then clears the request. Empty or
    ''' blank names are ignored. The call has to come before C_Open to take effect.
    ''' </summary>
    Public Sub C_PdfCreateNative(ByVal FileName As String, ByVal Title As String, ByVal AUTHOR As String)
        If cString.GetStringCount(FileName) = 0 Then Exit Sub
        If Trim(FileName) = "" Then Exit Sub
        mvarPdfStructure.FileNative = FileName
        mvarPdfStructure.CreateNativ = True
        mvarPdfStructure.Author = AUTHOR
        mvarPdfStructure.Title = Title

    End Sub

    ''' <summary>
    ''' Written to both copies because C_OpenPart copies only the creation flag, author, title and
    ''' file name from mvarPdfStructure, not Compress.
    ''' </summary>
    Public WriteOnly Property C_PdfCompress() As Boolean
        <DebuggerHidden()> Set(ByVal Value As Boolean)
            mvarPdfStructure.Compress = Value
            mvarStructure.T_LogigStructure.PdfStructure.Compress = Value
        End Set
    End Property


    ''' <summary>
    ''' True when at least one printer is installed.
    ''' </summary>
    <DebuggerHidden()> Public Function C_HavePrinter() As Boolean
        Return PrinterSettings.InstalledPrinters.Count > 0
    End Function

    ''' <summary>
    ''' Selects a printer by replacing the print document with a new one. It throws while a job is
    ''' open, and returns False for Nothing or when no printer is installed. The snapshot is
    ''' refreshed whether the selection worked or not.
    ''' </summary>
    Public Function C_SetPrinterName(ByVal Printername As String) As Boolean
        If Printername Is Nothing Then Exit Function
        If mvarC_Open Then Throw New ArgumentException("C_SetPrinterName may not be called after C_Open.", "C_SetPrinterName")
        If C_HavePrinter() = False Then Exit Function


        If Not mvarCPrintDocument Is Nothing Then mvarCPrintDocument.Dispose() : mvarCPrintDocument = Nothing
        mvarCPrintDocument = New cPrintDocument()

        If mvarCPrintDocument.C_SetPrinterName(Printername) Then
            ReadPrinterProperty()

            Return True
        Else

            ReadPrinterProperty()

            Return False

        End If


    End Function


    'Problem printername = "" > bStatus = True !!
    <DebuggerHidden()> Public Function C_SetPrinterDublex(ByVal Duplex As Duplex) As Boolean

        'Drucker da?
        Dim bStatus As Boolean = False
        ' Sets duplex on the current print document and reports whether the driver kept the value,
        ' by reading it back. It needs a device name in the printer settings and throws while a
        ' job is open. Driver exceptions turn into False.
        If mvarC_Open Then Throw New ArgumentException("C_SetPrinterDublex may not be called after C_Open.", "C_SetPrinterName")

        If Not C_HavePrinter() Or mvarStructure.T_PrinterStructur.PrinterDeviceName = "" Then Exit Function

        Try
            mvarCPrintDocument.PrinterSettings.Duplex = Duplex
            bStatus = (mvarCPrintDocument.PrinterSettings.Duplex = Duplex)
        Catch ex As Exception

        End Try

        Return bStatus
    End Function

    <DebuggerHidden()> Public Function C_SetPrinterQuality(ByVal Quality As PrinterResolutionKind) As Boolean


        'Drucker da?
        Dim bStatus As Boolean = False
        ' Same pattern as the duplex setter, for the resolution kind of the default page settings.
        If mvarC_Open Then Throw New ArgumentException("C_SetPrinterQuality may not be called after C_Open.", "C_SetPrinterName")

        If Not C_HavePrinter() Or mvarStructure.T_PrinterStructur.PrinterDeviceName = "" Then Exit Function

        Try
            mvarCPrintDocument.PrinterSettings.DefaultPageSettings.PrinterResolution.Kind = Quality
            bStatus = (mvarCPrintDocument.PrinterSettings.DefaultPageSettings.PrinterResolution.Kind = Quality)
        Catch ex As Exception

        End Try

        Return bStatus
    End Function

    <DebuggerHidden()> Public Function C_SetPrinterColorMode(ByVal ColorMode As Boolean) As Boolean
        'Drucker da?
        Dim bStatus As Boolean = False
        ' Same pattern, for color printing in the default page settings; True asks for color.
        If mvarC_Open Then Throw New ArgumentException("C_SetPrinterColorMode may not be called after C_Open.", "C_SetPrinterName")

        If Not C_HavePrinter() Or mvarStructure.T_PrinterStructur.PrinterDeviceName = "" Then Exit Function

        Try
            mvarCPrintDocument.PrinterSettings.DefaultPageSettings.Color = ColorMode
            bStatus = (mvarCPrintDocument.PrinterSettings.DefaultPageSettings.Color = ColorMode)
        Catch ex As Exception

        End Try

        Return bStatus
    End Function

    ''' <summary>
    ''' Sets a paper size by its integer kind; the document call gets zero width and height in this
    ''' form. There is no open-job check, because C_OpenPart itself calls this while reapplying the
    ''' saved size. The snapshot is refreshed either way.
    ''' </summary>
    <DebuggerHidden()> Public Function C_SetPrinterPaperSize(ByVal Papersize As Integer) As Boolean

        'Drucker da?
        Dim bStatus As Boolean

        If Not C_HavePrinter() Or mvarStructure.T_PrinterStructur.PrinterDeviceName = "" Then Exit Function

        bStatus = mvarCPrintDocument.C_SetPrinterPapersize(Papersize, 0, 0)
        If bStatus Then
            ReadPrinterProperty()
        Else
            ReadPrinterProperty()
        End If

        Return bStatus
    End Function

    ''' <summary>
    ''' Custom paper size. The kind is passed as 0, and Width and Height carry the size; otherwise
    ''' it works like the integer form.
    ''' </summary>
    <DebuggerHidden()> Public Function C_SetPrinterPaperSize(ByVal Width As Integer, ByVal Height As Integer) As Boolean

        'Drucker da?
        Dim bStatus As Boolean
        If Not C_HavePrinter() Or mvarStructure.T_PrinterStructur.PrinterDeviceName = "" Then Exit Function

        bStatus = mvarCPrintDocument.C_SetPrinterPapersize(0, Width, Height)
        If bStatus Then
            ReadPrinterProperty()
        Else
            ReadPrinterProperty()
        End If

        Return bStatus

    End Function

    ''' <summary>
    ''' Follows the same rules as the paper size setters. C_OpenPart also uses it while a job is
    ''' being prepared.
    ''' </summary>
    Public Function C_SetPrinterOrientation(ByVal Orientation As PrinterOrientation) As Boolean

        'Drucker da?
        Dim bStatus As Boolean
        If Not C_HavePrinter() Or mvarStructure.T_PrinterStructur.PrinterDeviceName = "" Then Exit Function

        bStatus = mvarCPrintDocument.C_PrinterSetOrientation(Orientation)

        If bStatus Then
            ReadPrinterProperty()
        Else
            ReadPrinterProperty()
        End If

        Return bStatus

    End Function

    ''' <summary>
    ''' Chooses the paper source by RawKind and checks it by reading back. It throws while a job is
    ''' open.
    ''' </summary>
    <DebuggerHidden()> Public Function C_SetPrinterPaperBin(ByVal Paperbin As PaperSourceKind) As Boolean

        Dim bStatus As Boolean = False
        If mvarC_Open Then Throw New ArgumentException("C_SetPrinterPaperBin may not be called after C_Open.", "C_SetPrinterName")
        If Not C_HavePrinter() Or mvarStructure.T_PrinterStructur.PrinterDeviceName = "" Then Exit Function


        Try
            mvarCPrintDocument.DefaultPageSettings.PaperSource.RawKind = CInt(Paperbin)
            bStatus = (mvarCPrintDocument.DefaultPageSettings.PaperSource.RawKind = CInt(Paperbin))
        Catch ex As Exception

        End Try

        Return bStatus
    End Function


    ''' <summary>
    ''' Copies the print document's state into gPrinter and mvarStructure.T_PrinterStructur. With no
    ''' device name, only gPrinter is reset to an empty snapshot and the structure keeps its old
    ''' values. Otherwise paper size, orientation, margins, bin, resolutions and quality are copied.
    ''' Finally the document zoom is set from the stored print zoom, so every refresh reapplies
    ''' C_SetZoom.
    ''' </summary>
    Private Sub ReadPrinterProperty()


        If mvarCPrintDocument.PrinterDeviceName = "" Then
            Dim tmp As New PrinterProperty
            tmp.DeviceName = ""
            mvarGPrinter = tmp
            Exit Sub
        End If

        mvarGPrinter.DeviceName = mvarCPrintDocument.PrinterDeviceName
        mvarGPrinter.PaperSize = mvarCPrintDocument.PaperSizeInteger
        mvarGPrinter.Paperorientation = mvarCPrintDocument.PaperOrientation
        mvarGPrinter.PaperX_zmm = mvarCPrintDocument.PaperSizeXzmm
        mvarGPrinter.PaperY_zmm = mvarCPrintDocument.PaperSizeYzmm
        ' Each margin is rounded to two decimals before being scaled by ten and converted: 1.234
        ' becomes 1.23, then 12.3, and is stored as 12.
        mvarGPrinter.left_zmm = CInt(Math.Round(CDbl(mvarCPrintDocument.RandLinks), 2) * CInt(10))
        mvarGPrinter.top_zmm = CInt(Math.Round(CDbl(mvarCPrintDocument.RandOben), 2) * CInt(10))
        mvarGPrinter.right_zmm = CInt(Math.Round(CDbl(mvarCPrintDocument.RandRechts), 2) * CInt(10))
        mvarGPrinter.buttom_zmm = CInt(Math.Round(CDbl(mvarCPrintDocument.RandUnten), 2) * CInt(10))
        mvarGPrinter.Paperbin = mvarCPrintDocument.DefaultPageSettings.PaperSource.Kind

        With mvarStructure.T_PrinterStructur
            .PrinterDeviceName = mvarGPrinter.DeviceName
            .PapersizeInteger = mvarGPrinter.PaperSize

            .PaperOrientation = mvarGPrinter.Paperorientation
            .Paperbin = mvarGPrinter.Paperbin


            .PaperXzmm = mvarGPrinter.PaperX_zmm
            .PaperYzmm = mvarGPrinter.PaperY_zmm

            .PixelProMM_X = mvarCPrintDocument.PixelProMM_X
            .PixelProMM_Y = mvarCPrintDocument.PixelProMM_Y
            .PixelProZoll_X = mvarCPrintDocument.PixelProZoll_X
            .PixelProZoll_Y = mvarCPrintDocument.PixelProZoll_Y

            .Quality = mvarCPrintDocument.DefaultPageSettings.PrinterResolution.Kind

            .RandLinks = mvarCPrintDocument.RandLinks
            .RandOben = mvarCPrintDocument.RandOben
            .RandRechts = mvarCPrintDocument.RandRechts
            .RandUnten = mvarCPrintDocument.RandUnten

        End With
        mvarCPrintDocument.Zoom = CInt(mvarStructure.T_LogigStructure.ZoomToPrint)

    End Sub

    ''' <summary>
    ''' Makes PrinterName the system default. Nothing, an invalid name, or no known default printer
    ''' gives False. If it already is the default, the result is True at once. Otherwise the change
    ''' is tried and errors are ignored. The result comes from reading the default back, not from
    ''' the setter's return value.
    ''' </summary>
    <DebuggerHidden()> Public Function C_SetPrinterDefault(ByVal PrinterName As String) As Boolean
        If PrinterName Is Nothing Then Exit Function

        If GetPrinterIsValid(PrinterName) = False Then Exit Function


        Dim DefaultPrinter As String = C_GetDefaultPrinter()
        If DefaultPrinter = "" Then Exit Function

        If DefaultPrinter = PrinterName Then Return True

        Dim cDefaultPrinter As SetDefaultPrinter = New SetDefaultPrinter
        Dim tmp As Boolean

        Try
            tmp = cDefaultPrinter.c_SetDefaultPrinter(PrinterName)
        Catch ex As Exception
        Finally
            cDefaultPrinter = Nothing
        End Try


        Return PrinterName = C_GetDefaultPrinter()

    End Function

    ''' <summary>
    ''' Empty when no printer is installed; otherwise whatever cPrinter.GetDefaultPrinter reports.
    ''' </summary>
    <DebuggerHidden()> Public Function C_GetDefaultPrinter() As String
        If C_HavePrinter() = False Then Return ""
        Return cPrinter.GetDefaultPrinter()
    End Function

    <DebuggerHidden()> Private Function GetPrinterIsValid(ByVal PrinterName As String) As Boolean
        If PrinterName Is Nothing Then Exit Function
        Return cPrinter.GetPrinterIsValid(PrinterName)
    End Function

    ''' <summary>
    ''' Drives the preview's zoom box as if a user had typed the percentage and pressed Enter. It is
    ''' ignored without a loaded preview, or outside 25 to 800.
    ''' </summary>
    <DebuggerHidden()> Public Sub C_RemoteFormZoom(ByVal percent As Short)
        If Not C_FormIsLoad Then Exit Sub
        If percent < 25 Or percent > 800 Then Exit Sub
        frmPreview1.cmbZoom.Text = percent.ToString
        frmPreview1.cmbZoom_KeyDown(Nothing, New System.Windows.Forms.KeyEventArgs(System.Windows.Forms.Keys.Enter))
    End Sub

    ''' <summary>
    ''' Sends a left mouse press at point (1, 1) to the preview picture's handler, the same handler
    ''' a user click reaches.
    ''' </summary>
    <DebuggerHidden()> Public Sub C_RemoteZoom_Click()
        If Not C_FormIsLoad Then Exit Sub
        frmPreview1.picV_MouseDown(Nothing, New System.Windows.Forms.MouseEventArgs(MouseButtons.Left, 1, 1, 1, 0))
    End Sub

    ''' <summary>
    ''' Page shown in the preview, counted from 1. The getter gives 0 without a loaded preview. The
    ''' setter ignores values outside 1 to the page count; otherwise it selects combo index Value -
    ''' 1, so page 3 selects index 2.
    ''' </summary>
    Public Property C_RemotePageNumber() As Integer
        <DebuggerHidden()> Get
            If Not C_FormIsLoad Then Exit Property
            Return CInt(mvarKhrFile.SeiteAktuell)
        End Get
        <DebuggerHidden()> Set(ByVal Value As Integer)
            If Not C_FormIsLoad Then Exit Property
            If Value < 1 Or Value > mvarKhrFile.Seitenzahl Then Exit Property
            frmPreview1.cmbSeiten.SelectedIndex = CInt(Value - 1)

        End Set
    End Property

    ''' <summary>
    ''' Starts printing from the preview the way its controls do. ShowDlg picks the toolbar print
    ''' button, otherwise the File menu print entry. ShowDlg is only read.
    ''' </summary>
    <DebuggerHidden()> Public Sub C_RemotePrint(ByRef ShowDlg As Boolean)
        If Not C_FormIsLoad Then Exit Sub

        If ShowDlg Then
            frmPreview1.cmdPrint_Click(Nothing, New System.EventArgs)
            'cmdprint ruft printform auf
        Else

            frmPreview1.mnuFile_print_Click(Nothing, New System.EventArgs)
        End If
    End Sub

#End Region

#Region "RTF"
    ''' <summary>
    ''' Returns the RTF of Lenght characters from Start, or of the whole text when Lenght is
    ''' negative. The text is taken through a selection, so the box passed in is left with that
    ''' range selected. On Mono, a result ending in "\par", LF, "}", LF (seven characters) loses its
    ''' "\par" through Remove(Length - 7, 4).
    ''' </summary>
    <DebuggerHidden()> Private Function GetRichText(ByRef RtfBox As RichTextBoxPrintCtrl, ByVal Start As Integer, _
            ByVal Lenght As Integer) As String
        If Lenght < 0 Then
            Lenght = RtfBox.TextLength
        End If


        ' Mono's Select now and then selects nothing while another selection stands, so that one is
        ' cleared first.
        RtfBox.Select(0, 0)
        RtfBox.Select(Start, Lenght)
        GetRichText = RtfBox.SelectedRtf
        ' Mono's SelectedRtf of a selection ends with one \par more than the selection holds, which gives
        ' the box it is loaded into one line more.
        If Type.GetType("Mono.Runtime") IsNot Nothing AndAlso GetRichText.EndsWith("\par" & vbLf & "}" & vbLf) Then GetRichText = GetRichText.Remove(GetRichText.Length - 7, 4)

    End Function

    ''' <summary>
    ''' Renders part of an RTF file as a picture. The file is loaded into a print-capable box sized
    ''' Width by Height against a throw-away print document, and cut down to the range from Start.
    ''' MakeRtfToEmf renders it into a temporary file, which pPictureToDelete then places at X, Y
    ''' with that size. Missing files and closed jobs are ignored.
    ''' </summary>
    <DebuggerHidden()> Public Sub pRtf(ByVal FileName As String, _
       ByVal X As Integer, ByVal Y As Integer, ByVal Width As Integer, ByVal Height As Integer, _
       ByVal Start As Integer, ByVal Lenght As Integer)
        If mvarC_Open = False Then Exit Sub
        If cFile.FileExist(FileName) = False Then Exit Sub

        Dim cPrintDocument As New cPrintDocument
        Dim RtfBox As New RichTextBoxPrintCtrl, strTempName As String
        strTempName = cFile.GetTempName()

        RtfBox.LoadFile(FileName)
        RtfBox.SetPrintPageEventArgs(cPrintDocument, Width, Height)

        If Lenght < 0 Then
            Lenght = RtfBox.TextLength
        End If
        RtfBox.Rtf = GetRichText(RtfBox, Start, Lenght)
        RtfBox.MakeRtfToEmf(strTempName, 0, 0, 0, 0, 0)
        RtfBox.Dispose()
        cPrintDocument.Dispose()
        cPrintDocument = Nothing
        pPictureToDelete(strTempName, X, Y, Width, Height)

    End Sub

    ''' <summary>
    ''' Whole-file form: start 0 and length -1, which GetRichText reads as all of the text.
    ''' </summary>
    <DebuggerHidden()> Public Sub pRtf(ByVal FileName As String, _
        ByVal X As Integer, ByVal Y As Integer, ByVal Width As Integer, ByVal Height As Integer)

        pRtf((FileName), X, Y, Width, Height, 0, -1)

    End Sub

    ''' <summary>
    ''' Same rendering for a box already on a form. The box must really be a RichTextBoxPrintCtrl,
    ''' because it is cast to that type; a plain RichTextBox raises an InvalidCastException. A
    ''' negative length takes the whole text.
    ''' </summary>
    <DebuggerHidden()> Public Sub pRtf(ByRef RTFbox As RichTextBox, _
        ByVal X As Integer, ByVal Y As Integer, ByVal Width As Integer, ByVal Height As Integer, _
        ByVal Start As Integer, ByVal Lenght As Integer)

        If mvarC_Open = False Then Exit Sub
        Dim cPrintDocument As New cPrintDocument
        Dim PrintBox As New RichTextBoxPrintCtrl, strTempName As String
        strTempName = cFile.GetTempName()

        PrintBox.SetPrintPageEventArgs(cPrintDocument, Width, Height)
        If Lenght < 0 Then
            Lenght = RTFbox.TextLength
        End If
        PrintBox.Rtf = GetRichText(CType(RTFbox, RichTextBoxPrintCtrl), 0, Lenght)

        PrintBox.MakeRtfToEmf(strTempName, 0, 0, 0, 0, 0)
        PrintBox.Dispose()
        cPrintDocument.Dispose()
        cPrintDocument = Nothing
        pPictureToDelete(strTempName, X, Y, Width, Height)

    End Sub

    ''' <summary>
    ''' Whole-text form of the box overload.
    ''' </summary>
    <DebuggerHidden()> Public Sub pRtf(ByRef RTFbox As RichTextBox, _
        ByVal X As Integer, ByVal Y As Integer, ByVal Width As Integer, ByVal Height As Integer)

        pRtf(RTFbox, X, Y, Width, Height, 0, -1)

    End Sub

    '.doc  Rich text
    Public Sub pRtf2(ByVal RTFbox As RichTextBox, ByVal XFirstPage As Integer, ByVal YFirstPage As Integer, ByVal WidthFirstPage As Integer, ByVal HeightFirstPage As Integer, ByVal XCurrentPage As Integer, ByVal YCurrentPage As Integer, ByVal WidthCurrentPage As Integer, ByVal HeightCurrentPage As Integer)

        ' Spreads rich text over as many pages as needed. Each round uses gRTFObjectGetLen to find
        ' how many characters fit the first-page area, or the later-page area, and draws that many
        ' from the front. It stops when that count equals the remaining length. Otherwise it ends
        ' the page, opens a new one, and overwrites the caller's box with the undrawn rest, so
        ' measuring starts at 0. Example: 1000 characters with 400 fitting on page one leave 600
        ' for page two. The box passed in is disposed at the end.
        Dim cPrintDocument As New cPrintDocument
        Dim PrintBox As New RichTextBoxPrintCtrl
        Dim intLastStartPos As Integer
        Dim PaintFirstPage As Boolean = True
        Dim intLen As Integer
        Dim intTotle As Integer

        intLastStartPos = 0
        intTotle = RTFbox.TextLength

        Do
            If PaintFirstPage Then
                intLen = gRTFObjectGetLen(RTFbox, WidthFirstPage, HeightFirstPage)
            Else
                intLen = gRTFObjectGetLen(RTFbox, WidthCurrentPage, HeightCurrentPage)
            End If

            PrintBox.Rtf = Me.GetRichText(CType(RTFbox, RichTextBoxPrintCtrl), intLastStartPos, intLen)
            If PaintFirstPage Then
                pRtf(CType(PrintBox, RichTextBox), XFirstPage, YFirstPage, WidthFirstPage, HeightFirstPage)
            Else
                pRtf(CType(PrintBox, RichTextBox), XCurrentPage, YCurrentPage, WidthCurrentPage, HeightCurrentPage)
            End If

            If intLen = intTotle Then Exit Do

            Me.C_EndPage()


            Me.C_NewPage()
            RTFbox.Rtf = Me.GetRichText(CType(RTFbox, RichTextBoxPrintCtrl), intLen, -1)

            PaintFirstPage = False
            intLastStartPos = 0
            intTotle = RTFbox.Text.Length

        Loop

        cPrintDocument.Dispose()
        PrintBox.Dispose()
        RTFbox.Dispose()
        cPrintDocument = Nothing
    End Sub

    ''' <summary>
    ''' File form of pRtf2. It loads the file into a print-capable box and hands it over, and is
    ''' ignored unless a job is open and the file exists.
    ''' </summary>
    Public Sub pRtf2(ByVal FileName As String, ByVal XFirstPage As Integer, ByVal YFirstPage As Integer, ByVal WidthFirstPage As Integer, ByVal HeightFirstPage As Integer, ByVal XCurrentPage As Integer, ByVal YCurrentPage As Integer, ByVal WidthCurrentPage As Integer, ByVal HeightCurrentPage As Integer)

        If mvarC_Open = False Then Exit Sub
        If cFile.FileExist(FileName) = False Then Exit Sub

        Dim RtfBox As New RichTextBoxPrintCtrl

        RtfBox.LoadFile(FileName)
        pRtf2(RtfBox, XFirstPage, YFirstPage, WidthFirstPage, HeightFirstPage, XCurrentPage, YCurrentPage, WidthCurrentPage, HeightCurrentPage)

        RtfBox.Dispose()
    End Sub

    ''' <summary>
    ''' Number of characters of the box's text that fit into Width by Height, found by GetRange on a
    ''' copy of the whole RTF. It returns 0 when no job is open.
    ''' </summary>
    <DebuggerHidden()> Public Function gRTFObjectGetLen(ByRef RTFbox As RichTextBox, _
            ByVal Width As Integer, ByVal Height As Integer) As Integer

        If mvarC_Open = False Then Exit Function

        Dim cPrintDocument As New cPrintDocument
        Dim PrintBox As New RichTextBoxPrintCtrl
        Dim temp As Integer


        PrintBox.SetPrintPageEventArgs(cPrintDocument, Width, Height)
        PrintBox.Rtf = GetRichText(CType(RTFbox, RichTextBoxPrintCtrl), 0, -1)
        temp = PrintBox.GetRange(Width, Height)

        PrintBox.Dispose()
        cPrintDocument.Dispose()
        cPrintDocument = Nothing

        Return temp

    End Function

    ''' <summary>
    ''' Measures against the printable page: the paper size divided by ten, minus the margins. For
    ''' example, width 2100 with margins 5 and 5 gives 210 - 5 - 5 = 200.
    ''' </summary>
    <DebuggerHidden()> Public Function gRTFObjectGetLen(ByRef RTFbox As RichTextBox) As Integer
        Dim Width As Integer, Height As Integer
        Width = CInt(mvarCPrintDocument.PaperSizeXzmm / 10 - mvarCPrintDocument.RandLinks - mvarCPrintDocument.RandRechts)
        Height = CInt(mvarCPrintDocument.PaperSizeYzmm / 10 - mvarCPrintDocument.RandOben - mvarCPrintDocument.RandUnten)
        Return gRTFObjectGetLen(RTFbox, Width, Height)

    End Function

    ''' <summary>
    ''' Returns the extent of a text range through the ByRef Width and Height. They go in as the
    ''' layout size and come back as filled in by GetRECT. They are left unchanged when no job is
    ''' open.
    ''' </summary>
    <DebuggerHidden()> Public Sub gRtfRECT(ByRef RTFbox As RichTextBox, _
        ByRef Width As Integer, ByRef Height As Integer, ByVal Start As Integer, ByVal Lenght As Integer)

        If mvarC_Open = False Then Exit Sub

        Dim cPrintDocument As New cPrintDocument
        Dim PrintBox As New RichTextBoxPrintCtrl

        If Lenght < 0 Then
            Lenght = RTFbox.TextLength
        End If
        PrintBox.Rtf = GetRichText(CType(RTFbox, RichTextBoxPrintCtrl), Start, Lenght)
        PrintBox.SetPrintPageEventArgs(cPrintDocument, Width, Height)
        PrintBox.GetRECT(Width, Height)
        PrintBox.Dispose()
        cPrintDocument.Dispose()
        cPrintDocument = Nothing
    End Sub

    <DebuggerHidden()> Public Sub gRtfRECT(ByRef RTFbox As RichTextBox, _
        ByRef Width As Integer, ByRef Height As Integer)

        gRtfRECT(RTFbox, Width, Height, 0, -1)

    End Sub

    ''' <summary>
    ''' File form of gRtfRECT. A missing file, or no open job, leaves Width and Height unchanged.
    ''' </summary>
    <DebuggerHidden()> Public Sub gRtfRECT(ByVal FileName As String, _
        ByRef Width As Integer, ByRef Height As Integer, ByVal Start As Integer, ByVal Lenght As Integer)
        If mvarC_Open = False Then Exit Sub
        If cFile.FileExist(FileName) = False Then Exit Sub

        Dim cPrintDocument As New cPrintDocument
        Dim RtfBox As New RichTextBoxPrintCtrl

        RtfBox.LoadFile(FileName)
        If Lenght < 0 Then
            Lenght = RtfBox.TextLength
        End If
        RtfBox.Rtf = GetRichText(RtfBox, Start, Lenght)


        RtfBox.SetPrintPageEventArgs(cPrintDocument, Width, Height)
        RtfBox.GetRECT(Width, Height)
        RtfBox.Dispose()
        cPrintDocument.Dispose()
        cPrintDocument = Nothing
    End Sub

    <DebuggerHidden()> Public Sub gRtfRECT(ByVal FileName As String, _
        ByRef Width As Integer, ByRef Height As Integer)

        gRtfRECT(FileName, Width, Height, 0, -1)
    End Sub

#End Region

#Region "SmallStreach Function"

    ''' <summary>
    ''' Extent of Text in the current document font, with width 0 passed to the document. An empty
    ''' RECT comes back when no job is open or Text is empty.
    ''' </summary>
    <DebuggerHidden()> Public Function gCalcRect(ByVal Text As String) As RECT
        If mvarC_Open = False Then Exit Function
        If cString.GetStringCount(Text) = 0L Then Exit Function


        Return mvarCPrintDocument.gCalcRect(Text, 0)

    End Function

    ''' <summary>
    ''' Same, with a layout width. pTableDraw uses the Bottom of the result as the height a cell
    ''' text needs.
    ''' </summary>
    <DebuggerHidden()> Public Function gCalcRect(ByVal Text As String, ByVal Width As Integer) As RECT

        If mvarC_Open = False Then Exit Function
        If cString.GetStringCount(Text) = 0L Then Exit Function

        Return mvarCPrintDocument.gCalcRect(Text, Width)

    End Function

    ''' <summary>
    ''' Width of Text in the current document font, or 0 for Nothing or when no job is open. The
    ''' wrapping and fitting routines here all measure through this, so they depend on sSetFont or
    ''' sSetFontEasy having reached the document.
    ''' </summary>
    <DebuggerHidden()> Public Function gstr_Len_ZMM(ByVal Text As String) As Integer
        If mvarC_Open = False Then Exit Function

        If Text Is Nothing Then Return 0

        Return mvarCPrintDocument.gstr_Len_ZMM(Text)

    End Function

    ''' <summary>
    ''' Number of leading characters of Text whose width is at most Len, or 0 when no job is open or
    ''' Text is Nothing. A text that fits returns its full length. Otherwise the prefix is halved
    ''' until it fits, keeping the last prefix that was still too wide, and that prefix is then
    ''' shortened one character at a time. Example: with 100 characters, where 50 are too wide and
    ''' 25 fit, the scan runs 50, 49 and so on until a prefix fits.
    ''' </summary>
    <DebuggerHidden()> Public Function gstr_Len(ByVal Text As String, ByVal Len As Integer) As Integer

        If mvarC_Open = False Then Exit Function


        If Text Is Nothing Then Return 0

        Dim intLen, i, tmpLen As Integer
        Dim strText As String = Text
        intLen = strText.Length
        tmpLen = gstr_Len_ZMM(strText)

        If tmpLen <= Len Then Return intLen

        intLen = CInt(strText.Length / 2)
        strText = Mid(strText, 1, intLen)

        Do
            tmpLen = gstr_Len_ZMM(strText)
            If tmpLen > Len Then
                Text = strText
                intLen = CInt(strText.Length / 2)
                strText = Mid(strText, 1, intLen)
            Else
                strText = Text
                intLen = Text.Length
                Exit Do
            End If
        Loop

        For i = intLen To 1 Step -1
            strText = Mid(strText, 1, i)
            tmpLen = gstr_Len_ZMM(strText)

            If tmpLen <= Len Then
                Exit For
            End If
        Next
        ' If even a single character is too wide, the For loop runs out with i at 0, so 0 is
        ' returned.
        intLen = i

        Return intLen

    End Function

    <DebuggerHidden()> Public Function gstr_CrLf_To_Line(ByVal Text As String) As String()
        Return gstr_CrLf_To_Line(Text, 0)
    End Function

    ''' <summary>
    ''' Splits Text into lines after replacing each tab with RepTab spaces (at least one). Line
    ''' feeds are dropped, and each carriage return becomes CR LF before splitting. So CR LF and a
    ''' lone CR both end a line, while a lone LF joins its two lines. For example, "a" Tab "b" CR LF
    ''' "c" with RepTab 2 gives "a  b" and "c", while "a" LF "b" gives "ab". Nothing, an empty text
    ''' or an error gives a one-element array.
    ''' </summary>
    <DebuggerHidden()> Public Function gstr_CrLf_To_Line(ByVal Text As String, ByVal RepTab As Integer) As String()

        If Text Is Nothing Then
            Dim IOResult() As String
            ReDim IOResult(0)
            Return IOResult
        End If

        'Splittet Text an CrLf und gibt ein Array mit den einzelnen zeilen zurück
        'Tabulator wird durch Zeichen ersetzt

        Try
            Dim IOResult() As String
            Dim strRepTab As String

            If Text = "" Then
                ReDim IOResult(0)
                Return IOResult
            End If
            If RepTab <= 0 Then RepTab = 1
            strRepTab = New String(Chr(32), RepTab)
            Text = Replace(Text, vbTab, (strRepTab), , , vbTextCompare)
            Text = Replace(Text, vbLf, "", , , vbTextCompare)
            Text = Replace(Text, vbCr, vbCrLf, , , vbTextCompare)
            IOResult = Split(Text, vbCrLf, , CompareMethod.Text)

            Return IOResult
        Catch ex As Exception
            Dim IOResult() As String

            ReDim IOResult(0)
            Return IOResult
        End Try

    End Function

    ''' <summary>
    ''' Wraps Text into lines no wider than MaxLenght. It first cuts the text into words that keep
    ''' their trailing space and measures each one. It then fills lines greedily: a line always
    ''' takes its first word and adds the next while the running width stays within MaxLenght. With
    ''' Cut, any line still too wide is truncated by halving, then by single characters as in
    ''' gstr_Len, and the cut-off part is lost. Example: a limit of 100 and word widths 40, 40, 40
    ''' give a two-word line and a one-word line.
    ''' </summary>
    <DebuggerHidden()> Public Function gstr_MaxLen_ZZM_To_Field(ByVal Text As String, _
           ByVal MaxLenght As Integer, ByVal Cut As Boolean) As String()


        Dim aListText(0) As MaxLenght   'Liste mit sämtlichen Wörtern von Wort bis zeilenende, mit Länge
        Dim yStack() As String = New String(0) {} 'Stack mit Ergebnis , Array mit zeilen

        ' Nothing, or a limit of 0 or less, returns a one-element array holding Nothing.
        If Text Is Nothing Then Return yStack

        If MaxLenght <= 0 Then Return yStack

        yStack(0) = Text

        Dim intPos, i, intZeilen As Integer
        Dim intSumLen As Integer 'Länge insgesammt

        Dim intAnzPos As Integer 'liste[]

        Dim intgetestetePos As Integer
        Dim intL As Integer

        Try
            Do
                intPos = InStr(1, Text, " ", CompareMethod.Text) 'Nächste leerzeichen
                If intPos > 0 Then
                    ReDim Preserve aListText(intAnzPos)
                    aListText(intAnzPos).strText = Mid(Text, 1, intPos)

                    aListText(intAnzPos).lngLänge = gstr_Len_ZMM(aListText(intAnzPos).strText)
                    Text = Mid(Text, intPos + 1)
                    intAnzPos = intAnzPos + 1
                ElseIf Len(Text) > 0 Then
                    ReDim Preserve aListText(intAnzPos)
                    aListText(intAnzPos).strText = Text
                    aListText(intAnzPos).lngLänge = gstr_Len_ZMM(aListText(intAnzPos).strText)
                    Exit Do
                Else
                    ' The counter was already moved past the last word, so this steps it back and
                    ' intZeilen ends as the last word's index.
                    intAnzPos = intAnzPos - 1
                    Exit Do
                End If
            Loop
            intZeilen = intAnzPos
            intAnzPos = 0

            Do
                'Nächste Wort
                yStack(intgetestetePos) = aListText(intAnzPos).strText 'erstes Wort auf Stack
                intSumLen = aListText(intAnzPos).lngLänge  'Länge des Wortes

                intAnzPos = intAnzPos + 1

                ' After this loop, intAnzPos is the first word that did not fit and opens the next
                ' line, or is one past the last word when all of them fitted.
                For intAnzPos = intAnzPos To intZeilen
                    intSumLen = intSumLen + aListText(intAnzPos).lngLänge
                    If intSumLen > MaxLenght Then Exit For
                    yStack(intgetestetePos) = yStack(intgetestetePos) & aListText(intAnzPos).strText
                Next intAnzPos
                ' Ends once every word is placed; otherwise a new line slot is added to the
                ' result.
                If intAnzPos > UBound(aListText) Then Exit Do
                intgetestetePos = intgetestetePos + 1 'geteste wort
                ReDim Preserve yStack(intgetestetePos)
            Loop

            ' Only lines that are still too wide are shortened; the rest stay as wrapped.
            If Cut Then
                intZeilen = UBound(yStack)
                For intAnzPos = 0 To intZeilen
                    intSumLen = gstr_Len_ZMM(yStack(intAnzPos))
                    If intSumLen > MaxLenght Then
                        'ZZM erzeugt
                        intL = Len(yStack(intAnzPos))
                        Text = yStack(intAnzPos)
                        intL = CInt(Len(Text) / 2) 'wort hälfte
                        Text = Mid(Text, 1, intL)
                        Do
                            intSumLen = gstr_Len_ZMM(Text)
                            If intSumLen > MaxLenght Then
                                yStack(intAnzPos) = Text
                                intL = CInt(Len(Text) / 2)
                                Text = Mid(Text, 1, intL)
                            Else
                                Text = yStack(intAnzPos)
                                intL = Len(Text)
                                Exit Do
                            End If
                        Loop
                        For i = intL To 1 Step -1
                            Text = Mid(Text, 1, i)
                            intL = Len(Text)
                            intSumLen = gstr_Len_ZMM(Text)
                            If intSumLen <= MaxLenght Then
                                yStack(intAnzPos) = Text
                                Exit For
                            End If
                        Next i
                    End If
                Next intAnzPos

            End If

        Catch ex As Exception
            ' After an error the result is a single line holding whatever Text held at that
            ' moment, which may already be only the unsplit remainder.
            Erase yStack
            ReDim yStack(0)
            yStack(0) = Text
        End Try

        Return yStack

    End Function

    ''' <summary>
    ''' Wraps like gstr_MaxLen_ZZM_To_Field, but a line that is still too wide is split rather than
    ''' truncated. Its longest fitting prefix stays, and the rest goes in front of the next line,
    ''' with a new last line added when needed. The loop bound grows with the array, so the carried
    ''' line is checked in turn. Example: a last line "ABCDEFGH" of which only five characters fit
    ''' becomes "ABCDE" and "FGH". A line whose first character alone is too wide is left unchanged.
    ''' </summary>
    <DebuggerHidden()> Public Function gstr_MaxLen_ZZM_To_FieldBreak(ByVal Text As String, _
           ByVal MaxLenght As Integer) As String()


        Dim aListText(0) As MaxLenght   'Liste mit sämtlichen Wörtern von Wort bis zeilenende, mit Länge
        Dim yStack() As String = New String(0) {} 'Stack mit Ergebnis , Array mit zeilen


        If Text Is Nothing Then Return yStack

        If MaxLenght <= 0 Then Return yStack

        yStack(0) = Text

        Dim intPos, i, intZeilen As Integer
        Dim intSumLen As Integer 'Länge insgesammt

        Dim intAnzPos As Integer 'liste[]

        Dim intgetestetePos As Integer

        Try
            Do
                intPos = InStr(1, Text, " ", CompareMethod.Text)
                If intPos > 0 Then
                    ReDim Preserve aListText(intAnzPos)
                    aListText(intAnzPos).strText = Mid(Text, 1, intPos)

                    aListText(intAnzPos).lngLänge = gstr_Len_ZMM(aListText(intAnzPos).strText)
                    Text = Mid(Text, intPos + 1)
                    intAnzPos = intAnzPos + 1
                ElseIf Len(Text) > 0 Then
                    ReDim Preserve aListText(intAnzPos)
                    aListText(intAnzPos).strText = Text
                    aListText(intAnzPos).lngLänge = gstr_Len_ZMM(aListText(intAnzPos).strText)

                    Exit Do
                Else
                    intAnzPos = intAnzPos - 1
                    Exit Do
                End If
            Loop
            intZeilen = intAnzPos
            intAnzPos = 0
            Do
                'Nächste Wort
                yStack(intgetestetePos) = aListText(intAnzPos).strText 'erstes Wort auf Stack
                intSumLen = aListText(intAnzPos).lngLänge  'Länge des Wortes


                intAnzPos = intAnzPos + 1

                For intAnzPos = intAnzPos To intZeilen
                    intSumLen = intSumLen + aListText(intAnzPos).lngLänge
                    If intSumLen > MaxLenght Then Exit For
                    yStack(intgetestetePos) = yStack(intgetestetePos) & aListText(intAnzPos).strText
                Next intAnzPos
                If intAnzPos > UBound(aListText) Then Exit Do
                intgetestetePos = intgetestetePos + 1 'geteste wort
                ReDim Preserve yStack(intgetestetePos)
            Loop

            intZeilen = UBound(yStack)
            intAnzPos = 0
            Dim lngLenYstackCurrent As Integer
            Do
                intSumLen = gstr_Len_ZMM(yStack(intAnzPos))
                If intSumLen > MaxLenght Then
                    'ZZM erzeugt
                    lngLenYstackCurrent = Len((yStack(intAnzPos)))
                    Text = yStack(intAnzPos)

                    ' Shortens from the full length one character at a time until the prefix fits.
                    For i = lngLenYstackCurrent To 1 Step -1
                        Text = Mid(Text, 1, i)
                        intSumLen = gstr_Len_ZMM(Text)
                        If intSumLen <= MaxLenght Then
                            'Zeile ist i-c Zeichen zu lang
                            If Len(Text) < Len(yStack(intAnzPos)) Then
                                ' Only the last line needs a new slot; otherwise the rest is
                                ' joined onto the existing next line.
                                If intAnzPos = intZeilen Then
                                    ReDim Preserve yStack(intAnzPos + 1)
                                    intZeilen = intZeilen + 1
                                End If
                                If Len(yStack(intAnzPos)) > i Then
                                    yStack(intAnzPos + 1) = Mid((yStack(intAnzPos)), (i + 1)) & yStack(intAnzPos + 1)
                                End If
                                yStack(intAnzPos) = Text
                                Exit For
                            Else
                                yStack(intAnzPos) = Text
                                Exit For
                            End If
                        End If
                    Next i

                End If
                intAnzPos = intAnzPos + 1
                If intAnzPos > intZeilen Then Exit Do
            Loop
        Catch ex As Exception
            Erase yStack
            ReDim yStack(0)
            yStack(0) = Text
        End Try

        Return yStack
    End Function

    ''' <summary>
    ''' Picture sizes come from cPicture; both functions return 0 for Nothing.
    ''' </summary>
    <DebuggerHidden()> Public Function gPictureWidth(ByVal FileName As String) As Integer
        If FileName Is Nothing Then Exit Function
        Return cPicture.GetWidht(FileName)

    End Function

    <DebuggerHidden()> Public Function gPictureHeight(ByRef FileName As String) As Integer
        If FileName Is Nothing Then Exit Function
        Return cPicture.GetHeight(FileName)
    End Function

#End Region

#Region "Change to Variable"

    ''' <summary>
    ''' Deletes the files of the old variable collection before replacing it with an empty one.
    ''' </summary>
    <DebuggerHidden()> Private Sub InitVar()
        If Not mvarVar Is Nothing Then mvarVar.DeleteFiles() : mvarVar = Nothing
        mvarVar = New cFileCollection
    End Sub

    <DebuggerHidden()> Public Sub C_OpenVar()
        InitVar()
    End Sub

    ''' <summary>
    ''' Adds a variable for the preview, creating the collection on first use. C_FormShow and the
    ''' preview's open-report handler pass the collection on.
    ''' </summary>
    <DebuggerHidden()> Public Sub C_SetVar(ByVal VarName As String, ByVal Value As String)
        If mvarVar Is Nothing Then mvarVar = New cFileCollection
        mvarVar.AddValue(VarName, Value, False)

    End Sub


    Public Sub sSetFontTemp(ByVal FontName As String, ByVal Size As Integer, ByVal Escapement As Integer, _
            ByVal Weight As Integer, ByVal Italic As Byte, ByVal Underline As Byte, ByVal StrikeOut As Byte)


    End Sub

    ''' <summary>
    ''' Sets a full font and is ignored unless a job is open. While pTableDraw runs the values go to
    ''' the table buffer, otherwise to the normal buffer. Bold is cleared and IsFontEasy turned off,
    ''' so later restores pick this method again. The same font goes to the print document for
    ''' measuring and to the writer for output, keeping measured and printed widths in step.
    ''' </summary>
    <DebuggerHidden()> Public Sub sSetFont(ByVal FontName As String, ByVal Size As Integer, ByVal Escapement As Integer, _
            ByVal Weight As Integer, ByVal Italic As Byte, ByVal Underline As Byte, ByVal StrikeOut As Byte)

        'Wenn C-Open Font übernehmen
        'sonst in Buffer

        If mvarC_Open = False Then Exit Sub
        If FontName Is Nothing Then Exit Sub

        ' "Courier" is mapped to "Courier New" for measuring and output alike, here and in
        ' sSetFontEasy.
        If FontName = "Courier" Then FontName = "Courier New"


        If mvarTableIsPrinting = False Then
            mvarcFontBufferNormal.Bold = 0
            mvarcFontBufferNormal.Escapement = Escapement
            mvarcFontBufferNormal.FontName = FontName
            mvarcFontBufferNormal.IsFontEasy = False
            mvarcFontBufferNormal.Italic = Italic
            mvarcFontBufferNormal.Size = Size
            mvarcFontBufferNormal.Strikeout = StrikeOut
            mvarcFontBufferNormal.Underline = Underline
            mvarcFontBufferNormal.Weight = Weight
        Else
            mvarcFontBufferTable.Bold = 0
            mvarcFontBufferTable.Escapement = Escapement
            mvarcFontBufferTable.FontName = FontName
            mvarcFontBufferTable.IsFontEasy = False
            mvarcFontBufferTable.Italic = Italic
            mvarcFontBufferTable.Size = Size
            mvarcFontBufferTable.Strikeout = StrikeOut
            mvarcFontBufferTable.Underline = Underline
            mvarcFontBufferTable.Weight = Weight
        End If
        mvarCPrintDocument.sSetFont(FontName, Size, Escapement, Weight, Italic, Underline, StrikeOut)
        mvarKhrWrite.sSetFont(FontName, Size, Escapement, Weight, Italic, Underline, StrikeOut)
    End Sub

    ''' <summary>
    ''' Short form without bold, italic or underline.
    ''' </summary>
    <DebuggerHidden()> Public Sub sSetFontEasy(ByVal FontName As String, ByVal Size As Integer)
        sSetFontEasy(FontName, Size, 0, 0, 0)
    End Sub

    ''' <summary>
    ''' Sets a simple font with bold, italic and underline flags, and is ignored unless a job is
    ''' open. It is buffered as an easy font with escapement, weight and strikeout zero, then sent
    ''' to the document and the writer like sSetFont.
    ''' </summary>
    <DebuggerHidden()> Public Sub sSetFontEasy(ByVal FontName As String, ByVal Size As Integer, Optional ByVal Bold As Byte = 0, Optional ByVal Italic As Byte = 0, Optional ByVal Underline As Byte = 0)

        'Wenn C-Open Font übernehmen
        'sonst in Buffer

        If mvarC_Open = False Then Exit Sub
        If FontName Is Nothing Then Exit Sub

        If FontName = "Courier" Then FontName = "Courier New"


        If mvarTableIsPrinting = False Then
            mvarcFontBufferNormal.Bold = Bold
            mvarcFontBufferNormal.Escapement = 0
            mvarcFontBufferNormal.FontName = FontName
            mvarcFontBufferNormal.IsFontEasy = True
            mvarcFontBufferNormal.Italic = Italic
            mvarcFontBufferNormal.Size = Size
            mvarcFontBufferNormal.Strikeout = 0
            mvarcFontBufferNormal.Underline = Underline
            mvarcFontBufferNormal.Weight = 0
        Else
            mvarcFontBufferTable.Bold = Bold
            mvarcFontBufferTable.Escapement = 0
            mvarcFontBufferTable.FontName = FontName
            mvarcFontBufferTable.IsFontEasy = True
            mvarcFontBufferTable.Italic = Italic
            mvarcFontBufferTable.Size = Size
            mvarcFontBufferTable.Strikeout = 0
            mvarcFontBufferTable.Underline = Underline
            mvarcFontBufferTable.Weight = 0
        End If


        mvarCPrintDocument.sSetFontEasy(FontName, Size, Bold, Italic, Underline)
        mvarKhrWrite.sSetFontEasy(FontName, Size, Bold, Italic, Underline)

    End Sub

    ''' <summary>
    ''' Records the text color in the active buffer and sends it to the writer as a Win32 color
    ''' integer. The print document is not told.
    ''' </summary>
    <DebuggerHidden()> Public Sub sSetFontColor(ByVal Color As Color)
        If mvarC_Open = False Then Exit Sub
        If mvarTableIsPrinting = False Then
            mvarcFontBufferNormal.Color = Color
        Else
            mvarcFontBufferTable.Color = Color
        End If
        mvarKhrWrite.sSetFontColor(System.Drawing.ColorTranslator.ToWin32(Color))

    End Sub

    ''' <summary>
    ''' Integer form: the value is a Win32 color and is converted to a Color before use.
    ''' </summary>
    <DebuggerHidden()> Public Sub sSetFontColor(ByVal Color As Integer)

        If mvarC_Open = False Then Exit Sub
        sSetFontColor(System.Drawing.ColorTranslator.FromWin32(Color))

    End Sub
#End Region

#Region "Special Function PageNumber"

    ''' <summary>
    ''' Writes a footer line near the bottom of the page. Pos 1 places it left at X 200, Pos 3 right
    ''' at paper width minus 200, and anything else centered at half the width. Y is the paper
    ''' height minus the bottom margin minus the new font's height plus 50: 2970, margin 50 and font
    ''' height 40 give 2830. Both calls go straight to the writer, so C_AddPos offsets and text
    ''' tracking are not applied. The previous font is set again afterwards.
    ''' </summary>
    <DebuggerHidden()> Public Sub pPageNumber(ByVal Text As String, ByVal Fontname As String, _
        ByVal Height As Integer, ByVal Pos As Integer, ByVal InsertPageNumber As Boolean)

        If mvarC_Open = False Then Exit Sub
        If cString.GetStringCount(Fontname) = 0 Then Exit Sub


        Dim OldFont As New Font
        OldFont = mvarcFontBufferNormal


        Dim X As Integer, Y As Integer
        If Pos = 1 Then
            Pos = 0
            X = 200
        ElseIf Pos = 3 Then
            Pos = 2
            X = CInt(gPrinter.PaperX_zmm) - 200

        Else
            Pos = &H6
            X = CInt(gPrinter.PaperX_zmm / 2)

        End If
        sSetFontEasy(Fontname, Height)
        Y = CInt(gPrinter.PaperY_zmm - gPrinter.buttom_zmm - (gFontHeight + 50))
        If InsertPageNumber Then
            mvarKhrWrite.pDrawPageNumber(Text, X, Y, Pos)

        Else
            mvarKhrWrite.pTextOut(Text, X, Y, Pos)

        End If
        If OldFont.IsFontEasy Then
            sSetFontEasy(OldFont.FontName, OldFont.Size, OldFont.Bold, OldFont.Italic, OldFont.Underline)
        Else
            sSetFont(OldFont.FontName, OldFont.Size, OldFont.Escapement, OldFont.Weight, OldFont.Italic, OldFont.Underline, OldFont.Strikeout)

        End If

        OldFont = Nothing
    End Sub

    ''' <summary>
    ''' Same as the other form, but at a given X and Y; Pos only picks the alignment.
    ''' </summary>
    <DebuggerHidden()> Public Sub pPageNumber(ByVal Text As String, ByVal Fontname As String, _
        ByVal Height As Integer, ByVal X As Integer, ByVal Y As Integer, _
        ByVal Pos As Integer, ByVal InsertPageNumber As Boolean)

        If mvarC_Open = False Then Exit Sub
        If cString.GetStringCount(Fontname) = 0 Then Exit Sub

        Dim OldFont As New Font
        OldFont = mvarcFontBufferNormal

        If Pos = 1 Then
            Pos = 0
        ElseIf Pos = 3 Then
            Pos = 2
        Else
            Pos = &H6
        End If

        sSetFontEasy(Fontname, Height)

        If InsertPageNumber Then
            mvarKhrWrite.pDrawPageNumber(Text, X, Y, Pos)
        Else
            mvarKhrWrite.pTextOut(Text, X, Y, Pos)
        End If
        If OldFont.IsFontEasy Then
            sSetFontEasy(OldFont.FontName, OldFont.Size, OldFont.Bold, OldFont.Italic, OldFont.Underline)
        Else
            sSetFont(OldFont.FontName, OldFont.Size, OldFont.Escapement, OldFont.Weight, OldFont.Italic, OldFont.Underline, OldFont.Strikeout)

        End If

        OldFont = Nothing
    End Sub
#End Region

#Region "Zeichenfunktion"

    ''' <summary>
    ''' Writes Text at X, Y plus the C_AddPos offsets with the given alignment. Outside tables it
    ''' records the position for the gCurrent properties without the offsets. The next Y is Y plus
    ''' the font height, so Y 500 with height 40 gives 540. The next X is X plus the text width,
    ''' measured from X whatever the alignment.
    ''' </summary>
    <DebuggerHidden()> Public Sub pTextOut(ByVal Text As String, ByVal X As Integer, ByVal Y As Integer, Optional ByVal Format As gTO = 0)
        If mvarC_Open = False Then Exit Sub

        If InStr(Text, vbNullChar, CompareMethod.Binary) > 1 Then
            Dim tmp As String
            tmp = Replace(Text, (vbNullChar), "", , , vbBinaryCompare) 'Ascii = 0
            Text = tmp + ""
        End If
        mvarKhrWrite.pTextOut(Text, (X + mvarAddX), (Y + mvarAddY), (CInt(Format)))
        If Not mvarTableIsPrinting Then
            mvarTextCurrentY = gFontHeight + Y
            mvarTextCurrentX = gstr_Len_ZMM(Text) + X
            mvarTextCurrentY_Last = Y
            mvarTextCurrentX_Last = X

        End If
    End Sub


    ''' <summary>
    ''' Draws Text inside the rectangle, shifted by the C_AddPos offsets. Outside tables, the
    ''' rectangle's Bottom and Right become the current Y and X, and its Top and Left the last ones,
    ''' wherever the text ended inside it.
    ''' </summary>
    <DebuggerHidden()> Public Sub pDrawText(ByVal Text As String, ByVal Left As Integer, ByVal Top As Integer, _
            ByVal Right As Integer, ByVal Bottom As Integer, ByVal Format As gDT)
        If mvarC_Open = False Then Exit Sub

        If InStr(Text, vbNullChar, CompareMethod.Binary) > 1 Then
            Dim tmp As String
            tmp = Replace(Text, (vbNullChar), "", , , vbBinaryCompare) 'Ascii = 0
            Text = tmp + ""
        End If
        mvarKhrWrite.pDrawText(Text, (Left + mvarAddX), (Top + mvarAddY), (Right + mvarAddX), (Bottom + mvarAddY), (CInt(Format)))
        If Not mvarTableIsPrinting Then
            mvarTextCurrentY = Bottom
            mvarTextCurrentX = Right
            mvarTextCurrentY_Last = Top
            mvarTextCurrentX_Last = Left
        End If
    End Sub

    <DebuggerHidden()> Public Sub pDrawTextRect(ByVal Text As String, ByVal RECT As RECT, ByVal Format As gDT)
        pDrawText(Text, RECT.Left, RECT.Top, RECT.Right, RECT.Bottom, Format)
    End Sub

    ''' <summary>
    ''' Writes justified text in lines of Width, starting at X, Y. Words are collected while the
    ''' line stays narrower than Width; a line's first word is taken even when it is wider, and a
    ''' line of one word is not stretched. The spare width is shared among the gaps, and on stretched
    ''' lines the last word is right-aligned at X + Width. For example, Width 1000 with four words
    ''' totalling 820 gives three gaps of 60. The last line of the text is not stretched and uses
    ''' the normal space width.
    ''' </summary>
    <DebuggerHidden()> Public Sub pDrawTextBlock(ByVal Text As String, ByVal X As Integer, ByVal Y As Integer, ByVal Width As Integer)
        If mvarC_Open = False Then Exit Sub

        Dim tmp As String = "" 'string für Satz
        Dim intPos As Integer 'akt pos in string
        Dim i As Integer 'zähler
        Dim y90 As Integer 'akt y
        Dim intUnderlineLeng As Integer
        ' Width of one space, used as the normal gap and as the unit for the underline filler.
        Dim intTextToLen As Integer = gstr_Len_ZMM(" ")
        y90 = Y

        If InStr(Text, vbNullChar, CompareMethod.Binary) > 1 Then
            Dim tmp1 As String
            tmp1 = Replace(Text, (vbNullChar), "", , , vbBinaryCompare) 'Ascii = 0
            Text = tmp1 + ""
        End If
        ' Each pass of this loop produces one output line at y90.
        Do While Text.Length > 0
            Do While Len(Text) > 0
                intPos = InStr(1, Text, " ", CompareMethod.Binary)

                Dim strWord As String
                If intPos > 0 Then
                    strWord = Text.Substring(0, intPos - 1)
                Else
                    strWord = Text
                End If

                ' The test is strictly narrower than Width. An empty line always takes the word,
                ' so a word wider than Width still gets a line of its own and the loop moves on.
                If gstr_Len_ZMM(tmp & " " & strWord) < Width OrElse tmp = "" Then
                    If intPos > 0 Then
                        tmp = tmp & " " & strWord
                        ' Skips the word and the one space after it.
                        Text = Mid(Text, Len(strWord) + 2)
                    Else
                        tmp = tmp & " " & Text
                        Text = ""
                    End If
                Else
                    Exit Do
                End If
            Loop

            Dim intCounter As Integer
            Dim spaceWidthXtra As Single

            ' Collapses runs of spaces until the length stops shrinking: four spaces become two,
            ' then one.
            Do
                intCounter = tmp.Length
                tmp = Replace(tmp, "  ", " ")
            Loop Until intCounter <= Len(tmp)

            tmp = Trim(tmp)
            Dim tmpArray() As String = Split(tmp, " ")
            ' tmp now holds the words without spaces, so its width is the total word width of the
            ' line.
            tmp = Replace(tmp, " ", Nothing)

            While (tmpArray.Length = 0) And (Text.Length > 0)
                If Text.Length > 0 Then

                    tmp = Nothing
                    For i = 1 To Len(tmpArray(0))
                        tmp = tmp & " " & Mid((tmpArray(0)), i, 1)

                    Next i

                    tmp = Trim(tmp)
                    tmpArray = Split(tmp, " ")

                    tmp = Replace(tmp, " ", Nothing)


                End If
            End While


            ' Only lines with text still after them and more than one word are stretched. The last
            ' line and single-word lines use one normal space width per gap.
            If Text.Length > 0 AndAlso UBound(tmpArray) > 0 Then
                If (Text.Length > 0) Then
                    spaceWidthXtra = Width
                    spaceWidthXtra -= gstr_Len_ZMM(tmp)
                    spaceWidthXtra /= UBound(tmpArray)
                End If
            Else
                spaceWidthXtra = intTextToLen
            End If



            Dim lngXCurrent As Integer

            lngXCurrent = X
            intUnderlineLeng = 0

            For i = 0 To UBound(tmpArray)
                ' lngXCurrent is rounded to whole units after each word, while a stretched line's
                ' last word is placed from the right edge at X + Width instead.
                If (i = UBound(tmpArray)) And (spaceWidthXtra > intTextToLen) Then 'letztes wort
                    pTextOut(tmpArray(i), (X + Width), y90, gTO.cTO_right)
                Else

                    pTextOut(tmpArray(i), lngXCurrent, y90, gTO.cTO_LEFT)

                End If
                lngXCurrent = CInt(lngXCurrent + gstr_Len_ZMM(tmpArray(i)) + spaceWidthXtra)
            Next

            'Wenn unterstrichen dann unterstreiche den leeren Teil
            If (mvarcFontBufferNormal.Underline <> 0) AndAlso Text.Length > 0 Then
                ' With underlining on, a row of spaces is written from X up to the start of the
                ' line's last word, so the gaps are underlined too. The row offered is long enough
                ' to reach the paper edge, (paper width - X) / space width + 1 spaces, and
                ' gstr_Len cuts it to the needed width.
                intUnderlineLeng = gstr_Len(New String(Chr(32), CInt(((gPrinter.PaperX_zmm - X) / intTextToLen) + 1)), gCurrentX_Last_Text - X)
                pTextOut(New String(Chr(32), intUnderlineLeng), X, gCurrentY_Last_Text, gTO.cTO_LEFT)
            End If
            tmp = Nothing

            ' pTextOut set the current Y to the last word's Y plus the font height, and that
            ' becomes the next line's Y.
            y90 = gCurrentY_Text

        Loop

        'Wenn unterstrichen dann unterstreiche den leeren Teil
        If (mvarcFontBufferNormal.Underline <> 0) Then
            ' After the last line, the filler reaches to the end of the last word written.
            intUnderlineLeng = gstr_Len(New String(Chr(32), CInt(((gPrinter.PaperX_zmm - X) / intTextToLen) + 1)), gCurrentX_Text - X)
            pTextOut(New String(Chr(32), intUnderlineLeng), X, gCurrentY_Last_Text, gTO.cTO_LEFT)
        End If

    End Sub

    ''' <summary>
    ''' Horizontal line at height Top from X1 to X2. Styles above 4 become 4, coordinates get the
    ''' C_AddPos offsets, and the color goes to the writer as a Win32 integer.
    ''' </summary>
    <DebuggerHidden()> Public Sub pLineX(ByVal Style As Integer, ByVal Width As Integer, ByVal Color As Color, ByVal Top As Integer, ByVal X1 As Integer, ByVal X2 As Integer)
        If mvarC_Open = False Then Exit Sub


        If Style > 4 Then Style = 4

        Top = Top + mvarAddY
        X1 = X1 + mvarAddX
        X2 = X2 + mvarAddX

        mvarKhrWrite.pLineX(Style, Width, ColorTranslator.ToWin32(Color), Top, X1, X2)

    End Sub

    ''' <summary>
    ''' Vertical counterpart of pLineX, at Left from Y1 to Y2.
    ''' </summary>
    <DebuggerHidden()> Public Sub pLineY(ByVal Style As Integer, ByVal Width As Integer, ByVal Color As Color, ByVal Left As Integer, ByVal Y1 As Integer, ByVal Y2 As Integer)
        If mvarC_Open = False Then Exit Sub


        If Style > 4 Then Style = 4

        Left = Left + mvarAddX
        Y1 = Y1 + mvarAddY
        Y2 = Y2 + mvarAddY

        mvarKhrWrite.pLineY(Style, Width, ColorTranslator.ToWin32(Color), Left, Y1, Y2)

    End Sub

    ''' <summary>
    ''' Line between two points, with the same style cap and offsets.
    ''' </summary>
    <DebuggerHidden()> Public Sub pLineXY(ByVal Style As Integer, ByVal Width As Integer, ByVal Color As Color, ByVal X1 As Integer, ByVal Y1 As Integer, ByVal X2 As Integer, ByVal Y2 As Integer)
        If mvarC_Open = False Then Exit Sub

        If Style > 4 Then Style = 4

        X1 = X1 + mvarAddX
        X2 = X2 + mvarAddX
        Y1 = Y1 + mvarAddY
        Y2 = Y2 + mvarAddY

        mvarKhrWrite.pLineXY(Style, Width, ColorTranslator.ToWin32(Color), X1, Y1, X2, Y2)

    End Sub

    ''' <summary>
    ''' Same handling as pLineXY, but routed to the writer's pLineXYPreview call.
    ''' </summary>
    <DebuggerHidden()> Public Sub pLineXYPreview(ByVal Style As Integer, ByVal Width As Integer, ByVal Color As Color, ByVal X1 As Integer, ByVal Y1 As Integer, ByVal X2 As Integer, ByVal Y2 As Integer)
        If mvarC_Open = False Then Exit Sub


        If Style > 4 Then Style = 4

        X1 = X1 + mvarAddX
        X2 = X2 + mvarAddX
        Y1 = Y1 + mvarAddY
        Y2 = Y2 + mvarAddY

        mvarKhrWrite.pLineXYPreview(Style, Width, ColorTranslator.ToWin32(Color), X1, Y1, X2, Y2)

    End Sub

    ''' <summary>
    ''' Ellipse in the offset rectangle; Color and ColorLine go to the writer as Win32 integers.
    ''' </summary>
    <DebuggerHidden()> Public Sub pEllipse(ByVal Left As Integer, ByVal Top As Integer, ByVal Right As Integer, ByVal Bottom As Integer, ByVal Color As Color, ByVal ColorLine As Color)
        If mvarC_Open = False Then Exit Sub

        Left = Left + mvarAddX
        Top = Top + mvarAddY
        Right = Right + mvarAddX
        Bottom = Bottom + mvarAddY

        mvarKhrWrite.pEllipse(Left, Top, Right, Bottom, ColorTranslator.ToWin32(Color), ColorTranslator.ToWin32(ColorLine))
    End Sub

    ''' <summary>
    ''' Rectangle with the same offset and color handling as pEllipse. pTableDraw calls it with one
    ''' color for both arguments to paint backgrounds.
    ''' </summary>
    <DebuggerHidden()> Public Sub pRectangle(ByVal Left As Integer, ByVal Top As Integer, ByVal Right As Integer, ByVal Bottom As Integer, ByVal Color As Color, ByVal ColorLine As Color)
        If mvarC_Open = False Then Exit Sub
        Left = Left + mvarAddX
        Top = Top + mvarAddY
        Right = Right + mvarAddX
        Bottom = Bottom + mvarAddY

        mvarKhrWrite.pRectangle(Left, Top, Right, Bottom, ColorTranslator.ToWin32(Color), ColorTranslator.ToWin32(ColorLine))


    End Sub

    ''' <summary>
    ''' Places a picture file at X, Y plus the offsets, at its own size; a missing file is ignored.
    ''' The final argument is False for files the caller supplies, while temporary files made by
    ''' this class are passed with True.
    ''' </summary>
    <DebuggerHidden()> Public Sub pPicture(ByVal File As String, ByVal X As Integer, ByVal Y As Integer)
        If mvarC_Open = False Then Exit Sub

        If Not cFile.FileExist(File) Then Exit Sub
        X = X + mvarAddX
        Y = Y + mvarAddY

        mvarKhrWrite.pPicture(File, 0, X, Y, 0, 0, 0, False)
    End Sub

    ''' <summary>
    ''' maxWidth and maxHeight are passed on as the size limits.
    ''' </summary>
    <DebuggerHidden()> Public Sub pPicture(ByVal File As String, ByVal X As Integer, ByVal Y As Integer, ByVal maxWidth As Integer, ByVal maxHeight As Integer)
        If mvarC_Open = False Then Exit Sub

        If Not cFile.FileExist(File) Then Exit Sub
        X = X + mvarAddX
        Y = Y + mvarAddY

        mvarKhrWrite.pPicture(File, 0, X, Y, maxWidth, maxHeight, 0, False)
    End Sub

    ''' <summary>
    ''' Align is passed to the writer unchanged.
    ''' </summary>
    <DebuggerHidden()> Public Sub pPicture(ByVal File As String, ByVal X As Integer, ByVal Y As Integer, ByVal maxWidth As Integer, ByVal maxHeight As Integer, ByVal Align As Integer)
        If mvarC_Open = False Then Exit Sub
        If Not cFile.FileExist(File) Then Exit Sub
        X = X + mvarAddX
        Y = Y + mvarAddY
        mvarKhrWrite.pPicture(File, 0, X, Y, maxWidth, maxHeight, Align, False)

    End Sub

    ''' <summary>
    ''' Places a PictureBox image by first saving it to a temporary JPEG and passing that file with
    ''' True. Any error, such as a box without an image, is swallowed and nothing is drawn. The JPEG
    ''' carries no transparency.
    ''' </summary>
    <DebuggerHidden()> Public Sub pPicture(ByVal Picture As PictureBox, ByVal X As Integer, ByVal Y As Integer)
        If mvarC_Open = False Then Exit Sub


        Try
            Dim strTempName As String
            strTempName = cFile.GetTempName()

            Picture.Image.Save(strTempName, System.Drawing.Imaging.ImageFormat.Jpeg)

            X = X + mvarAddX
            Y = Y + mvarAddY

            mvarKhrWrite.pPicture(strTempName, 0, X, Y, 0, 0, 0, True)
        Catch ex As Exception

        End Try

    End Sub


    ''' <summary>
    ''' Same as the form above, with size limits; errors are swallowed in the same way.
    ''' </summary>
    <DebuggerHidden()> Public Sub pPicture(ByVal Picture As PictureBox, ByVal X As Integer, ByVal Y As Integer, ByVal maxWidth As Integer, ByVal maxHeight As Integer)
        If mvarC_Open = False Then Exit Sub

        Try

            Dim strTempName As String
            strTempName = cFile.GetTempName()

            Picture.Image.Save(strTempName, System.Drawing.Imaging.ImageFormat.Jpeg)

            X = X + mvarAddX
            Y = Y + mvarAddY

            mvarKhrWrite.pPicture(strTempName, 0, X, Y, maxWidth, maxHeight, 0, True)

        Catch ex As Exception

        End Try


    End Sub

    <DebuggerHidden()> Public Sub pPicture(ByVal Picture As PictureBox, ByVal X As Integer, ByVal Y As Integer, ByVal maxWidth As Integer, ByVal maxHeight As Integer, ByVal Align As Integer)
        If mvarC_Open = False Then Exit Sub

        Try
            Dim strTempName As String
            strTempName = cFile.GetTempName()

            Picture.Image.Save(strTempName, System.Drawing.Imaging.ImageFormat.Jpeg)

            X = X + mvarAddX
            Y = Y + mvarAddY

            mvarKhrWrite.pPicture(strTempName, 0, X, Y, maxWidth, maxHeight, Align, True)

        Catch ex As Exception

        End Try



    End Sub

    ''' <summary>
    ''' Places a temporary file made by this class with True, as the PictureBox forms do for their
    ''' JPEGs. The rendered rich text and the barcodes come through here.
    ''' </summary>
    <DebuggerHidden()> Private Sub pPictureToDelete(ByVal File As String, ByVal X As Integer, ByVal Y As Integer, _
        Optional ByVal maxWidth As Integer = 0, Optional ByVal maxHeight As Integer = 0, Optional ByVal Align As Integer = 0)

        If mvarC_Open = False Then Exit Sub

        If Not cFile.FileExist(File) Then Exit Sub

        X = X + mvarAddX
        Y = Y + mvarAddY
        mvarKhrWrite.pPicture(File, 0, X, Y, maxWidth, maxHeight, Align, True)

    End Sub

#End Region

#Region "Preview Form"
    <DebuggerHidden()> Public Sub C_FormSetForeground()
        ' Does nothing when no preview is loaded.
        If C_FormIsLoad Then frmPreview1.BringToFront()


    End Sub

    ''' <summary>
    ''' The getter is False when no preview is loaded, and the setter then has no effect.
    ''' </summary>
    Public Property C_FormVisible() As Boolean


        <DebuggerHidden()> Get
            If C_FormIsLoad Then
                Return frmPreview1.Visible
            End If
        End Get
        <DebuggerHidden()> Set(ByVal Value As Boolean)
            If C_FormIsLoad Then
                frmPreview1.Visible = Value

            End If

        End Set
    End Property


    ''' <summary>
    ''' The getter only reports whether a preview is loaded, not its window state. The setter
    ''' maximizes for True and minimizes for False.
    ''' </summary>
    Public Property C_FormMinMax() As Boolean
        Get
            If C_FormIsLoad Then
                Return True
            End If

        End Get
        Set(ByVal Value As Boolean)
            If C_FormIsLoad Then
                If Value Then
                    frmPreview1.WindowState = FormWindowState.Maximized

                Else
                    frmPreview1.WindowState = FormWindowState.Minimized
                End If
            End If

        End Set
    End Property

    ''' <summary>
    ''' With Print, the shell is asked to print the file with the "print" verb and a hidden window.
    ''' Otherwise the file is opened maximized in its associated program through rundll32 and
    ''' url.dll. Errors are ignored, so a failure gives no sign.
    ''' </summary>
    Public Sub C_OpenPdf(ByVal FileName As String, ByVal Print As Boolean)

        Try
            If Print Then
                API.ShellExecute(IntPtr.Zero, "print", FileName, "", "", 0)
            Else
                Shell("rundll32.exe url.dll,FileProtocolHandler " + FileName, AppWinStyle.MaximizedFocus)
            End If
        Catch ex As Exception
        End Try

    End Sub

#End Region

#Region "Export to Pdf, rtf and txt"

    ''' <summary>
    ''' Converts a report file to PDF or plain text with its own print document and file object,
    ''' leaving the current job untouched. A file version of 0 or an unreadable header gives False.
    ''' For PDF, the target and the creation flag go into the shared settings only for the export
    ''' call and are cleared afterwards. PdfCreated is raised after every PDF export that got past
    ''' the header checks, whatever the export returned.
    ''' </summary>
    <DebuggerHidden()> Public Function C_Export(ByVal Report As String, ByVal FileDest As String, ByVal fFormat As ExportFormat) As Boolean

        Dim cPrintDocument As New cPrintDocument()
        Dim tmpFile As New cKhrFile(cPrintDocument)


        tmpFile.FileName = Report
        tmpFile.FileIsTemp = False

        If tmpFile.FileVersion = 0 Then
            tmpFile = Nothing
            Exit Function
        End If

        If tmpFile.GetFileHeader() = False Then Exit Function

        Dim bStatus As Boolean

        Select Case fFormat
            Case ExportFormat.Pdf
                'Pdf export
                mvarStructure.T_LogigStructure.PdfStructure.FileNative = FileDest
                mvarStructure.T_LogigStructure.PdfStructure.CreateNativ = True
                bStatus = tmpFile.ExportToPdf(mvarStructure)
                mvarStructure.T_LogigStructure.PdfStructure.FileNative = ""
                mvarStructure.T_LogigStructure.PdfStructure.CreateNativ = False

            Case ExportFormat.Text
                'Text export
                bStatus = tmpFile.ExportToFile(FileDest)
        End Select

        tmpFile = Nothing
        cPrintDocument.Dispose()
        cPrintDocument = Nothing

        If fFormat = ExportFormat.Pdf Then RaiseEvent PdfCreated(Me, New System.EventArgs)
        Return bStatus
    End Function

#End Region

#Region "Escape"

    ''' <summary>
    ''' Sends a printer escape through ExtEscape on the device context of a page built from a new
    ''' print document. The context is released and the graphics disposed in every case. Any
    ''' exception, including one from a Nothing Data, gives 0.
    ''' </summary>
    <DebuggerHidden()> Public Function C_Escape(ByVal Escape As Integer, ByVal Data As String, ByVal Output As Integer, ByVal OutData As String) As Integer

        Dim bEscape As Integer
        Dim cPrintPageArgs As New cPrintPageEventArgs
        Dim rPrintPageEventArgs As System.Drawing.Printing.PrintPageEventArgs

        rPrintPageEventArgs = cPrintPageArgs.GetPrintPageEventArgs(New cPrintDocument(), 0, 0, cPrintPageEventArgs.ScalePage.mm)
        Dim rhDC As IntPtr = rPrintPageEventArgs.Graphics.GetHdc()

        Try
            bEscape = API.ExtEscape(rhDC, Escape, Data.Length, Data, Output, OutData)
        Catch ex As Exception
        Finally
            rPrintPageEventArgs.Graphics.ReleaseHdc(rhDC)
            rPrintPageEventArgs.Graphics.Dispose()
        End Try

        Return bEscape

    End Function

#End Region

#Region "Special Function Current"

    ''' <summary>
    ''' Line height of the current document font. pTextOut and pPageNumber use it as the line step.
    ''' </summary>
    Public ReadOnly Property gFontHeight() As Integer
        <DebuggerHidden()> Get

            Return mvarCPrintDocument.gFontHeight()


        End Get

    End Property

    ''' <summary>
    ''' Bottom of the last drawn table: the sum of all its row heights plus its Y and C_AddPosY, so
    ''' rows of 100 and 120 at Y 500 give 720. Walking the rows moves RowIndex, so it is put back
    ''' afterwards if it was set. The property returns 0 when no job is open and needs pTableDraw to
    ''' have stored a table.
    ''' </summary>
    Public ReadOnly Property gCurrentY_Table() As Integer
        <DebuggerHidden()> Get
            If mvarC_Open = False Then Exit Property

            Dim tmp As Integer
            Dim tmpindex As Integer = mvarTable.RowIndex
            Dim i As Integer


            For i = 1 To mvarTable.Rows
                mvarTable.RowIndex = i

                tmp = tmp + mvarTable.Row.Height

            Next i


            If tmpindex > 0 Then mvarTable.RowIndex = tmpindex

            Return (tmp + mvarTable.Y + mvarAddY)
        End Get

    End Property


    ''' <summary>
    ''' The gCurrent text properties return the positions pTextOut and pDrawText recorded outside
    ''' tables, without the C_AddPos offsets.
    ''' </summary>
    Public ReadOnly Property gCurrentY_Text() As Integer
        <DebuggerHidden()> Get
            Return mvarTextCurrentY
        End Get

    End Property

    Public ReadOnly Property gCurrentX_Text() As Integer
        <DebuggerHidden()> Get
            Return mvarTextCurrentX
        End Get

    End Property

    Public ReadOnly Property gCurrentX_Last_Text() As Integer
        <DebuggerHidden()> Get
            Return mvarTextCurrentX_Last
        End Get

    End Property

    Public ReadOnly Property gCurrentY_Last_Text() As Integer
        <DebuggerHidden()> Get
            Return mvarTextCurrentY_Last
        End Get

    End Property

#End Region

#Region "Change between C_Funktion an Class"

    Public Property C_SavePictureDialog() As Boolean
        <DebuggerHidden()> Get
            Return mvarStructure.T_FormPreviewStructur.ShowSavePictureDialog
        End Get
        <DebuggerHidden()> Set(ByVal Value As Boolean)
            mvarStructure.T_FormPreviewStructur.ShowSavePictureDialog = Value
        End Set
    End Property

    ''' <summary>
    ''' C_AddPosX and C_AddPosY shift the later drawing calls, except pPageNumber; the recorded text
    ''' positions stay unshifted.
    ''' </summary>
    Public Property C_AddPosX() As Integer
        <DebuggerHidden()> Get
            Return mvarAddX
        End Get
        <DebuggerHidden()> Set(ByVal Value As Integer)
            mvarAddX = Value
        End Set
    End Property

    Public Property C_AddPosY() As Integer
        <DebuggerHidden()> Get
            Return mvarAddY
        End Get
        <DebuggerHidden()> Set(ByVal Value As Integer)
            mvarAddY = Value
        End Set
    End Property

    Public Property C_SetLanguage() As Short
        <DebuggerHidden()> Get
            Return mvarStructure.T_FormPreviewStructur.Language
        End Get
        <DebuggerHidden()> Set(ByVal Value As Short)
            mvarStructure.T_FormPreviewStructur.Language = Value

        End Set
    End Property

    Public Property C_FormSavePath() As String
        <DebuggerHidden()> Get
            Return mvarStructure.T_FormPreviewStructur.DirSavePath


        End Get
        <DebuggerHidden()> Set(ByVal Value As String)

            mvarStructure.T_FormPreviewStructur.DirSavePath = Value
        End Set
    End Property
    ''' <summary>
    ''' Checks for any loaded form named frmPreview, not only the one this instance opened.
    ''' </summary>
    Public ReadOnly Property C_FormIsLoad() As Boolean
        <DebuggerHidden()> Get
            Return cFunktionen.IsFormLoad("frmPreview")
        End Get
    End Property
    Public Property C_FormOpenPath() As String
        <DebuggerHidden()> Get
            Return mvarStructure.T_FormPreviewStructur.DirOpenPath
        End Get
        <DebuggerHidden()> Set(ByVal Value As String)

            mvarStructure.T_FormPreviewStructur.DirOpenPath = Value
        End Set
    End Property

    Public Property FormShowPrintMenue() As Boolean
        <DebuggerHidden()> Get
            Return CBool(mvarStructure.T_FormPreviewStructur.ButtonPrintMenü)
        End Get
        <DebuggerHidden()> Set(ByVal Value As Boolean)
            mvarStructure.T_FormPreviewStructur.ButtonPrintMenü = Value
        End Set
    End Property

    Public Property FormShowPrint() As Boolean
        <DebuggerHidden()> Get
            Return CBool(mvarStructure.T_FormPreviewStructur.ButtonPrint)
        End Get
        <DebuggerHidden()> Set(ByVal Value As Boolean)

            mvarStructure.T_FormPreviewStructur.ButtonPrint = Value
        End Set
    End Property

    Public Property C_FormShowMail() As Boolean
        <DebuggerHidden()> Get
            Return CBool(mvarStructure.T_FormPreviewStructur.ButtonEmail)
        End Get
        <DebuggerHidden()> Set(ByVal Value As Boolean)

            mvarStructure.T_FormPreviewStructur.ButtonEmail = Value
        End Set
    End Property


    Public Property C_FormShowFileSave() As Boolean
        <DebuggerHidden()> Get
            Return CBool(mvarStructure.T_FormPreviewStructur.ButtonFileSave)
        End Get
        <DebuggerHidden()> Set(ByVal Value As Boolean)
            mvarStructure.T_FormPreviewStructur.ButtonFileSave = Value
        End Set
    End Property

    Public Property C_FormShowFileOpen() As Boolean
        <DebuggerHidden()> Get
            Return CBool(mvarStructure.T_FormPreviewStructur.ButtonFileOpen)
        End Get
        <DebuggerHidden()> Set(ByVal Value As Boolean)
            mvarStructure.T_FormPreviewStructur.ButtonFileOpen = Value
        End Set
    End Property

    Public Property C_FormShowInfo() As Boolean
        <DebuggerHidden()> Get
            Return CBool(mvarStructure.T_FormPreviewStructur.ButtonInfo)
        End Get
        <DebuggerHidden()> Set(ByVal Value As Boolean)
            mvarStructure.T_FormPreviewStructur.ButtonInfo = Value
        End Set
    End Property

    Public Property C_FormShowBorder() As Boolean
        <DebuggerHidden()> Get
            Return mvarStructure.T_FormPreviewStructur.ShowBorder
        End Get
        <DebuggerHidden()> Set(ByVal Value As Boolean)
            mvarStructure.T_FormPreviewStructur.ShowBorder = Value

        End Set
    End Property

    Public Property C_FormShowClipboard() As Boolean
        <DebuggerHidden()> Get
            Return CBool(mvarStructure.T_FormPreviewStructur.ButtonClipboard)
        End Get
        <DebuggerHidden()> Set(ByVal Value As Boolean)
            mvarStructure.T_FormPreviewStructur.ButtonClipboard = Value
        End Set
    End Property

    Public Property C_FormSetIcon() As Icon
        <DebuggerHidden()> Get
            Return mvarStructure.T_FormPreviewStructur.Icon
        End Get
        <DebuggerHidden()> Set(ByVal Value As Icon)
            mvarStructure.T_FormPreviewStructur.Icon = Value

        End Set
    End Property

    Public Property C_FormSetCaption() As String
        <DebuggerHidden()> Get
            Return mvarStructure.T_FormPreviewStructur.Name

        End Get
        <DebuggerHidden()> Set(ByVal Value As String)
            mvarStructure.T_FormPreviewStructur.Name = Value
        End Set
    End Property

    Public Property C_FormColor() As Color
        <DebuggerHidden()> Get
            Return ColorTranslator.FromWin32(mvarStructure.T_FormPreviewStructur.Color1)
        End Get
        <DebuggerHidden()> Set(ByVal Value As Color)
            mvarStructure.T_FormPreviewStructur.Color1 = ColorTranslator.ToWin32(Value)


        End Set
    End Property

    Public Property C_FormColor1() As Color

        <DebuggerHidden()> Get
            Return ColorTranslator.FromWin32(mvarStructure.T_FormPreviewStructur.Color2)
        End Get
        <DebuggerHidden()> Set(ByVal Value As Color)
            mvarStructure.T_FormPreviewStructur.Color2 = ColorTranslator.ToWin32(Value)
        End Set
    End Property

    Public Property C_FormShowToolbar() As Boolean
        <DebuggerHidden()> Get
            Return mvarStructure.T_FormPreviewStructur.ShowToolbar
        End Get
        <DebuggerHidden()> Set(ByVal Value As Boolean)
            mvarStructure.T_FormPreviewStructur.ShowToolbar = Value
        End Set
    End Property

    Public Property C_FormModi() As Boolean
        <DebuggerHidden()> Get
            Return mvarStructure.T_FormPreviewStructur.FormModi
        End Get
        <DebuggerHidden()> Set(ByVal Value As Boolean)
            mvarStructure.T_FormPreviewStructur.FormModi = Value

        End Set
    End Property

    ''' <summary>
    ''' Values below 1 are stored as 1.
    ''' </summary>
    Public Property C_PrintCopie() As Integer
        <DebuggerHidden()> Get
            Return mvarStructure.T_LogigStructure.Kopie

        End Get
        <DebuggerHidden()> Set(ByVal Value As Integer)
            If Value < 1 Then Value = 1

            mvarStructure.T_LogigStructure.Kopie = Value
        End Set
    End Property

    ''' <summary>
    ''' Nothing is ignored. The name is also given to the print document, which must already exist,
    ''' as it does after C_SetPrinterName or C_Open.
    ''' </summary>
    Public Property C_PrinterJobName() As String
        <DebuggerHidden()> Get
            Return mvarStructure.T_LogigStructure.JobName

        End Get
        <DebuggerHidden()> Set(ByVal Value As String)
            If Value Is Nothing Then Exit Property

            mvarStructure.T_LogigStructure.JobName = Value
            If Not mvarCPrintDocument.DocumentName Is Nothing Then mvarCPrintDocument.DocumentName = mvarStructure.T_LogigStructure.JobName
        End Set
    End Property

    ''' <summary>
    ''' 0 until a report file object exists.
    ''' </summary>
    Public ReadOnly Property C_PageCount() As Integer
        <DebuggerHidden()> Get
            If mvarKhrFile Is Nothing Then Return 0
            Return mvarKhrFile.Seitenzahl
        End Get
    End Property

    Public Property C_FormFirstZoom() As Boolean
        <DebuggerHidden()> Get
            Return mvarStructure.T_FormPreviewStructur.FormFirstZoom
        End Get
        <DebuggerHidden()> Set(ByVal Value As Boolean)
            mvarStructure.T_FormPreviewStructur.FormFirstZoom = Value
        End Set
    End Property

    ''' <summary>
    ''' Width and Height are stored in Right and Bottom. cFormSetPos.SetPos receives the same values
    ''' with a normal window state, and an open preview is moved at once.
    ''' </summary>
    <DebuggerHidden()> Public Sub C_FormSetPos(ByVal Left As Integer, ByVal Top As Integer, ByVal Width As Integer, ByVal Height As Integer)
        Dim Rectangle As API.RECT
        Rectangle.Left = Left
        Rectangle.Top = Top
        Rectangle.Right = Width
        Rectangle.Bottom = Height

        cFormSetPos.SetPos(Rectangle, FormWindowState.Normal)
        If C_FormIsLoad Then frmPreview1.SetBounds(Left, Top, Width, Height)

        mvarStructure.T_FormPreviewStructur.rRect.Left = Left
        mvarStructure.T_FormPreviewStructur.rRect.Top = Top
        mvarStructure.T_FormPreviewStructur.rRect.Right = Width
        mvarStructure.T_FormPreviewStructur.rRect.Bottom = Height

    End Sub

    Public Property C_ShowPrintDlg() As Boolean
        <DebuggerHidden()> Get
            C_ShowPrintDlg = mvarStructure.T_FormPreviewStructur.ShowPrintDialog

        End Get
        <DebuggerHidden()> Set(ByVal Value As Boolean)

            mvarStructure.T_FormPreviewStructur.ShowPrintDialog = Value
        End Set
    End Property

    ''' <summary>
    ''' Print zoom in percent, changeable only while a job is open. Values are clamped to 10 to
    ''' 5000, so 8000 becomes 5000, and applied to the print document at once.
    ''' </summary>
    Public Property C_SetZoom() As Integer
        <DebuggerHidden()> Get
            Return CInt(mvarStructure.T_LogigStructure.ZoomToPrint)
        End Get
        <DebuggerHidden()> Set(ByVal Value As Integer)
            If mvarC_Open = False Then Exit Property
            If Value < 10 Then Value = 10
            If Value > 5000 Then Value = 5000
            mvarStructure.T_LogigStructure.ZoomToPrint = Value
            mvarCPrintDocument.Zoom = CInt(Value)

        End Set
    End Property

    ''' <summary>
    ''' Preview zoom entry, clamped to 0 to 9.
    ''' </summary>
    Public Property C_FormZoom() As Integer

        <DebuggerHidden()> Get
            Return mvarStructure.T_FormPreviewStructur.ZoomIndex
        End Get
        <DebuggerHidden()> Set(ByVal Value As Integer)
            If Value < 0 Then Value = 0
            If Value > 9 Then Value = 9
            mvarStructure.T_FormPreviewStructur.ZoomIndex = Value
        End Set

    End Property

    ''' <summary>
    ''' A new error file name is accepted only when cFile can open it; the file is closed again at
    ''' once. Otherwise the old name stays.
    ''' </summary>
    Public Property C_ErrFile() As String
        <DebuggerHidden()> Get
            Return mvarStructure.T_LogigStructure.ErrorFile

        End Get
        <DebuggerHidden()> Set(ByVal Value As String)
            If cString.GetStringCount(Value) = 0 Then Exit Property
            If cFile.GetCheckFilenameOK(Value) = False Then Exit Property
            Dim temp As Integer
            temp = cFile.OpenFileBinaryGetFreeFile(Value, True)
            If temp > 0 Then
                Dim temp1(0) As Integer
                temp1(0) = temp
                FileClose(temp1)
                mvarStructure.T_LogigStructure.ErrorFile = Value
            End If
        End Set
    End Property

    <DebuggerHidden()> Public Sub C_KillErrFile()
        cFile.KillFile(mvarStructure.T_LogigStructure.ErrorFile)
    End Sub

    ''' <summary>
    ''' Closes the preview only when no job is open.
    ''' </summary>
    <DebuggerHidden()> Public Sub C_FormUnload()
        If mvarC_Open Then Exit Sub
        If C_FormIsLoad() Then
            frmPreview1.Close()

        End If
    End Sub


    ''' <summary>
    ''' True while no job is open.
    ''' </summary>
    <DebuggerHidden()> Public Function C_IsFree() As Boolean
        Return Not (mvarC_Open)
    End Function

    ''' <summary>
    ''' Negative values become 0, and any value above 2 becomes 3, so 5 is stored as 3 and 2 stays
    ''' 2. pBarcode, pBarcodeFile and EAN128Start hand the stored value to cBarcodePrint.
    ''' </summary>
    Public Property C_BarcodeScale() As Integer
        <DebuggerHidden()> Get
            Return mvarStructure.T_LogigStructure.BarcodeScale

        End Get
        <DebuggerHidden()> Set(ByVal Value As Integer)
            If Value < 0 Then Value = 0
            If Value > 2 Then Value = 3
            mvarStructure.T_LogigStructure.BarcodeScale = Value

        End Set
    End Property

#End Region

#Region "Drucker Eigenschften"

    ''' <summary>
    ''' Returns a copy of the snapshot, because PrinterProperty is a structure; changing the copy
    ''' does not change the printer.
    ''' </summary>
    Public ReadOnly Property gPrinter() As PrinterProperty
        <DebuggerHidden()> Get

            gPrinter = mvarGPrinter


        End Get
    End Property

#End Region

#Region "Share Function - Tabellen"

#Region "Table_Table.vb"

    ''' <summary>
    ''' Draws a Table object on the current page. The table is kept for gCurrentY_Table and later
    ''' disposal, and the table font buffer is reset to Arial 10 black. A table with zero width or
    ''' height draws nothing. While drawing, font calls go to the table buffer, and the writer is
    ''' told where the table and each row start and end. After the table background and border, each
    ''' row is drawn, optionally with a computed height, then its cells from left to right. Finally
    ''' the normal font and color are set again.
    ''' </summary>
    <DebuggerHidden()> Public Sub pTableDraw(ByVal Table As Table)

        Me.mvarTable = Table


        If Me.mvarcFontBufferTable Is Nothing = False Then Me.mvarcFontBufferTable = Nothing
        Me.mvarcFontBufferTable = New Font

        Me.mvarcFontBufferTable.FontName = "ARIAL"
        Me.mvarcFontBufferTable.Color = Color.Black
        Me.mvarcFontBufferTable.Size = 10
        Me.mvarcFontBufferTable.IsFontEasy = True
        Me.mvarcFontBufferTable.Weight = 0
        Me.mvarcFontBufferTable.Escapement = 0
        Me.mvarcFontBufferTable.Size = 10

        ' mvarTableIsPrinting is still False here, so this early exit leaves the normal font
        ' untouched.
        If mvarTable.Width = 0 Or mvarTable.Height = 0 Then
            Exit Sub
        End If

        Me.mvarTableIsPrinting = True


        Dim tmpRow As TableRow 'Betrachtete Row
        Dim rCell As RECT 'Rechteck von Cell
        Dim rRow As RECT 'Rechteck von Row
        Dim i As Integer, J As Integer
        Dim cRowCount As Integer, cColCount As Integer
        Dim intTmpHeightCell As Integer
        Dim x As Integer, y As Integer, intColCount As Integer, intAutoHeight As Boolean

        ' Resets both the document and the writer to the table's starting font, so measuring
        ' starts from a known state.
        sSetFont(Me.mvarcFontBufferTable.FontName, 10, 0, 0, 0, 0, 0)


        Me.mvarKhrWrite.pTableStart()

        intTmpHeightCell = 0
        intAutoHeight = mvarTable.TableAutoHeight

        x = Me.mvarTable.X
        y = Me.mvarTable.Y
        Me.pRectangle(x, y, x + Me.mvarTable.Width, y + Me.mvarTable.Height, Me.mvarTable.Backcolor, Me.mvarTable.Backcolor)


        With Me.mvarTable

            ' Each border side is drawn only where its color differs from the table background.
            If Me.mvarTable.TableShowBorder = True Then
                If Me.mvarTable.Backcolor <> .LineColorTop Then
                    Me.pLineX(0, .LineWidthTop, .LineColorTop, y, x, x + .Width)
                End If
                If Me.mvarTable.Backcolor <> .LineColorRight Then
                    Me.pLineY(0, .LineWidthRight, .LineColorRight, x + .Width, y, y + .Height)
                End If
                If Me.mvarTable.Backcolor <> .LineColorLeft Then
                    Me.pLineY(0, .LineWidthLeft, .LineColorLeft, x, y, y + .Height)
                End If
                If Me.mvarTable.Backcolor <> .LineColorButtom Then
                    Me.pLineX(0, .LineWidthButtom, .LineColorButtom, y + .Height, x, x + .Width)
                End If
            End If

            ' Rows are counted from 1; RowIndex selects the row that Row returns.
            For i = 1 To Me.mvarTable.Rows
                Me.mvarKhrWrite.pTableNewRow()
                Me.mvarTable.RowIndex = i
                tmpRow = Me.mvarTable.Row
                rRow.Left = x
                rRow.Top = y
                rRow.Right = x + tmpRow.Width
                rRow.Bottom = y + tmpRow.Height

                ' Rows with no width or height are skipped entirely and do not move y down.
                If rRow.Right - rRow.Left > 0 And rRow.Bottom - rRow.Top > 0 Then
                    With tmpRow
                        'Höhe berechnen
                        If intAutoHeight Then
                            ' With auto height, cRowCount keeps the tallest measured text of the
                            ' row. Each measurement is the wrapped text height plus a third of the
                            ' font height, so 300 with font height 60 gives 320.
                            cRowCount = 0 'row.height
                            cColCount = 0 'Col.height
                            ' Vertically centered texts are not measured, because TableDrawText
                            ' draws only their first line.
                            If tmpRow.VCenter = False Then
                                If Not Trim(tmpRow.Text) = "" Then
                                    Call SetTableFont(tmpRow.Font)

                                    intTmpHeightCell = Me.gCalcRect(tmpRow.Text, tmpRow.Width).Bottom
                                    intTmpHeightCell = CInt(intTmpHeightCell + Me.gFontHeight / 3)

                                    If intTmpHeightCell > cRowCount Then cRowCount = intTmpHeightCell
                                End If
                            End If
                            For J = 1 To tmpRow.Cols
                                tmpRow.Index = J
                                tmpRow = Me.mvarTable.Row

                                If tmpRow.Col.VCenter = False Then
                                    If Not Trim(tmpRow.Col.Text) = "" Then
                                        Call SetTableFont(tmpRow.Col.Font)

                                        intTmpHeightCell = gCalcRect(tmpRow.Col.Text, tmpRow.Col.Width).Bottom
                                        intTmpHeightCell = CInt(intTmpHeightCell + gFontHeight / 3)

                                        ' A column raises the row only when its text needs more
                                        ' than the column's own height.
                                        If intTmpHeightCell > tmpRow.Col.Height Then
                                            If intTmpHeightCell > cRowCount Then cRowCount = intTmpHeightCell
                                        End If
                                    End If
                                End If
                            Next J

                            ' When any text was measured, every column of the row gets the tallest
                            ' height, so the cells line up.
                            If cRowCount > 0 Then
                                rRow.Bottom = rRow.Top + intTmpHeightCell
                                For J = 1 To tmpRow.Cols
                                    tmpRow.Index = J
                                    tmpRow.Height = cRowCount
                                    tmpRow.Col.mvarHeight = cRowCount
                                Next J

                            End If
                        End If

                        ' Row background and row lines. Each line is drawn only with a positive
                        ' width and a color other than the background.
                        pRectangle(rRow.Left, rRow.Top, rRow.Right, rRow.Bottom, .Backcolor, .Backcolor)
                        'RowLine
                        If (.Backcolor <> .LineColorTop) And (.LineWidthTop > 0) Then pLineX(0, .LineWidthTop, .LineColorTop, rRow.Top, rRow.Left, rRow.Right)
                        If (.Backcolor <> .LineColorRight) And (.LineWidthRight > 0) Then pLineY(0, .LineWidthRight, .LineColorRight, rRow.Right, rRow.Top, rRow.Bottom)
                        If (.Backcolor <> .LineColorLeft) And (.LineWidthLeft > 0) Then pLineY(0, .LineWidthLeft, .LineColorLeft, rRow.Left, rRow.Top, rRow.Bottom)
                        If (.Backcolor <> .LineColorButtom) And (.LineWidthButtom > 0) Then pLineX(0, .LineWidthButtom, .LineColorButtom, rRow.Bottom, rRow.Left, rRow.Right)

                        ' The row's own text is drawn over the whole row before the cells.
                        If Trim(tmpRow.Text) <> "" Then
                            Call SetTableFont(tmpRow.Font)

                            Me.TableDrawText(tmpRow.Text, rRow, tmpRow.TextAligment, tmpRow.VCenter)
                        End If

                        ' Cells start at the row's left edge and are laid side by side.
                        rCell.Left = rRow.Left
                        rCell.Top = rRow.Top
                        intColCount = tmpRow.Cols

                        For J = 1 To intColCount
                            tmpRow.Index = J
                            tmpRow = Me.mvarTable.Row
                            With tmpRow.Col
                                rCell.Right = rCell.Left + .Width
                                rCell.Bottom = rCell.Top + .Height

                                ' Zero-sized cells are skipped without moving the next cell to the
                                ' right.
                                If rCell.Right - rCell.Left > 0 And rCell.Bottom - rCell.Top > 0 Then

                                    Me.pRectangle(rCell.Left, rCell.Top, rCell.Right, rCell.Bottom, .Backcolor, .Backcolor)

                                    If (.Backcolor <> tmpRow.Col.LineColorTop) And (.LineWidthTop > 0) Then
                                        Call Me.pLineX(0, .LineWidthTop, .LineColorTop, rCell.Top, rCell.Left, rCell.Right)
                                    End If

                                    If (.Backcolor <> tmpRow.Col.LineColorRight) And (.LineWidthRight > 0) Then
                                        Call Me.pLineY(0, .LineWidthRight, .LineColorRight, rCell.Right, rCell.Top, rCell.Bottom)
                                    End If

                                    If (.Backcolor <> tmpRow.Col.LineColorLeft) And (.LineWidthLeft > 0) Then
                                        Call Me.pLineY(0, .LineWidthLeft, .LineColorLeft, rCell.Left, rCell.Top, rCell.Bottom)
                                    End If

                                    If (.Backcolor <> tmpRow.Col.LineColorButtom) And (.LineWidthButtom > 0) Then
                                        Call Me.pLineX(0, .LineWidthButtom, .LineColorButtom, rCell.Bottom, rCell.Left, rCell.Right)
                                    End If

                                    If Trim(.Text) <> "" Then
                                        Call SetTableFont(.Font)

                                        Me.TableDrawText(.Text, rCell, .TextAligment, .VCenter)
                                    End If
                                    rCell.Left = rCell.Left + .Width
                                End If
                            End With
                        Next J

                        'Neue Row
                        y = y + tmpRow.Height
                    End With
                End If

            Next i

        End With

        ' The flag is cleared before the restore calls, so they write the normal buffer again.
        Me.mvarTableIsPrinting = False
        Me.mvarKhrWrite.pTableEnd()

        If Me.mvarcFontBufferNormal.IsFontEasy Then
            sSetFontEasy(Me.mvarcFontBufferNormal.FontName, Me.mvarcFontBufferNormal.Size, _
                        Me.mvarcFontBufferNormal.Bold, Me.mvarcFontBufferNormal.Italic, _
                        Me.mvarcFontBufferNormal.Underline)
        Else
            sSetFont(Me.mvarcFontBufferNormal.FontName, Me.mvarcFontBufferNormal.Size, _
                     Me.mvarcFontBufferNormal.Escapement, Me.mvarcFontBufferNormal.Weight, _
                     Me.mvarcFontBufferNormal.Italic, Me.mvarcFontBufferNormal.Underline, _
                     Me.mvarcFontBufferNormal.Strikeout)
        End If

        Call sSetFontColor(Me.mvarcFontBufferNormal.Color)

    End Sub

    ''' <summary>
    ''' Draws cell text inside the rectangle, inset by half a space width on each side and by 1 at
    ''' top and bottom: with space width 20, 100 to 400 becomes 110 to 390. Vertically centered text
    ''' loses its line breaks and is wrapped with gstr_MaxLen_ZZM_To_FieldBreak. Only its first line
    ''' is drawn, one font height high, at the vertical middle, so height 200 with font height 40
    ''' starts 80 below the top. Other text is drawn word-wrapped in the whole rectangle.
    ''' </summary>
    <DebuggerHidden()> Private Sub TableDrawText(ByVal Text As String, ByVal r As RECT, ByVal Format As gTableFormat, ByVal VCenter As Boolean)
        Dim ii As Integer = gstr_Len_ZMM(" ")
        Dim y, h90 As Integer
        r.Left = CInt(r.Left + ii / 2)
        r.Right = CInt(r.Right - ii / 2)
        r.Top = r.Top + 1
        r.Bottom = r.Bottom - 1
        If VCenter Then
            Text = Replace(Text, vbCrLf, "", , , vbBinaryCompare)
            Dim strText() As String
            strText = gstr_MaxLen_ZZM_To_FieldBreak(Text, r.Right - r.Left)

            Text = strText(0)
            h90 = gFontHeight
            y = CInt(((r.Bottom - r.Top) / 2 - (h90 / 2)))
            r.Top = r.Top + y

            If (Format And gTableFormat.Center) <> 0 Then 'Center
                pDrawText(Text, r.Left, r.Top, r.Right, r.Top + h90, gDT.cDT_center)
            ElseIf (Format And gTableFormat.Right) <> 0 Then 'Right
                pDrawText(Text, r.Left, r.Top, r.Right, r.Top + h90, gDT.cDT_RIGHT)
            Else
                pDrawText(Text, r.Left, r.Top, r.Right, r.Top + h90, gDT.cDT_LEFT)
            End If
        Else
            pDrawTextRect(Text, r, CType(CInt(Format) + gDT.cDT_Wordbreak, gDT))
        End If
    End Sub

#End Region

#Region "cTable.CellTable_.vb"

    ''' <summary>
    ''' Changes the font only when it differs from the table buffer, and the color only when that
    ''' differs, so consecutive cells in the same style send no font changes. It runs while
    ''' mvarTableIsPrinting is set, so the buffer it compares against is the one the font calls
    ''' update.
    ''' </summary>
    Private Sub SetTableFont(ByVal f As Font)
        If Not CheckFonts(f) Then
            If f.IsFontEasy Then
                sSetFontEasy(f.FontName, f.Size, _
                                         f.Bold, f.Italic, _
                                         f.Underline)
            Else
                sSetFont(f.FontName, f.Size, f.Escapement, f.Weight, _
                        f.Italic, f.Underline, f.Strikeout)
            End If

        End If

        If mvarcFontBufferTable.Color <> f.Color Then
            sSetFontColor(f.Color)
        End If
    End Sub

    ''' <summary>
    ''' True when every font field except the color matches the table buffer.
    ''' </summary>
    <DebuggerHidden()> Private Function CheckFonts(ByVal f As Font) As Boolean
        If mvarcFontBufferTable.IsFontEasy <> f.IsFontEasy Then Return False
        If mvarcFontBufferTable.Bold <> f.Bold Then Return False
        If mvarcFontBufferTable.Escapement <> f.Escapement Then Return False
        If mvarcFontBufferTable.FontName <> f.FontName Then Return False
        If mvarcFontBufferTable.Italic <> f.Italic Then Return False
        If mvarcFontBufferTable.Size <> f.Size Then Return False
        If mvarcFontBufferTable.Strikeout <> f.Strikeout Then Return False
        If mvarcFontBufferTable.Underline <> f.Underline Then Return False
        If mvarcFontBufferTable.Weight <> f.Weight Then Return False
        Return True
    End Function

#End Region

#Region "cTable.vb"

    ''' <summary>
    ''' Disposes and forgets the last drawn table; gCurrentY_Table has no table to read afterwards.
    ''' </summary>
    <DebuggerHidden()> Private Sub TableDispose()

        If Not mvarTable Is Nothing Then
            mvarTable.Dispose()
            mvarTable = Nothing
        End If

    End Sub

#End Region

#End Region

#Region "Special Function BarCode"

    ''' <summary>
    ''' Short form that draws horizontally.
    ''' </summary>
    <DebuggerHidden()> Public Sub pBarcodeFile(ByVal Filename As String, ByVal BarcodeType As gBC, _
            ByVal Value As String, ByVal Color As Integer, ByVal Width As Integer, ByVal Height As Integer, _
            ByVal Selection As Boolean)
        pBarcodeFile(Filename, BarcodeType, Value, Color, Width, Height, Selection, Orientation.Horizontal)
    End Sub
    ''' <summary>
    ''' Writes a barcode to a file instead of the page. An empty value, or a name cFile rejects,
    ''' does nothing. The barcode is drawn into a temporary metafile of Width by Height on the print
    ''' document's device context, copied to Filename, and the temporary file is deleted; copy
    ''' errors are ignored. It needs a print document but no open job.
    ''' </summary>
    <DebuggerHidden()> Public Sub pBarcodeFile(ByVal Filename As String, ByVal BarcodeType As gBC, _
        ByVal Value As String, ByVal Color As Integer, ByVal Width As Integer, ByVal Height As Integer, _
        ByVal Selection As Boolean, ByVal Orientation As KHPE.Orientation)

        If cString.GetStringCount(Value) = 0L Then Exit Sub
        If Not cFile.GetCheckFilenameOK(Filename) Then Exit Sub

        Dim cBarcodePrint As New cBarcodePrint(mvarCPrintDocument)
        cBarcodePrint.BarcodeScale = Me.C_BarcodeScale
        cBarcodePrint.CreateBarcodeMetafile(mvarCPrintDocument.GetHdc, Width, Height)
        cBarcodePrint.pBarcode(cBarcodePrint.CreateBitmuster(CInt(BarcodeType), Value), Color, Width, Height, _
                                    Selection, CInt(Orientation))
        Dim strMetafile As String
        strMetafile = cBarcodePrint.CloseBarcodeMetafile()
        Try
            If cFile.GetCheckFilenameOK(Filename) Then FileCopy(cBarcodePrint.GetMetafileName, Filename)

        Catch ex As Exception


        End Try
        cBarcodePrint = Nothing
        cFile.KillFile(strMetafile)
    End Sub

    ''' <summary>
    ''' Adds one application identifier and value to the EAN-128 symbol begun by EAN128Start. Before
    ''' any EAN128Start a new symbol is started and this value is added to it.
    ''' </summary>
    <DebuggerHidden()> Public Sub EAN128Add(ByVal AI As String, ByVal Value As String)
        If cBarcodeEAN128 Is Nothing Then EAN128Start()
        cBarcodeEAN128.EAN128Add(AI, Value, False)
    End Sub

    ''' <summary>
    ''' Same as the two-argument form, with FNC1 passed on instead of False.
    ''' </summary>
    <DebuggerHidden()> Public Sub EAN128Add(ByVal AI As String, ByVal Value As String, ByVal FNC1 As Boolean)
        If cBarcodeEAN128 Is Nothing Then EAN128Start()
        cBarcodeEAN128.EAN128Add(AI, Value, FNC1)
    End Sub

    ''' <summary>
    ''' Starts a new EAN-128 symbol with the current barcode scale. Any symbol not yet drawn is
    ''' discarded.
    ''' </summary>
    <DebuggerHidden()> Public Sub EAN128Start()
        cBarcodeEAN128 = New cBarcodePrint(mvarCPrintDocument)
        cBarcodeEAN128.BarcodeScale = Me.C_BarcodeScale
        cBarcodeEAN128.EAN128Start()

    End Sub

    ''' <summary>
    ''' Short form that draws horizontally.
    ''' </summary>
    <DebuggerHidden()> Public Sub pBarcodeEAN128(ByVal Color As Integer, ByVal Width As Integer, ByVal Height As Integer, ByVal XPos As Integer, ByVal YPos As Integer, ByVal Selection As Boolean)

        Call Me.pBarcodeEAN128(Color, Width, Height, XPos, YPos, False, Orientation.Horizontal)
    End Sub

    ''' <summary>
    ''' Draws the EAN-128 symbol assembled since EAN128Start or the first EAN128Add, so one of them
    ''' must come first. The symbol goes into a metafile of Width by Height, which is placed at
    ''' XPos, YPos as a temporary file. The builder is then cleared, so the next EAN128Add starts a
    ''' new symbol.
    ''' </summary>
    <DebuggerHidden()> Public Sub pBarcodeEAN128(ByVal Color As Integer, ByVal Width As Integer, ByVal Height As Integer, ByVal XPos As Integer, ByVal YPos As Integer, ByVal Selection As Boolean, ByVal Orientation As KHPE.Orientation)

        cBarcodeEAN128.CreateBarcodeMetafile(mvarCPrintDocument.GetHdc, Width, Height)
        cBarcodeEAN128.pBarcode(cBarcodeEAN128.EAN128Ende(), Color, Width, Height, Selection, CInt(Orientation))
        Dim strMetaFile As String
        strMetaFile = cBarcodeEAN128.CloseBarcodeMetafile()
        cBarcodeEAN128 = Nothing

        Call pPictureToDelete(strMetaFile, XPos, YPos, Width, Height)

        'Testversion: Hinweis unter dem Barcode, ARIAL, Größe 8
        If mvarStructure.T_LogigStructure.Testverion Then

            ' In test mode a short notice is drawn on a white box with the barcode. The normal
            ' font is copied field by field first, because the font calls overwrite that buffer.
            Dim OldFont As New Font
            With OldFont 'Buffer von fonts
                .Bold = mvarcFontBufferNormal.Bold
                .Color = mvarcFontBufferNormal.Color
                .Escapement = mvarcFontBufferNormal.Escapement
                .FontName = mvarcFontBufferNormal.FontName
                .IsFontEasy = mvarcFontBufferNormal.IsFontEasy
                .Italic = mvarcFontBufferNormal.Italic
                .Size = mvarcFontBufferNormal.Size
                .Strikeout = mvarcFontBufferNormal.Strikeout
                .Underline = mvarcFontBufferNormal.Underline
                .Weight = mvarcFontBufferNormal.Weight
            End With
            Dim rc As RECT
            If Orientation = KHPE.Orientation.Horizontal Then
                sSetFontEasy("Arial", 8, 0, 0, 0)

                If Not OldFont.Color = System.Drawing.Color.Black Then sSetFontColor(System.Drawing.Color.Black)
                rc = gCalcRect("Example Software")
                ' The notice is centered under the barcode's middle, 50 below its top; with XPos
                ' 1000, Width 400 and text width 300 it runs from 1050 to 1350. The Right and
                ' Bottom of gCalcRect are the text width and height.
                rc.Left = CInt(XPos + (Width / 2) - (rc.Right / 2))
                rc.Right = rc.Left + rc.Right
                rc.Top = YPos + 50
                rc.Bottom = rc.Top + rc.Bottom
                pRectangle(rc.Left, rc.Top, rc.Right, rc.Bottom, System.Drawing.Color.White, System.Drawing.Color.White)
                pTextOut("Example Software", rc.Left, rc.Top, gTO.cTO_LEFT)
            Else

                ' For vertical barcodes the notice uses a rotated Arial 8, on a strip from 100 to
                ' 50 units inside the right edge, at half the barcode height.
                sSetFont("Arial", 8, 900, 500, 0, 0, 0)

                If Not OldFont.Color = System.Drawing.Color.Black Then sSetFontColor(System.Drawing.Color.Black)
                rc = gCalcRect("Example Software")
                rc.Top = YPos - rc.Right
                rc.Left = CInt(XPos + Width - 100)
                rc.Right = CInt(XPos + Width - 50)
                rc.Bottom = YPos + Height
                pRectangle(rc.Left, rc.Top, rc.Right, rc.Bottom, System.Drawing.Color.White, System.Drawing.Color.White)
                pTextOut("Example Software", rc.Left, CInt(rc.Bottom - (Height / 2)), gTO.cTO_CENTER)
            End If

            ' The saved font is set back by the method matching its kind, and the color is set
            ' back only if it was not black.
            If OldFont.IsFontEasy Then
                sSetFontEasy(OldFont.FontName, OldFont.Size, OldFont.Bold, OldFont.Italic, OldFont.Underline)
            Else
                sSetFont(OldFont.FontName, OldFont.Size, OldFont.Escapement, OldFont.Weight, OldFont.Italic, OldFont.Underline, OldFont.Strikeout)

            End If
            If Not OldFont.Color = System.Drawing.Color.Black Then sSetFontColor(OldFont.Color)
        End If

    End Sub

    ''' <summary>
    ''' Short form that draws horizontally.
    ''' </summary>
    <DebuggerHidden()> Public Sub pBarcode(ByVal BarcodeType As gBC, ByVal Value As String, ByVal Color As Integer, _
                ByVal Width As Integer, ByVal Height As Integer, ByVal XPos As Integer, ByVal YPos As Integer, _
                ByVal Selection As Boolean)

        Call Me.pBarcode(BarcodeType, Value, Color, Width, Height, XPos, YPos, False, Orientation.Horizontal)

    End Sub
    ''' <summary>
    ''' Draws a barcode on the page. The pattern for Value is drawn into a temporary metafile,
    ''' converted to a JPEG of Width by Height, and placed at XPos, YPos as a temporary file. If the
    ''' conversion fails, the JPEG is removed and nothing is placed; the metafile is deleted in both
    ''' cases. An empty value draws nothing. The test-mode notice follows as in pBarcodeEAN128.
    ''' </summary>
    Public Sub pBarcode(ByVal BarcodeType As gBC, ByVal Value As String, ByVal Color As Integer, _
                ByVal Width As Integer, ByVal Height As Integer, ByVal XPos As Integer, ByVal YPos As Integer, _
                ByVal Selection As Boolean, ByVal Orientation As KHPE.Orientation)

        If cString.GetStringCount(Value) = 0L Then Exit Sub
        Dim cBarcodePrint As New cBarcodePrint(mvarCPrintDocument)
        Dim bStatus As Boolean
        cBarcodePrint.BarcodeScale = C_BarcodeScale
        cBarcodePrint.CreateBarcodeMetafile(mvarCPrintDocument.GetHdc, Width, Height)
        cBarcodePrint.pBarcode(cBarcodePrint.CreateBitmuster(CInt(BarcodeType), Value), Color, Width, Height, _
                                    Selection, CInt(Orientation))
        Dim strMetafile As String
        strMetafile = cBarcodePrint.CloseBarcodeMetafile()
        cBarcodePrint = Nothing
        'Convert Barcode to jpg
        Dim strNewFile As String
        strNewFile = cFile.GetTempName()

        bStatus = cPicture.ConvertToJpg(strMetafile, strNewFile, Width, Height)

        If bStatus Then
            pPictureToDelete(strNewFile, XPos, YPos, Width, Height)
        Else 'falls fehler gibt es soll nicht explodieren
            cFile.KillFile(strNewFile)
        End If
        cFile.KillFile(strMetafile)

        'Testversion: Hinweis unter dem Barcode, ARIAL, Größe 8
        If mvarStructure.T_LogigStructure.Testverion Then
            ' Same notice as in pBarcodeEAN128, with the font copied first for the same reason.
            Dim OldFont As New Font
            With OldFont 'Buffer von fonts
                .Bold = mvarcFontBufferNormal.Bold
                .Color = mvarcFontBufferNormal.Color
                .Escapement = mvarcFontBufferNormal.Escapement
                .FontName = mvarcFontBufferNormal.FontName
                .IsFontEasy = mvarcFontBufferNormal.IsFontEasy
                .Italic = mvarcFontBufferNormal.Italic
                .Size = mvarcFontBufferNormal.Size
                .Strikeout = mvarcFontBufferNormal.Strikeout
                .Underline = mvarcFontBufferNormal.Underline
                .Weight = mvarcFontBufferNormal.Weight
            End With
            Dim rc As RECT
            If Orientation = KHPE.Orientation.Horizontal Then
                sSetFontEasy("Arial", 8, 0, 0, 0)

                If Not OldFont.Color = System.Drawing.Color.Black Then sSetFontColor(System.Drawing.Color.Black)
                rc = gCalcRect("Example Software")
                rc.Left = CInt(XPos + (Width / 2) - (rc.Right / 2))
                rc.Right = rc.Left + rc.Right
                rc.Top = YPos + 50
                rc.Bottom = rc.Top + rc.Bottom
                pRectangle(rc.Left, rc.Top, rc.Right, rc.Bottom, System.Drawing.Color.White, System.Drawing.Color.White)
                pTextOut("Example Software", rc.Left, rc.Top, gTO.cTO_LEFT)
            Else

                sSetFont("Arial", 8, 900, 500, 0, 0, 0)

                If Not OldFont.Color = System.Drawing.Color.Black Then sSetFontColor(System.Drawing.Color.Black)
                rc = gCalcRect("Example Software")
                rc.Top = YPos - rc.Right
                rc.Left = CInt(XPos + Width - 100)
                rc.Right = CInt(XPos + Width - 50)
                rc.Bottom = YPos + Height
                pRectangle(rc.Left, rc.Top, rc.Right, rc.Bottom, System.Drawing.Color.White, System.Drawing.Color.White)
                pTextOut("Example Software", rc.Left, CInt(rc.Bottom - (Height / 2)), gTO.cTO_CENTER)
            End If

            If OldFont.IsFontEasy Then
                sSetFontEasy(OldFont.FontName, OldFont.Size, OldFont.Bold, OldFont.Italic, OldFont.Underline)
            Else
                sSetFont(OldFont.FontName, OldFont.Size, OldFont.Escapement, OldFont.Weight, OldFont.Italic, OldFont.Underline, OldFont.Strikeout)

            End If
            If Not OldFont.Color = System.Drawing.Color.Black Then sSetFontColor(OldFont.Color)
        End If

    End Sub

    'Nummer  Berschreibt strNum, do nochmals einlesen durch einfacherbar
    <DebuggerHidden()> Public Function gBarcodeCheckNumber(ByVal Value As String, ByVal BarcodeType As gBC) As String
        ' Returns the check character for Value as a one-character string. For the numeric types
        ' Value is read from its second character, so callers pass a leading character; for EAN13,
        ' Substring throws below 13 characters. The digits are padded with zeros on the left to
        ' the type's length. EAN13, UPC, EAN8 and Code 2 of 5 weight the digits 3 and 1 from the
        ' right, and the check is (10 - sum mod 10) mod 10. For example, " 400638133393" gives 23
        ' × 3 + 20 = 89, so "1". Code128 and unlisted types give "".
        Dim i As Short
        Dim lngCheck As Integer, int1 As Integer, int2 As Integer, intPos As Short, strNewNumber As String = ""
        Dim strBuf As String

        strBuf = ""
        'string mit einer leerzeihe anfang
        Select Case BarcodeType
            Case gBC.EAN13
                strNewNumber = Value.Substring(1, 12)
                strNewNumber = cString.GetVbRight("000000000000000" & strNewNumber, 12)
            Case gBC.UPC_A, gBC.UPC_E
                strNewNumber = Value.Substring(1, 11)
                strNewNumber = cString.GetVbRight("000000000000000" & strNewNumber, 11)
            Case gBC.EAN8
                strNewNumber = Value.Substring(1, 7)
                strNewNumber = cString.GetVbRight("000000000000000" & strNewNumber, 7)
            Case gBC.EAN5
                strNewNumber = Value.Substring(1, 5)
                strNewNumber = cString.GetVbRight("000000000000000" & strNewNumber, 5)
            ' An even-length value drops its first character; an odd-length value is used whole.
            Case gBC.Code25_Interleaved
                If Len(Value) Mod 2 = 0 Then
                    strNewNumber = Value.Substring(1, CInt(Value.Length - 1))
                Else
                    strNewNumber = Value
                End If
            Case gBC.Code39
            Case gBC.Code128
        End Select

        Select Case BarcodeType
            Case gBC.EAN13, gBC.UPC_A, gBC.UPC_E, gBC.EAN8, gBC.Code25_Interleaved
                int1 = 0 : int2 = 0 : intPos = 0
                For i = CShort(Len(strNewNumber)) To 1 Step -1
                    intPos = CShort(intPos + 1)
                    If intPos Mod 2 = 1 Then
                        int2 = CShort(int2 + Val(Mid(strNewNumber, CInt(i), 1)))
                    Else
                        int1 = CShort(int1 + Val(Mid(strNewNumber, CInt(i), 1)))
                    End If
                Next i

                lngCheck = CShort(int2 * 3 + int1)
                lngCheck = CShort(10 - (lngCheck Mod 10))
                If lngCheck = 10 Then lngCheck = 0
                Return cString.GetVbRight(Str(lngCheck), 1)

            ' EAN5 weights the digits 3 and 9 from the right and keeps the last digit of the sum:
            ' " 12345" gives 9 × 3 + 6 × 9 = 81, so "1".
            Case gBC.EAN5
                int1 = 0 : int2 = 0 : intPos = 0
                For i = CShort(Len(strNewNumber)) To 1 Step -1
                    intPos = CShort(intPos + 1)
                    If intPos Mod 2 = 1 Then
                        int2 = CShort(int2 + Val(Mid(strNewNumber, CInt(i), 1)))
                    Else
                        int1 = CShort(int1 + Val(Mid(strNewNumber, CInt(i), 1)))
                    End If
                Next i
                'Construct 5-Bar: (ungerade*3 + gerade*9) modulo 10
                lngCheck = CShort(int2 * 3 + int1 * 9)
                Return cString.GetVbRight(Str(lngCheck), 1)
            ' Code39 adds the table index of every character of the whole Value, takes the sum mod
            ' 43, and returns the table character at that index. For example, "AB" gives 10 + 11 =
            ' 21, which is "L". Characters outside the table count as -1.
            Case gBC.Code39
                'Construct 3-of 9:

                lngCheck = 0
                For i = 1 To CShort(Len(Value))
                    strBuf = Mid(Value, CInt(i), CInt(1))
                    lngCheck = CShort(lngCheck + InStr(1, _
                                                       "0123456789ABCDEFGHIJKLMNOPQRSTUVWXYZ-. $/+%", _
                                                       strBuf) - 1)
                Next i
                lngCheck = CShort(lngCheck Mod 43)
                Return Mid("0123456789ABCDEFGHIJKLMNOPQRSTUVWXYZ-. $/+%", lngCheck + 1, 1)

            Case gBC.Code128

            Case Else
                Return ""
        End Select

        Return ""
    End Function

    ''' <summary>
    ''' Checks Value against the type. EAN13 needs 12 or 13 numeric characters, UPC 11 or 12, EAN8 7
    ''' or 8, and Code 2 of 5 any numeric value. Code39 and Codabar are uppercased and every
    ''' character must be in their set, so an empty value passes. EAN2, EAN5 and Code128 always
    ''' pass. Each failure raises ErrBarode with a message before returning False; a type not listed
    ''' gives False without an event.
    ''' </summary>
    <DebuggerHidden()> Public Function gBarcodeCheck(ByVal Value As String, ByVal intBarcodeType As gBC) As Boolean
        Dim i As Short
        Select Case intBarcodeType
            Case gBC.EAN13
                If Not IsNumeric(Value) Then
                    RaiseEvent ErrBarode(Me, "The Value is not numeric.")
                    Return False
                End If
                If Len(Value) < 12 Or Len(Value) > 13 Then
                    RaiseEvent ErrBarode(Me, "The Value-Lenght must be 12 or 13")
                    Return False
                End If
                Return True
            Case gBC.UPC_A, gBC.UPC_E
                If Not IsNumeric(Value) Then
                    RaiseEvent ErrBarode(Me, "The Value is not numeric.")
                    Return False
                End If
                If Len(Value) < 11 Or Len(Value) > 12 Then
                    RaiseEvent ErrBarode(Me, "The Value-Lenght must be 11 or 12")
                    Return False
                End If
                Return True
            Case gBC.EAN8
                If Not IsNumeric(Value) Then
                    RaiseEvent ErrBarode(Me, "The Value is not numeric.")
                    Return False
                End If
                If Len(Value) < 7 Or Len(Value) > 8 Then
                    RaiseEvent ErrBarode(Me, "The Value-Lenght must be 7 or 8")
                    Return False
                End If
                Return True
            Case gBC.Code25_Interleaved
                If Not IsNumeric(Value) Then
                    RaiseEvent ErrBarode(Me, "The Value is not numeric.")
                    Return False
                End If
                Return True
            Case gBC.Code39
                Value = UCase(Value)
                For i = 1 To CShort(Len(Value))

                    If InStr(1, "0123456789ABCDEFGHIJKLMNOPQRSTUVWXYZ-. $/+%", Mid(Value, CInt(i), 1), CompareMethod.Binary) = 0 Then
                        RaiseEvent ErrBarode(Me, "The Value is not allowed.")
                        Return False
                    End If
                Next i
                Return True
            Case gBC.EAN2, gBC.EAN5, gBC.Code128
                Return True
            Case gBC.Codabar
                Value = UCase(Value)
                For i = 1 To CShort(Len(Value))

                    If InStr(1, "1234567890-$:/.+ABCD", Mid(Value, CInt(i), 1), CompareMethod.Binary) = 0 Then
                        RaiseEvent ErrBarode(Me, "The Value is not allowed.")
                        Return False
                    End If
                Next i
                Return True
        End Select
    End Function

#End Region

#Region "Events to Remote"

    ''' <summary>
    ''' Raised when the preview form is disposed, as happens when it is closed.
    ''' </summary>
    Private Sub frmPreview1_Disposed(ByVal sender As Object, ByVal e As System.EventArgs) Handles frmPreview1.Disposed
        RaiseEvent PreviewUnload(Me, New System.EventArgs)
    End Sub

    Private Sub frmPreview1_MailClick() Handles frmPreview1.MailClick
        RaiseEvent MailClick(Me, New System.EventArgs)
    End Sub

    ''' <summary>
    ''' A report opened from inside the preview goes through C_OpenReport in preview mode.
    ''' frmPreview1 then receives the settings, report file, document and variables again, and its
    ''' Load handler is run once more.
    ''' </summary>
    Private Sub frmPreview1_OpenReport(ByVal Filename As String) Handles frmPreview1.OpenReport
        C_OpenReport(Filename, False)
        If mvarKhrFile Is Nothing Then Exit Sub
        If cFile.FileExist(mvarKhrFile.FileName) = False Then Exit Sub

        frmPreview1.SetStructure(mvarStructure, mvarKhrFile, mvarCPrintDocument)

        If Not mvarVar Is Nothing Then
            frmPreview1.SetVar(mvarVar)
        End If
        frmPreview1.frmPreview_Load(Nothing, Nothing)

    End Sub

    ''' <summary>
    ''' Forwards the printer object's progress with this object as sender.
    ''' </summary>
    Private Sub mvarcPrintFile_Prints(ByVal Prints As Integer) Handles mvarcPrintFile.Prints
        RaiseEvent Prints(Me, Prints)


    End Sub

    ''' <summary>
    ''' Forwarded with this object as sender, like the PdfCreated that C_Export raises.
    ''' </summary>
    Private Sub frmPreview1_PdfCreated() Handles frmPreview1.PdfCreated
        RaiseEvent PdfCreated(Me, New System.EventArgs)
    End Sub


    Private Sub frmPreview1_Prints(ByVal Prints As Integer) Handles frmPreview1.Prints
        RaiseEvent Prints(Me, Prints)
    End Sub

#End Region


End Class
