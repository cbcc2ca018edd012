Option Strict Off
Option Explicit On 

Imports System.Text
Imports System.Math

''' <summary>
''' Writes the file in sequence: StartDoc, then NewPage, drawing and EndPage for each page, then
''' EndDoc. Each finished object goes straight to the file with its offset kept for the xref table,
''' while page content is buffered per page.
''' </summary>
Friend Class cPdf
    Public mvarFontIsUnderline As Boolean
    Public mvarFontIsStrikeOut As Boolean

    'pdfFont object
    Private mvarPdfFont As New cPdfFont
    Private mvarArrCodeBin() As String
    ''' <summary>
    ''' One form registered by BeginObject: its resource name and the pdfObjectType bits that choose
    ''' its pages.
    ''' </summary>
    Private Structure ObjDescriptor
        Dim Name As String
        Dim Options As pdfObjectType
    End Structure

    Private Structure BookmarkDescriptor
        Dim Destination As String
        Dim First As Integer
        Dim Follow As Integer
        Dim Last As Integer
        Dim Level As Integer
        Dim Obj As Integer
        Dim Parent As Integer
        Dim Prev As Integer
        Dim Text As String
    End Structure

    ''' <summary>
    ''' One cached image, keyed by upper-cased file name and frame, with its pixel size read from
    ''' the file.
    ''' </summary>
    Private Structure ImageDescriptor
        Dim BPP As Byte
        Dim Filename As String
        Dim Frame As Integer
        Dim Height As Long
        Dim Width As Long
    End Structure
    Private aIMAGE() As ImageDescriptor

    'Font definition constants
    Public Enum DT_pdfTextAlignment
        ''' <summary>
        ''' Bits 0 and 1 give the horizontal alignment, 4 gives middle and 8 gives bottom; top and
        ''' left are both 0.
        ''' </summary>
        pdfAlignLeft = 0
        pdfAlignRight = 2
        pdfCenter = 1
        pdfAlignTop = 0
        pdfAlignBottom = 8
        pdfMiddle = 4
        pdfJustify = 64
        pdfFit = 128
    End Enum

    'PDF version
    Private Enum pdfSpecOptions
        pdfAcrobat40
        pdfAcrobat50
        pdfAcrobat60
    End Enum

    'Data Compression and Decompression
    Public Enum pdfFilter
        pdfNothing = 0
        pdfRunLengthDecode = 1
        pdfLZWDecode = 2
        pdfASCII85Decode = 4
        pdfASCIIHexDecode = 8
    End Enum

    'Page size options
    Public Enum pdfPaperSize
        pdfA0 = 8
        pdfA1 = 6
        pdfA2 = 4
        pdfA3 = 2
        pdfA4 = 0
        pdfA5 = 9
        pdfA6 = 11
        pdfA7 = 13
        pdfA1R = 7
        pdfA2R = 5
        pdfA3R = 3
        pdfA4R = 1
        pdfA5R = 10
        pdfA6R = 12
        pdfA7R = 14
        pdfLetter = 15
        pdfTabloid = 17
        pdfLegal = 19
        pdfStatement = 21
        pdfExecutive = 23
        pdfLetterR = 16
        pdfTabloidR = 18
        pdfLegalR = 20
        pdfStatementR = 22
        pdfExecutiveR = 24
        pdfUserSize = 255
    End Enum

    'Set the page layout mode
    Public Enum pdfPageOrientation
        pdfPortrait = 0
        pdfLandscape = 1
    End Enum

    'How a page number corresponds to page position
    Public Enum pdfPageLabel
        pdfNoLabel = 0
        pdfDecimalArabic = 1
        pdfUppercaseRoman = 2
        pdfLowercaseRoman = 3
        pdfUppercaseLetters = 4
        pdfLowercaseLetters = 5
    End Enum

    'Unit of measure used throgh the functions
    Public Enum pdfScaleMode
        pdf72PxInch = 0
        pdfInch = 1
        pdfMillimeter = 2
        pdfCentimeter = 3
        pdfUserScale = 255
    End Enum

    'Attributes used to draw objects
    Public Enum pdfDrawOptions
        pdfVisible = &H0
        pdfInvisible = &H1
        pdfClosed = &H2
        pdfFilled = &H4
        pdfClipping = &H80
    End Enum

    'Select a preset line pattern
    Public Enum pdfDash
        Solid
        Dash
        Dot
        DashDot
        DashDot2
    End Enum

    'Type of pattern
    Public Enum pdfPatternType
        pdfPattern = 0
        pdfStencil = 1
    End Enum

    'Type of shading
    Public Enum pdfShadingStyle
        pdfLinear = 0
        pdfRadial = 1
    End Enum

    'Set the type of additional data inserted in a page
    Public Enum pdfObjectType
        ''' <summary>
        ''' pdfAllPages is first + even + odd (1 + 2 + 4). pdfOnFront plays the object over the page
        ''' content instead of under it.
        ''' </summary>
        pdfNull = 0
        pdfFirstPage = 1
        pdfEvenPages = 2
        pdfOddPages = 4
        pdfAllPages = 7
        pdfNotFirstPage = 8
        pdfOnFront = 16
    End Enum

    'Security options
    Public Enum pdfProtectionMode
        pdfAllowViewOnly = &H0
        pdfAllowPrint = &H4
        pdfAllowModify = &H8
        pdfAllowCopy = &H10
        pdfAllowForms = &H20
    End Enum

    'Line style mode constants
    Public Enum pdfLineStyle
        pdfMiterJoin = &H1
        pdfRoundJoin = &H2
        pdfBevelJoin = &H4
        pdfButtCap = &H10
        pdfRoundCap = &H20
        pdfSquareCap = &H40
    End Enum

    ''' <summary>
    ''' Here centre is &amp;H6 and includes the right bit, unlike DT_pdfTextAlignment, where centre
    ''' is 1.
    ''' </summary>
    Public Enum pdfTextAlignment
        pdfAlignLeft = &H0
        pdfAlignRight = &H2
        pdfCenter = &H6
        pdfAlignTop = &H0
        pdfAlignBottom = &H8
        ''' <summary>
        ''' Includes the bottom bit, so tests must compare the whole 24 mask.
        ''' </summary>
        pdfBaseLine = 24                    '&H10 Or &H8
        pdfFit = &H80
    End Enum

    Private Const PRODUCER As String = "PrintEngine KHPE 5.0"
    Private mvarALResource As String
    '
    Private mvarBufferObject As StringBuilder = New StringBuilder
    Private mvarBufferPage As StringBuilder = New StringBuilder
    '
    'Pattern e shading object handling
    Private mvarBufferPattern As StringBuilder = New StringBuilder
    '
    Private mvarCharSpacing As Single
    Private mvarClipPage As Boolean
    Private mvarColorFill As String
    Private mvarColorLineString As String
    Private mvarColorFillStencil As String
    Private mvarColorFillInteger As Integer
    Private mvarColorLine As Integer
    Private mvarColorText As String
    Private mvarColorTextStencil As String
    Private mvarCompression As pdfFilter
    Private mvarCompressionQuality As Byte
    ''' <summary>
    ''' Id of the open page object; its content and annotation objects use the next two ids.
    ''' </summary>
    Private mvarCurrentPageObj As Integer
    Private mvarCurrX As Single
    Private mvarCurrY As Single
    '
    Private mvarDocAuthor As String
    Private mvarDocCreationDate As String
    Private mvarDocCreator As String
    Private mvarDocKeywords As String
    Private mvarDocProducer As String
    Private mvarDocSubject As String
    Private mvarDocTitle As String
    '
    Private mvarFileID As String
    Private mvarFileName As String
    Private mvarFNTResource As String
    Private mvarIdObj As Integer
    Private mvarIMGCount As Integer
    Private mvarIMGResource As String
    Private mvarInObject As Boolean
    Private mvarInPage As Boolean
    Private mvarInPattern As Boolean
    Private mvarInStencil As Boolean
    ''' <summary>
    ''' Points per millimetre (72 / 25.4). Lengths passed in from outside are converted with this
    ''' factor.
    ''' </summary>
    Private mvarKUnit As Single = 2.834646
    Private mvarLineWidth As Single
    Private mvarMarginB As Single
    Private mvarMarginL As Single
    Private mvarMarginR As Single
    Private mvarMarginT As Single
    Private mvarNoteOnPage As String
    Private mvarOBCount As Integer
    Private mvarOBJResource As String
    Private mvarOrientation As pdfPageOrientation
    Private mvarOValue As String
    Private mvarPAGECount As Integer
    Private mvarPageHeight As Single
    Private mvarPageWidth As Single
    Private mvarPageLabel As String
    Private mvarPages As String
    Private mvarPValue As Integer
    Private mvarRC4Code(255) As Byte
    Private mvarRC4LastKey As String
    Private mvarSHResource As String
    Private mvarSpecOptions As pdfSpecOptions = pdfSpecOptions.pdfAcrobat40
    Private mvarTextScaling As Single

    'RC4 object
    Private mvarUValue As String
    'End RC4 object
    Private mvarXREFCount As Integer

    ' Attributes of the objects included in the page
    Private aOBJECT() As ObjDescriptor

    '
    Private aXREF() As String

    '
    '------------------------------------------------------------------------------
    Private mvarFileNumber As Integer = 0
    '
    Private Const OBJ_WINENCODING As Int32 = 3

    Public Sub New()
        'default document settings
        mvarCompression = pdfFilter.pdfNothing
        mvarDocTitle = ""
        mvarDocCreationDate = "D:" & cPdfFunction.GetTime()
        mvarDocAuthor = ""
        mvarDocCreator = PRODUCER
        mvarDocProducer = PRODUCER
        mvarFileID = Format(Now, "yyyymmddhhmmss")
        SetPaperSize(pdfPaperSize.pdfA4, 0, 0)
        mvarOrientation = pdfPageOrientation.pdfPortrait
        mvarMarginL = 0
        mvarMarginR = 0
        mvarMarginT = 0
        mvarMarginB = 0
        mvarClipPage = True
        mvarPAGECount = 0
        mvarColorText = "#000000"
        mvarColorFill = "#FFFFFF"
        mvarColorLineString = "#000000"
        mvarCharSpacing = 0
        mvarTextScaling = 100
    End Sub

    Public Property DocAuthor() As String
        Get
            Return mvarDocAuthor
        End Get
        Set(ByVal Value As String)
            mvarDocAuthor = Value
        End Set
    End Property

    Public Property DocTitle() As String
        Get
            Return mvarDocTitle
        End Get
        Set(ByVal Value As String)
            mvarDocTitle = Value
        End Set
    End Property

    'Grafik anfang
    Public Sub AxisRotation(ByVal Angle As Single)

        'convert angle from degree to radiant
        'Imposta la rotazione dell'asse Y.
        Dim mSin As Single
        Dim mCos As Single

        Dim s As StringBuilder

        ' Multiples of 360 degrees add nothing, so no matrix is written.
        If Angle Mod 360 = 0 Then
            Return
        End If


        ' The matrix is joined to the current one with cm, so successive calls add up until a Q
        ' restores the state. 90 degrees gives about "0 -1 1 0 0 0 cm".
        mSin = -System.Math.Sin(System.Math.PI / 180 * Angle)
        mCos = System.Math.Cos(System.Math.PI / 180 * Angle)

        s = New StringBuilder
        s.Append(cPdfFunction.ConvertSingleToString(mCos))
        s.Append(" ")
        s.Append(cPdfFunction.ConvertSingleToString(mSin))
        s.Append(" ")
        s.Append(cPdfFunction.ConvertSingleToString(-mSin))
        s.Append(" ")
        s.Append(cPdfFunction.ConvertSingleToString(mCos))
        s.Append(" 0 0 cm")

        zzAddData(cPdfFunction.ConvertSingleToString(mCos) & " " & cPdfFunction.ConvertSingleToString(mSin) & " " & cPdfFunction.ConvertSingleToString(-mSin) & " " & cPdfFunction.ConvertSingleToString(mCos) & " 0 0 cm")
    End Sub


    ''' <summary>
    ''' Opens strFileName for output and writes the header and the info object (id 1) from the Doc
    ''' properties, so those must be set before this call. Returns the file name, or "" when the
    ''' name is empty or opening or writing fails.
    ''' </summary>
    Public Function StartDoc(ByVal strFileName As String) As String

        'This function opens a new document using the defined properties. 
        'Normally, a blank PDF document is created and its name returned if the operation is successfull. Othervise, function returns a empty string.
        'The file name parameter must include its full pathname.
        '

        'close file used to PDF generation 
        If strFileName = "" Then
            Return ""
        End If

        Try


            ' A document still open from an earlier StartDoc is closed here without EndDoc.
            If mvarFileNumber Then
                FileClose(mvarFileNumber)
                mvarFileNumber = 0
            End If

            'obtain first available file number and setup data for the new document
            mvarFileNumber = FreeFile()
            mvarFileName = strFileName
            mvarPages = ""
            mvarPAGECount = 0
            mvarPageLabel = ""
            mvarFNTResource = ""
            mvarIMGResource = ""
            mvarOBJResource = ""
            mvarIMGCount = 0
            mvarOBCount = 0
            mvarPdfFont = New cPdfFont

            'create the file itself
            IO.File.Delete(mvarFileName) ' Binary mode does not truncate an older file
            FileOpen(mvarFileNumber, mvarFileName, OpenMode.Binary)

            'write document header
            cPdfFunction.WriteToPdfFile(mvarFileNumber, "%PDF-1.3" & vbCr & "% 2007 KHPE 5.0")

            'write first mandatory object
            zzObjInit(1)

            cPdfFunction.WriteToPdfFile(mvarFileNumber, "<<" & vbCr & "/Title " & zzFPDF(mvarDocTitle) & vbCr & "/Author " & zzFPDF(mvarDocAuthor) & vbCr & "/Creator " & zzFPDF(mvarDocCreator) & vbCr & "/Producer " & zzFPDF(mvarDocProducer) & vbCr & "/CreationDate " & zzFPDF(mvarDocCreationDate) & vbCr & "/Subject " & zzFPDF(mvarDocSubject) & vbCr & "/Keywords " & zzFPDF(mvarDocKeywords) & vbCr & ">>")
            ' After object 1 the counter is set to 7, reserving ids 2 to 7 for the catalog, the
            ' two encoding objects, the page tree and the two resource dictionaries that EndDoc
            ' writes under those fixed numbers. Fonts and pages may refer to 3, 4, 5 and 7 long
            ' before those objects exist. Only the xref offset must be right, and zzObjInit
            ' records it when EndDoc writes them. The first object created after this call gets id
            ' 8.
            zzObjEnd()

            'number od inserted objects
            mvarXREFCount = 7

            Return mvarFileName
        Catch
            'return an empty string
            Return ""
        End Try
    End Function
    '

    Public Sub BeginObject(ByVal AliasName As String, Optional ByVal Options As pdfObjectType = cPdf.pdfObjectType.pdfNull)

        'This function starts a new object definition.
        'The limit of 4 nested objects was removed in version 3.0 of the PDF specifications, so there is no more checks for errors.
        '

        If mvarInObject Then
            ' Objects do not nest. A second BeginObject before EndObject is ignored, and its
            ' drawing goes on into the object already open.
            Return
        End If

        'update data 
        mvarInObject = True
        ' Entries are 1-based and index 0 is never used; the array grows in steps of 10.
        mvarOBCount += 1

        If mvarOBCount = 1 Then
            ReDim aOBJECT(10)
        Else
            If mvarOBCount > UBound(aOBJECT) Then
                ReDim Preserve aOBJECT(mvarOBCount + 10)
            End If
        End If

        ' This name is the form's resource name, used by EndObject and by PlayObject.
        aOBJECT(mvarOBCount).Name = AliasName
        aOBJECT(mvarOBCount).Options = Options

        'initialize buffer object content
        cPdfFunction.zzBStringInit(mvarBufferObject)
    End Sub


    ''' <summary>
    ''' Closes the open page and starts the next one using the current paper size and margins.
    ''' Returns the 1-based page number.
    ''' </summary>
    Public Function NewPage( _
        Optional ByVal Orientation As cPdf.pdfPageOrientation = pdfPageOrientation.pdfPortrait, _
            Optional ByVal PageLabel As pdfPageLabel = pdfPageLabel.pdfNoLabel, _
            Optional ByVal LabelPrefix As String = "", _
            Optional ByVal FirstValue As Integer = -1) As Integer


        Dim strTemp As String

        Dim StrLabel As String = ""

        'Start a new page. this command implicitally closes the current page and goes to own a new page.
        '
        'reset static variables if a page is not closed
        If mvarInPage Then
            EndPage()
        End If

        mvarPAGECount = mvarPAGECount + 1
        mvarNoteOnPage = ""

        mvarCurrentPageObj = zzObjInit()
        strTemp = "<< /Type /Page /Parent 5 0 R "

        'add parameter for object declaration
        strTemp += "/MediaBox [0 0 " & cPdfFunction.ConvertSingleToString(mvarPageWidth)
        strTemp += " "
        strTemp += cPdfFunction.ConvertSingleToString(mvarPageHeight)
        strTemp += vbCr


        ' The page names its content stream and annotation array as ids N+1 and N+2 before they
        ' exist. The counter is then moved to N+2 so no other object takes those ids, and EndPage
        ' writes them under exactly these numbers. Example: page object 8, contents 9, annotations
        ' 10, next free id 11.
        strTemp += "]" & "/Contents " & _
                 (mvarCurrentPageObj + 1).ToString & " 0 R" & vbCr & _
        "/Annots " & (mvarCurrentPageObj + 2).ToString & " 0 R >>"
        '
        cPdfFunction.WriteToPdfFile(mvarFileNumber, strTemp)

        '
        zzObjEnd()

        'updates count of objects, pages and add a new reference to XREF table
        mvarXREFCount = mvarCurrentPageObj + 2

        '
        mvarPages = mvarPages & mvarCurrentPageObj.ToString & " 0 R "

        'create display criteria for page labels
        Select Case PageLabel
            Case pdfPageLabel.pdfDecimalArabic : StrLabel = " /S /D"
            Case pdfPageLabel.pdfUppercaseRoman : StrLabel = " /S /R"
            Case pdfPageLabel.pdfLowercaseRoman : StrLabel = " /S /r"
            Case pdfPageLabel.pdfUppercaseLetters : StrLabel = " /S /A"
            Case pdfPageLabel.pdfLowercaseLetters : StrLabel = " /S /a"
        End Select

        '
        If Len(LabelPrefix) <> 0 Then
            StrLabel = StrLabel & " /P " & zzFPDF(LabelPrefix)
        End If

        '
        If FirstValue <> -1 Then
            StrLabel = StrLabel & " /St " & FirstValue.ToString
        End If

        '
        ' add label to page catalog
        If Len(StrLabel) Then
            ' Page labels are keyed by the zero-based page index: the third page with upper-case
            ' Roman labels adds "2 <<  /S /R >> ".
            mvarPageLabel = mvarPageLabel & (mvarPAGECount - 1).ToString & " << " & StrLabel & " >> "
        End If


        'initialize page buffer
        cPdfFunction.zzBStringInit(mvarBufferPage)

        'update values for new page
        mvarInPage = True

        'setup vector transformation to adjust page dimensions and define page clipping area
        strTemp = "1 0 0 -1 " & cPdfFunction.ConvertSingleToString(mvarMarginL) & " " & cPdfFunction.ConvertSingleToString(mvarPageHeight - mvarMarginT) & " cm "

        'add scaling and clip to page (if any)
        zzAddData(strTemp)
        ' The cm just added flips y and puts the origin at the top-left margin corner, so y grows
        ' downward. The clip therefore starts at 0 0 and spans the page minus the margins, e.g.
        ' 556 x 802 for A4 with 20 pt margins.
        If mvarClipPage Then
            strTemp = "0 0 " & cPdfFunction.ConvertSingleToString(mvarPageWidth - mvarMarginR - mvarMarginL) & " " & cPdfFunction.ConvertSingleToString(mvarPageHeight - mvarMarginB - mvarMarginT) & " re W n"
            zzAddData(strTemp)
        End If

        'reset color settings
        SetColorFill("Black")
        ' Each page's content stream starts from the default graphics state, so the colours are
        ' set again on every page.
        SetColorStroke(&H0)
        SetColorText("Black")

        'insert objects
        If mvarOBCount > 0 Then
            ' Back objects go first so the page content paints over them.
            zzInsertObject(False)
        End If

        ' Resets the spacing and scaling that TextLength uses.
        mvarCharSpacing = 0
        mvarTextScaling = 100.0#

        '
        mvarCurrX = 0
        mvarCurrY = 0

        Return mvarPAGECount
    End Function

    'end newdoc
    Public Sub DrawEllipse(ByVal X As Single, ByVal Y As Single, ByVal XRay As Single, ByVal YRay As Single, Optional ByVal Options As pdfDrawOptions = pdfDrawOptions.pdfVisible)

        'This method draws an elliptical arc based on values X, Y, XRay, YRay (function uses these values to derive the two focus).
        'Parameters XRay and YRay define the x- and y-radii values.

        'constants used to calculate the bezier arcs components
        Dim BEZIER_PP As Single = CSng(4 / 3 * (Sqrt(2) - 1) * XRay)
        ' The offset 4/3 * (Sqrt(2) - 1), about 0.5523 of each radius, makes a cubic Bezier follow
        ' a quarter ellipse; XRay 10 gives 5.52. The path starts at (X + XRay, Y) and returns
        ' there through four quarter arcs.
        Dim BEZIER_PR As Single = CSng(4 / 3 * (Sqrt(2) - 1) * YRay)
        '
        'generate drawing according to values of x and y and radii
        zzAddData(cPdfFunction.ConvertValueToScaleGetString((X + XRay)) & " " & cPdfFunction.ConvertValueToScaleGetString(Y) & _
         " m" & vbCr & cPdfFunction.ConvertValueToScaleGetString((X + XRay)) & " " & cPdfFunction.ConvertValueToScaleGetString((Y - BEZIER_PR)) & _
         " " & cPdfFunction.ConvertValueToScaleGetString((X + BEZIER_PP)) & " " & cPdfFunction.ConvertValueToScaleGetString((Y - YRay)) & " " & _
         cPdfFunction.ConvertValueToScaleGetString(X) & " " & cPdfFunction.ConvertValueToScaleGetString((Y - YRay)) & " c" & vbCr & _
         cPdfFunction.ConvertValueToScaleGetString((X - BEZIER_PP)) & " " & cPdfFunction.ConvertValueToScaleGetString((Y - YRay)) & " " & _
         cPdfFunction.ConvertValueToScaleGetString((X - XRay)) & " " & cPdfFunction.ConvertValueToScaleGetString((Y - BEZIER_PR)) & " " & _
         cPdfFunction.ConvertValueToScaleGetString((X - XRay)) & " " & cPdfFunction.ConvertValueToScaleGetString(Y) & " c" & vbCr & _
         cPdfFunction.ConvertValueToScaleGetString((X - XRay)) & " " & cPdfFunction.ConvertValueToScaleGetString((Y + BEZIER_PR)) & " " & _
         cPdfFunction.ConvertValueToScaleGetString((X - BEZIER_PP)) & " " & cPdfFunction.ConvertValueToScaleGetString((Y + YRay)) & " " & _
         cPdfFunction.ConvertValueToScaleGetString(X) & " " & cPdfFunction.ConvertValueToScaleGetString((Y + YRay)) & " c" & vbCr & _
         cPdfFunction.ConvertValueToScaleGetString((X + BEZIER_PP)) & " " & cPdfFunction.ConvertValueToScaleGetString((Y + YRay)) & " " & _
         cPdfFunction.ConvertValueToScaleGetString((X + XRay)) & " " & cPdfFunction.ConvertValueToScaleGetString((Y + BEZIER_PR)) & " " & _
         cPdfFunction.ConvertValueToScaleGetString((X + XRay)) & " " & cPdfFunction.ConvertValueToScaleGetString(Y) & " c")


        '
        'Draw the shape and return current pointer to last state
        zzPath(Options)
        ' The current point is set to the centre, not to the end of the path.
        SetXY(X, Y)
    End Sub


    ''' <summary>
    ''' Draws an image at DestX, DestY. Images are cached by upper-cased file name plus frame
    ''' number, so drawing the same file again reuses its object and writes only a placement. With
    ''' both sizes 0 the pixel size is taken as points and converted to the current unit. With one
    ''' size 0 the other is derived from the aspect ratio.
    ''' </summary>
    Public Sub DrawImage(ByVal Filename As String, ByVal DestX As Single, ByVal DestY As Single, ByVal FileGUID As String, Optional ByVal ImgWidth As Single = 0, Optional ByVal ImgHeight As Single = 0, Optional ByVal FrameNumber As Integer = 1, Optional ByVal Angle As Single = 0)
        'This method gets the image from the file and writes it on PDF.
        'Optional parameters allow changes on image dimensions.

        FileGUID = UCase("." + FileGUID)
        Dim i As Integer
        '
        Dim IndexImg As Integer
        '
        'check if we have already drawed this image 
        Dim fName As String = UCase(Filename)
        '
        ' Cerca se l'immagine e gia stata caricata.
        '
        For i = 1 To mvarIMGCount
            If Len(aIMAGE(i).Filename) = Len(fName) Then
                ' Lengths are compared first as a quick filter before the string compare.
                If aIMAGE(i).Filename = fName And aIMAGE(i).Frame = FrameNumber Then
                    '
                    IndexImg = i
                    Exit For

                End If
            End If
        Next i

        ' ---

        If IndexImg = 0 Then

            'add image to array
            mvarIMGCount = mvarIMGCount + 1

            'update array
            If mvarIMGCount = 1 Then
                ReDim aIMAGE(10)
            ElseIf mvarIMGCount > UBound(aIMAGE) Then
                ReDim Preserve aIMAGE(mvarIMGCount + 10)
            End If
            '
            aIMAGE(mvarIMGCount).Filename = fName 'filename 
            aIMAGE(mvarIMGCount).Frame = FrameNumber
            '
            'write info depending on image type
            Dim Stage As Integer


            Stage = 1

            Select Case FileGUID

                Case ".GIF", ".BMP"
                    mvarIMGCount = mvarIMGCount - 1
                    Return
                Case ".JPG"
                    '
                    'read jpeg header only to extracts image size
                    If Not (ParseJPG(Filename)) Then ' the upper-cased key names no file on a case-sensitive file system

                        'invalid image, return...
                        mvarIMGCount = mvarIMGCount - 1
                        ' A file that fails to parse gives its slot back, so the next image reuses
                        ' the index and /_IMG_ numbers stay contiguous.
                        Return

                    End If
                    '
            End Select

            ' ---
            IndexImg = mvarIMGCount

        End If
        '
        'a image is available, position current point and draw image
        SetXY(DestX, DestY)

        'check if drawing uses original dimensions
        If ImgWidth = 0 And ImgHeight = 0 Then

            'use original measures 
            ImgWidth = aIMAGE(IndexImg).Width / mvarKUnit
            ' Example: 595 px / 2.834646 = 209.9, the A4 width in millimetres.
            ImgHeight = aIMAGE(IndexImg).Height / mvarKUnit
        ElseIf ImgWidth = 0 And ImgHeight <> 0 Then
            ' Example: ImgHeight 50 for a 400 x 200 image gives a width of 100.
            ImgWidth = ImgHeight * aIMAGE(IndexImg).Width / aIMAGE(IndexImg).Height

        ElseIf ImgHeight = 0 And ImgWidth <> 0 Then
            ImgHeight = ImgWidth * aIMAGE(IndexImg).Height / aIMAGE(IndexImg).Width
        End If

        '---------------------------------------------------------------------------------------
        '   Disegna l'immagine.
        '
        '
        If FileGUID = ".JPG" Then
            ' The page y axis points down. The JPEG is therefore scaled by -ImgHeight from DestY +
            ' ImgHeight, so it covers DestY to DestY + ImgHeight.
            zzAddData("q " & cPdfFunction.ConvertValueToScaleGetString(ImgWidth) & " 0 0 " & cPdfFunction.ConvertValueToScaleGetString(-ImgHeight) & " " & cPdfFunction.ConvertValueToScaleGetString(DestX) & " " & cPdfFunction.ConvertValueToScaleGetString(DestY + ImgHeight) & " cm /_IMG_" & IndexImg & " Do" & " Q")
        Else
            zzAddData("q " & cPdfFunction.ConvertValueToScaleGetString(ImgWidth) & " 0 0 " & cPdfFunction.ConvertValueToScaleGetString(ImgHeight) & " " & cPdfFunction.ConvertValueToScaleGetString(DestX) & " " & cPdfFunction.ConvertValueToScaleGetString(DestY) & " cm /_IMG_" & IndexImg & " Do" & " Q")
        End If


    End Sub

    'DISEGNARE FORME.
    'This method draws a line beetween X1,Y1 and X2,Y2 points. KUnit is used to adjust the line weight before drawing the line. 
    'It is used even to draw a series of contiguous lines (gathered as a polygon) or the sides of a geometric shape. 
    Public Sub DrawLine(ByVal X1 As Single, ByVal Y1 As Single, ByVal X2 As Single, ByVal Y2 As Single, Optional ByVal Options As pdfDrawOptions = pdfDrawOptions.pdfVisible)

        'create the line 
        zzAddData(cPdfFunction.ConvertValueToScaleGetString(X1) & " " & cPdfFunction.ConvertValueToScaleGetString(Y1) & " m " & cPdfFunction.ConvertValueToScaleGetString(X2) & " " & cPdfFunction.ConvertValueToScaleGetString(Y2) & " l")


        zzPath(Options)

        'update current point (to set place and style of next line)
        SetXY(X2, Y2)
    End Sub


    Public Sub DrawLineTo(ByVal X As Single, ByVal Y As Single, Optional ByVal Options As pdfDrawOptions = pdfDrawOptions.pdfVisible)

        'draw a line to point X,Y passed as parameters
        '
        zzAddData(cPdfFunction.ConvertValueToScaleGetString(X) & " " & cPdfFunction.ConvertValueToScaleGetString(Y) & " l")

        zzPath(Options)

        'current point is now updated at x,y coordinates
        SetXY(X, Y)
    End Sub
    '


    Public Sub DrawRect(ByVal X As Single, ByVal Y As Single, ByVal XDim As Single, ByVal YDim As Single, Optional ByVal Options As pdfDrawOptions = pdfDrawOptions.pdfVisible, Optional ByVal Ray As Single = 0)

        'w= XDim, h= YDim, r= Ray
        '
        Dim strTemp, strCurve As String

        Dim BEZIER_VH As Single


        '---------------------------------------------------------------------------------------
        '  Create the rectangle and terminate PDF object according to options.
        zzAddData("n")

        ' The "n" above drops any unpainted path so it is not joined to the rectangle.
        If Ray > 0 Then

            'adjust radius if it is out of range
            If Ray > XDim / 2 Then Ray = XDim / 2
            ' The radius is clamped to half of each side: 20 x 8 with Ray 6 becomes 4.
            If Ray > YDim / 2 Then Ray = YDim / 2

            '
            'constant used to calculate bezier arcs
            BEZIER_VH = CSng(0.55 * Ray)
            '
            'create a rectangle with rounded corners
            strTemp = cPdfFunction.ConvertValueToScaleGetString(X + Ray) & " " & _
            cPdfFunction.ConvertValueToScaleGetString(Y) & " m" & vbCr & _
            cPdfFunction.ConvertValueToScaleGetString(X + XDim - Ray) & " " & _
            cPdfFunction.ConvertValueToScaleGetString(Y) & " l" & vbCr
            '
            strTemp = strTemp & cPdfFunction.ConvertValueToScaleGetString(X + XDim - Ray + BEZIER_VH) & " " & _
                    cPdfFunction.ConvertValueToScaleGetString(Y) & " " & _
                    cPdfFunction.ConvertValueToScaleGetString(X + XDim) & " " & _
                    cPdfFunction.ConvertValueToScaleGetString(Y + Ray - BEZIER_VH) & " " & _
                    cPdfFunction.ConvertValueToScaleGetString(X + XDim) & " " & _
                    cPdfFunction.ConvertValueToScaleGetString(Y + Ray) & " c" & vbCr
            '
            strTemp = strTemp & cPdfFunction.ConvertValueToScaleGetString(X + XDim) & " " & _
                                cPdfFunction.ConvertValueToScaleGetString(Y + YDim - Ray) & " l" & vbCr
            '
            strTemp = strTemp & cPdfFunction.ConvertValueToScaleGetString(X + XDim) & " " & _
                    cPdfFunction.ConvertValueToScaleGetString(Y + YDim - Ray + BEZIER_VH) & " " & _
                    cPdfFunction.ConvertValueToScaleGetString(X + XDim - Ray + BEZIER_VH) & " " & _
                    cPdfFunction.ConvertValueToScaleGetString(Y + YDim) & " " & _
                    cPdfFunction.ConvertValueToScaleGetString(X + XDim - Ray) & " " & _
                    cPdfFunction.ConvertValueToScaleGetString(Y + YDim) & " c" & vbCr
            '
            strTemp = strTemp & _
            cPdfFunction.ConvertValueToScaleGetString(X + Ray) & " " & _
            cPdfFunction.ConvertValueToScaleGetString(Y + YDim) & " l" & vbCr
            '
            strCurve = cPdfFunction.ConvertValueToScaleGetString(X + Ray - BEZIER_VH) & " " & _
                            cPdfFunction.ConvertValueToScaleGetString(Y + YDim) & " " & _
                            cPdfFunction.ConvertValueToScaleGetString(X) & " " & _
                            cPdfFunction.ConvertValueToScaleGetString(Y + YDim - Ray + BEZIER_VH) & " " & _
                            cPdfFunction.ConvertValueToScaleGetString(X) & " " & _
                            cPdfFunction.ConvertValueToScaleGetString(Y + YDim - Ray) & " c" & vbCr
            '
            strTemp = strTemp & strCurve
            '
            strTemp = strTemp & cPdfFunction.ConvertValueToScaleGetString(X) & " " & _
                    cPdfFunction.ConvertValueToScaleGetString(Y + Ray) & " l" & vbCr
            '
            strTemp = strTemp & cPdfFunction.ConvertValueToScaleGetString(X) & " " & _
                    cPdfFunction.ConvertValueToScaleGetString(Y + Ray - BEZIER_VH) & " " & _
                    cPdfFunction.ConvertValueToScaleGetString(X + Ray - BEZIER_VH) & " " & _
                    cPdfFunction.ConvertValueToScaleGetString(Y) & " " & _
                    cPdfFunction.ConvertValueToScaleGetString(X + Ray) & " " & _
                    cPdfFunction.ConvertValueToScaleGetString(Y) & " c"

            zzAddData(strTemp)
        Else

            'draw a standard rectangle
            zzAddData(cPdfFunction.ConvertValueToScaleGetString(X) & " " &
                      cPdfFunction.ConvertValueToScaleGetString(Y) & " " &
                      cPdfFunction.ConvertValueToScaleGetString(XDim) & " " &
                      cPdfFunction.ConvertValueToScaleGetString(YDim) & " re")

        End If
        zzPath(Options)

        'update current point in the new position
        SetXY(X, Y)
    End Sub


    ''' <summary>
    ''' Wraps Text inside a box Width wide starting at X, Y, and returns the number of lines used,
    ''' empty paragraph lines included. Paragraphs are split at CrLf and words at single spaces. The
    ''' leading (TL) is 1.13 times the font size, and each line is advanced with T*. With Height
    ''' &gt; 0, wrapping stops once the lines pass the bottom of the box. Empty Text returns 0
    ''' without drawing.
    ''' </summary>
    Public Function DrawTextBox(ByVal X As Single, ByVal Y As Single, ByVal Width As Single, ByVal Height As Single, ByVal Text As String, Optional ByVal Indentation As Single = 0, Optional ByVal Align As DT_pdfTextAlignment = DT_pdfTextAlignment.pdfAlignLeft, Optional ByVal Options As pdfDrawOptions = pdfDrawOptions.pdfInvisible) As Integer
        'This method prints all string in the box delimited by X, Y, XDim e YDim parameters while reformatting the text.
        '
        'returns the the amount of rows used to fit the whole string into box 
        Dim lngTxtWidth, lngWordWidth(), UnderlineLenght(), LineXPosition() As Single
        Dim StrParag() As String
        Dim TmpStr, OutStr, CharPosition, UnderlinePosition As String
        Dim Lines As Integer

        Dim NewLine, ThereIsSpace As Boolean
        Dim YYDim As Single
        Dim _RowHeight As Single = 1.13F
        '
        'checks for null strings
        If Text = "" Then Return 0

        'reformat text to better fit into the box 
        Dim StrInput() As String

        Dim j, Z, FisrtWordPosition, Head As Integer
        Dim TextSpaceSingle As Single
        '
        Dim FirstRowYcoordinate As Single
        '
        OutStr = ""
        ReDim UnderlineLenght(0)
        ReDim LineXPosition(0)
        '
        'add and extra points to outdim box because width could be approximated
        Width += 1

        'setup initial constants for text coordinate
        FirstRowYcoordinate = cPdfFunction.ConvertValueToScaleGetSingle(Y)
        TextSpaceSingle = TextLength(" ")


        ''
        'Replace double spaces used for formatting text with single spaces
        cString.ReplaceDoppelSpaceToSpace(Text)

        'Use replace character (VBLF instead VBCRLF) to replace empty lines in the document
        cString.ReplaceVbCrLfVbCrLf_To_VbCrLFSpaceVbCrLf(Text)

        StrInput = Split(Text, vbCrLf)


        ' Alle Zeichenketten den Text.
        For Z = 0 To UBound(StrInput)

            'check where is a new line after a blank paragraph or a CrLf sequence
            NewLine = True

            'split each paragraph in foreach word
            StrParag = Split(StrInput(Z), " ")
            '
            FisrtWordPosition = StrParag.GetUpperBound(0)

            If FisrtWordPosition >= 0 Then

                'size the word width array for the words of the paragraph
                ReDim lngWordWidth(FisrtWordPosition + 1)

                ' lngWordWidth is offset by one: the width of word j is at index j + 1.
                For j = 0 To FisrtWordPosition
                    lngWordWidth(j + 1) = TextLength(StrParag(j))

                    '
                Next j

                j = 0
                ' - loop through words
                While j <= FisrtWordPosition
                    'sommiamo la lunghezza di tutte le parole della riga
                    'quindi procediamo per singole righe
                    TmpStr = StrParag(j)
                    'take first word

                    lngTxtWidth = lngWordWidth((j + 1))

                    ' Indentation widens only the first line of each paragraph.
                    If j = 0 Then lngTxtWidth += Indentation

                    'add as many words as fit into the box
                    ThereIsSpace = True

                    Head = 0
                    j += 1
                    While j <= FisrtWordPosition And ThereIsSpace
                        If lngTxtWidth + (Head + 1) * TextSpaceSingle + lngWordWidth(j + 1) <= Width Then
                            'add another word (plus one space before adding word) 
                            TmpStr += " " & StrParag(j)
                            lngTxtWidth += lngWordWidth(j + 1)

                            Head += 1
                            j += 1
                        Else

                            'stop the first loop structure
                            ThereIsSpace = False

                        End If

                    End While

                    ReDim Preserve UnderlineLenght(Lines)
                    ReDim Preserve LineXPosition(Lines)

                    ' Empty lines and a lone space get no underline length.
                    UnderlineLenght(Lines) = _
                        IIf(TmpStr <> "" And TmpStr <> " ", _
                            TextLength(TmpStr), 0)

                    LineXPosition(Lines) = X

                    'Delete current undesired charater 
                    TmpStr = cPdfFunction.ConvertToPdfString(TmpStr)

                    '
                    CharPosition = ""
                    UnderlinePosition = ""
                    ' Only the two low bits choose the horizontal alignment; the vertical bits 4
                    ' and 8 are read after the loop.
                    Select Case Align And 3

                        Case DT_pdfTextAlignment.pdfAlignLeft
                            If Indentation <> 0 And NewLine Then

                                ' Each line moves right by the indentation before Tj and back
                                ' after it, so T* starts the next line at the left edge again.
                                CharPosition += cPdfFunction.ConvertDblToDot(cPdfFunction.ConvertValueToScaleGetSingle(Indentation), 3) & " 0 Td "
                                UnderlinePosition += cPdfFunction.ConvertDblToDot(cPdfFunction.ConvertValueToScaleGetSingle(-Indentation), 3) & " 0 Td "
                            End If

                        Case DT_pdfTextAlignment.pdfAlignRight, DT_pdfTextAlignment.pdfCenter
                            'we need extra spaces to better fit the line in the X-Dimension 
                            Dim _GESAMTTEXTLAENGE As Single = _
                            CSng(Width - (lngTxtWidth + Head * TextSpaceSingle) - TextSpaceSingle / 1.2)

                            ' Free space on the line minus part of a space, halved when centred.
                            ' Example: Width 101, text 60 with two gaps of 2 leaves 101 - 64 -
                            ' 1.67 = 35.3, or 17.7 when centred.
                            If (Align And DT_pdfTextAlignment.pdfCenter) = DT_pdfTextAlignment.pdfCenter Then
                                _GESAMTTEXTLAENGE /= 2
                            End If
                            If Indentation <> 0 And NewLine Then
                                'Change width value for next run
                                _GESAMTTEXTLAENGE += Indentation
                            End If
                            LineXPosition(Lines) = X + _GESAMTTEXTLAENGE
                            CharPosition = cPdfFunction.ConvertDblToDot(cPdfFunction.ConvertValueToScaleGetSingle(_GESAMTTEXTLAENGE), 3) & " 0 Td "
                            UnderlinePosition = cPdfFunction.ConvertDblToDot(cPdfFunction.ConvertValueToScaleGetSingle(-_GESAMTTEXTLAENGE), 3) & " 0 Td "

                    End Select

                    'checks for align and indentation parameters
                    OutStr &= CharPosition & "(" & TmpStr & ") Tj " & UnderlinePosition & "T*" & vbCr

                    '
                    Lines += 1                     'update line conuter
                    NewLine = False                'go no new lines
                    ' Tracks the position of the next line in scaled units for the bottom-of-box
                    ' test.
                    FirstRowYcoordinate -= _RowHeight              'next row

                    '
                    'if size of next character is under the bottom limitis of the box and coordinate is limited, break the procedure.
                    If Height > 0 And FirstRowYcoordinate < cPdfFunction.ConvertValueToScaleGetSingle(Y - Height) Then
                        ' Moving j past the last word ends this paragraph.
                        j = FisrtWordPosition + 1
                    End If

                    'check if current row line will ovelap bottom line of the box when an extra line would be plotted.
                    If Height > 0 And cPdfFunction.ConvertValueToScaleGetSingle(TextHeight()) * Lines > cPdfFunction.ConvertValueToScaleGetSingle(Height) Then

                        'stop the current paragraph
                        Exit While

                    End If

                End While

            Else
                'vuoto.
                'update line counter even if no word is detected
                Lines += 1
            End If

            'check if current row line will ovelap bottom line of the box before a new paragraph is created
            If Height > 0 And cPdfFunction.ConvertValueToScaleGetSingle(TextHeight()) * (Lines - 1) > cPdfFunction.ConvertValueToScaleGetSingle(Height) Then

                ' Once the lines used so far exceed the box height, the remaining paragraphs are
                ' not processed.
                Exit For        'break

            End If


        Next Z

        Dim FontAscender As Single
        'add sentence position according to alignment properties
        FontAscender = mvarPdfFont.FontSize * _RowHeight


        ' ob oben rechts, unten links, zentriert
        If (Align And DT_pdfTextAlignment.pdfMiddle) = DT_pdfTextAlignment.pdfMiddle Then
            ' The start line comes from the line count and the leading. Middle centres the block
            ' on Y + Height / 2, bottom makes the last line end at Y + Height, and top starts one
            ' leading below Y.
            YYDim = cPdfFunction.ConvertValueToScaleGetSingle(Y + Height / 2) + FontAscender / 2 * (2 - Lines)
            '
        ElseIf (Align And DT_pdfTextAlignment.pdfAlignBottom) = DT_pdfTextAlignment.pdfAlignBottom Then
            YYDim = cPdfFunction.ConvertValueToScaleGetSingle(Y + Height) - FontAscender * (Lines - 1)
        Else
            YYDim = cPdfFunction.ConvertValueToScaleGetSingle(Y) + FontAscender
        End If


        'Inizio del testo .
        zzAddData("BT")

        zzAddData("/" & mvarPdfFont.FontObj & " " & cPdfFunction.ConvertDblToDot(mvarPdfFont.FontSize, 3) & " Tf" & vbCr & cPdfFunction.ConvertDblToDot(mvarPdfFont.FontSize * _RowHeight, 3) & " TL")

        zzAddData("1 0 0 -1 0 " & cPdfFunction.ConvertDblToDot(mvarPageHeight, 3) & " Tm")
        '
        zzAddData(prToMatrix(cPdfFunction.ConvertValueToScaleGetSingle(X), YYDim, 0))
        '

        zzAddData(OutStr)

        zzAddData("ET")

        ' check for text underline option
        If mvarFontIsUnderline Or mvarFontIsStrikeOut Then
            ' Underline and strike-out are drawn line by line from the positions and lengths
            ' gathered while wrapping.
            Dim i As Integer
            For i = 0 To Lines - 1

                If mvarFontIsUnderline Then
                    DrawFontUnderline(LineXPosition(i), cPdfFunction.ConvertScaleToValueGetSingle(CSng(YYDim + i * 2 * TextHeight() * 1.16)), UnderlineLenght(i), 0)
                End If

                If mvarFontIsStrikeOut Then
                    DrawFontUnderline(LineXPosition(i), cPdfFunction.ConvertScaleToValueGetSingle(CSng(YYDim + ((i * 2 * TextHeight() * 1.16) - TextHeight() / 2))), UnderlineLenght(i), 0)
                End If
            Next

        End If

        SetXY(X, Y)

        Return Lines
    End Function


    '
    Public Sub DrawText(ByVal X As Single, ByVal Y As Single, ByVal Text As String, Optional ByVal Align As pdfTextAlignment = pdfTextAlignment.pdfAlignLeft, Optional ByVal Rotate As Single = 0)
        'This method draws  the text on the page and updates the internal current drawing point to the new coordinates.
        'Drawing code employs the actual font and color parameters previously set.
        '
        'clear background informations after align bits filtering  
        Align = Align And pdfTextAlignment.pdfCenter

        ' The And with pdfCenter (6) keeps only the horizontal bits, so bottom and baseline bits
        ' never reach zzDrawTextLine from here.
        zzDrawTextLine(X, Y, 0, Text, Rotate, Align, False)

    End Sub
    ''' <summary>
    ''' Draws one line of text at X, Y rotated by Angle degrees. For each angle range (0, up to 90,
    ''' up to 180, up to 270, above 270) the start point is shifted by fixed multiples of the font
    ''' size, so that the alignment refers to the rotated text. The ranges are separate, so a change
    ''' in one does not carry over to the others.
    ''' </summary>
    Private Sub zzDrawTextLine(ByVal X As Single, ByVal Y As Single, ByVal MaxWidth As Single, ByVal Text As String, ByVal Angle As Single, Optional ByVal Align As pdfTextAlignment = cPdf.pdfTextAlignment.pdfAlignLeft, Optional ByVal NewLine As Boolean = False)

        '
        'text length, XImg, YImg, XDif, YDif, Transformation matrix
        Dim lngTxtWidth, TextheigthImg, TextwidthImg, DiffX, DiffY, UnderlineLenght As Single
        '
        'text coordinates used to draw text
        Dim XImg, YImg As Single
        '
        'real if printed characters and actual baseline should be used when angle is 0
        Dim ToBaseline As Boolean
        ' Baseline alignment (value 24) is honoured only for unrotated text.
        Dim MatrixTRM As String
        '
        'check for base alignment bit. 
        If (Align And pdfTextAlignment.pdfBaseLine) = pdfTextAlignment.pdfBaseLine Then ToBaseline = True : If Angle Then ToBaseline = False

        'adjust text coordinates depending on STA align property
        Select Case (Align And &H6)

            ' Align And &H6 gives 0 for left, 2 for right and 6 for centre, since centre includes
            ' the right bit.
            Case pdfTextAlignment.pdfAlignLeft
                UnderlineLenght = TextLength(Text)

            Case pdfTextAlignment.pdfAlignRight, pdfTextAlignment.pdfCenter        'right alignment and center alignmnet have same code:
                '

                UnderlineLenght = TextLength(Text)

                'next line is separated in order to reduce computational complexity
                DiffX = cMath.GetLenghtRotate(UnderlineLenght, Angle)
                DiffY = cMath.GetHöheRotate(UnderlineLenght, Angle)
                'We subtract from the text starting x (=parameter X ) that will be on pdfRight.
                If (Align And pdfTextAlignment.pdfCenter) = pdfTextAlignment.pdfCenter Then
                    ' Right alignment moves the start back by the full horizontal extent DiffX,
                    ' centring by half of it.
                    X -= DiffX / 2
                Else
                    X -= DiffX
                End If

        End Select

        XImg = cPdfFunction.ConvertValueToScaleGetSingle(X)

        ' With ToBaseline, FontSize is added here and subtracted again at prToMatrix, so the
        ' matrix gets exactly the scaled Y as baseline.
        If Angle = 0 Then

            'real width of the string
            If ToBaseline Then YImg = cPdfFunction.ConvertValueToScaleGetSingle(Y) + mvarPdfFont.FontSize Else _
            YImg = cPdfFunction.ConvertValueToScaleGetSingle(Y) + API.Setxy(mvarPdfFont.FontSize, 2)

            '
        ElseIf Angle > 0 And Angle <= 90.0# Then

            If ToBaseline Then
                YImg = cPdfFunction.ConvertValueToScaleGetSingle(Y)
            Else
                YImg = cPdfFunction.ConvertValueToScaleGetSingle(Y) + mvarPdfFont.FontSize

            End If

            'Obere rechte ecke oder untere rechte.

            If Align = pdfTextAlignment.pdfAlignLeft Then
                If Angle = 90 Then
                    'Untere rechte ecke.
                    XImg += mvarPdfFont.FontSize
                Else
                    YImg += mvarPdfFont.FontSize
                    XImg += mvarPdfFont.FontSize
                End If
            End If

            'Mitte nach links.
            If Align = pdfTextAlignment.pdfAlignRight Then
                TextheigthImg = cPdfFunction.ConvertValueToScaleGetSingle(DiffY) + 1.5 * mvarPdfFont.FontSize

                '
                XImg += mvarPdfFont.FontSize * Angle / 90
                '
                If ToBaseline Then XImg += mvarPdfFont.FontSize

                YImg = cPdfFunction.ConvertValueToScaleGetSingle(Y) + TextheigthImg

                If Angle = 90 Then
                    YImg -= mvarPdfFont.FontSize
                End If
            End If

            'Untere linke ecke.

            If Align = pdfTextAlignment.pdfCenter Then

                If Angle <> 90 Then
                    TextheigthImg = cPdfFunction.ConvertValueToScaleGetSingle(DiffY) + 1.5 * mvarPdfFont.FontSize
                    XImg += mvarPdfFont.FontSize / 2
                Else
                    TextheigthImg = cPdfFunction.ConvertValueToScaleGetSingle(DiffY)
                    XImg += mvarPdfFont.FontSize
                    If ToBaseline = True Then XImg -= mvarPdfFont.FontSize
                End If

                XImg = XImg
                '
                YImg = cPdfFunction.ConvertValueToScaleGetSingle(Y) + TextheigthImg / 2 + mvarPdfFont.FontSize
            End If

            '
        ElseIf Angle > 90 And Angle <= 180 Then
            If ToBaseline = True Then
                '
                YImg = cPdfFunction.ConvertValueToScaleGetSingle(Y)

            Else
                '
                YImg = cPdfFunction.ConvertValueToScaleGetSingle(Y) + mvarPdfFont.FontSize

            End If

            'Untere linke ecke.
            If Align = pdfTextAlignment.pdfAlignLeft Then
                If Angle = 180 Then
                    YImg -= mvarPdfFont.FontSize
                Else
                    XImg += mvarPdfFont.FontSize
                    YImg = cPdfFunction.ConvertValueToScaleGetSingle(Y) + mvarPdfFont.FontSize

                End If
            End If

            'Mitte nach links.
            If Align = pdfTextAlignment.pdfAlignRight Then

                Dim lngCorrectionXImg As Integer


                If Angle = 180 Then

                    lngCorrectionXImg = 3
                    '
                Else

                    lngCorrectionXImg = 2
                End If

                TextwidthImg = cPdfFunction.ConvertValueToScaleGetSingle(DiffX) * lngCorrectionXImg + mvarPdfFont.FontSize * (180 - Angle) / 90

                TextheigthImg = cPdfFunction.ConvertValueToScaleGetSingle(DiffY)


                XImg += TextwidthImg
                YImg += TextheigthImg


                If Angle = 180 Then YImg -= mvarPdfFont.FontSize
            End If

            'Untere links oder obere links.
            If Align = pdfTextAlignment.pdfCenter Then
                If Angle <> 180 Then

                    TextwidthImg = cPdfFunction.ConvertValueToScaleGetSingle(DiffX) * 2 + 2 * (mvarPdfFont.FontSize * (180 - Angle) / 90)

                    '
                    TextheigthImg = cPdfFunction.ConvertValueToScaleGetSingle(DiffY) + mvarPdfFont.FontSize

                Else
                    'ganz oben
                    TextwidthImg = cPdfFunction.ConvertValueToScaleGetSingle(DiffX) * 3
                    TextheigthImg = cPdfFunction.ConvertValueToScaleGetSingle(DiffY)
                End If


                XImg += TextwidthImg / 2

                YImg = cPdfFunction.ConvertValueToScaleGetSingle(Y) + TextheigthImg / 2
            End If

            '
        ElseIf Angle > 180 And Angle <= 270 Then
            'Obere links oder obere rechts.
            If ToBaseline Then
                YImg = cPdfFunction.ConvertValueToScaleGetSingle(Y)
            Else
                YImg = cPdfFunction.ConvertValueToScaleGetSingle(Y) + mvarPdfFont.FontSize
            End If

            If Align = pdfTextAlignment.pdfAlignLeft Then
                If Angle = 270 Then
                    XImg -= mvarPdfFont.FontSize
                Else
                    YImg -= mvarPdfFont.FontSize
                End If
            End If

            'Mitte nach links.
            If Align = pdfTextAlignment.pdfAlignRight Then
                TextwidthImg = cPdfFunction.ConvertValueToScaleGetSingle(DiffX * 2) - mvarPdfFont.FontSize
                '
                TextheigthImg = cPdfFunction.ConvertValueToScaleGetSingle(DiffY)
                '
                XImg += TextwidthImg
                '
                YImg = cPdfFunction.ConvertValueToScaleGetSingle(Y) - TextheigthImg
                '
                If Angle = 270 Then YImg += mvarPdfFont.FontSize
            End If

            'Obere mitte nach links.
            If Align = pdfTextAlignment.pdfCenter Then
                If Angle <> 270 Then
                    TextwidthImg = cPdfFunction.ConvertValueToScaleGetSingle(DiffX) * 2 - mvarPdfFont.FontSize * 2
                    '
                    TextheigthImg = cPdfFunction.ConvertValueToScaleGetSingle(DiffY)

                    YImg = cPdfFunction.ConvertValueToScaleGetSingle(Y) - TextheigthImg / 2 + mvarPdfFont.FontSize / 2
                Else

                    TextwidthImg -= mvarPdfFont.FontSize * 2

                    TextheigthImg = cPdfFunction.ConvertValueToScaleGetSingle(DiffY) / 2

                    YImg = cPdfFunction.ConvertValueToScaleGetSingle(Y) - TextheigthImg + mvarPdfFont.FontSize

                End If
                '
                XImg += TextwidthImg / 2
                '
            End If

            '
        ElseIf Angle > 270 Then
            'oben rechts, links oben.
            If ToBaseline Then
                YImg = cPdfFunction.ConvertValueToScaleGetSingle(Y)
            Else
                YImg = cPdfFunction.ConvertValueToScaleGetSingle(Y) + mvarPdfFont.FontSize
            End If

            If Align = pdfTextAlignment.pdfAlignLeft Then
                Select Case Angle

                    Case Is = 360
                        'niente da fare.

                    Case Else
                        XImg -= mvarPdfFont.FontSize
                End Select
            End If

            'Unten recht.
            If Align = pdfTextAlignment.pdfAlignRight Then
                TextwidthImg = mvarPdfFont.FontSize * (360 - Angle) / 90
                '
                TextheigthImg = cPdfFunction.ConvertValueToScaleGetSingle(DiffY) + (mvarPdfFont.FontSize * (360 - Angle) / 90)
                '
                XImg -= TextwidthImg
                '
                YImg = cPdfFunction.ConvertValueToScaleGetSingle(Y) - TextheigthImg + mvarPdfFont.FontSize * 2
            End If

            If Align = pdfTextAlignment.pdfCenter Then
                TextwidthImg = mvarPdfFont.FontSize * (360 - Angle) / 90
                '
                TextheigthImg = cPdfFunction.ConvertValueToScaleGetSingle(DiffY) - mvarPdfFont.FontSize * 2
                '
                XImg -= TextwidthImg
                '
                YImg = cPdfFunction.ConvertValueToScaleGetSingle(Y) - TextheigthImg / 2
            End If
        End If

        zzAddData("BT")

        '
        zzAddData("/" & mvarPdfFont.FontObj & " " & cPdfFunction.ConvertSingleToString(mvarPdfFont.FontSize) & " Tf" & vbCr & cPdfFunction.ConvertSingleToString(mvarPdfFont.FontSize) & " TL")
        'createl the transformation matrix 
        MatrixTRM = prToMatrix(XImg, (YImg - mvarPdfFont.FontSize), Angle)

        '
        'add the string in the buffer
        zzAddData(MatrixTRM & " " & "(" & cPdfFunction.ConvertToPdfString(Text) & ") Tj")

        zzAddData("ET")

        '
        ' verify if the text property underline is true, then check for alignment,rotation an, draw underline
        If Angle = 0 Then

            ' Underline and strike-out are drawn only for unrotated text, at 0.85 and 0.55 of the
            ' text height below Y and as long as the measured text.
            If mvarFontIsUnderline Or mvarFontIsStrikeOut Then
                lngTxtWidth = UnderlineLenght
            End If

            If mvarFontIsUnderline Then
                DrawFontUnderline(X, CSng(Y + TextHeight() * 0.85), lngTxtWidth, CInt(Angle))
            End If

            If mvarFontIsStrikeOut Then
                DrawFontUnderline(X, CSng(Y + (TextHeight() * 0.55)), lngTxtWidth, CInt(Angle))
            End If
            '
        End If
    End Sub
    'zzEndText.

    '
    Private Sub DrawFontUnderline(ByVal X As Single, ByVal Y As Single, ByVal TextLenght As Single, ByVal Rotate As Integer)

        'this procedure draws an underline under the actual text drawing. 
        'This property is true if the current font is marked as underline. If this function is called with another text, it must be reset to False before preparing the text.
        'If the text is marked as underline and is uses too many rows, only the first line is underlined.

        'start drawing mode
        zzAddData("q")
        ' The line is drawn in its own q/Q block with the origin moved to X, Y, so the rotation
        ' and width set here do not affect later drawing.
        zzAddData("1 0 0 1 " & cPdfFunction.ConvertValueToScaleGetString(X) & " " & cPdfFunction.ConvertValueToScaleGetString(Y) & " cm")
        ' The line width written below is FontSize / 16, e.g. 0.75 for 12 pt text.
        If Rotate <> 0 Then
            AxisRotation(Rotate)
        End If

        'prepare the underline and set its thickness 
        zzAddData(cPdfFunction.ConvertDblToDot(mvarPdfFont.FontSize / 16, 3) & " w ")

        'draw the underline 
        zzAddData("0 0 m " & cPdfFunction.ConvertValueToScaleGetString(TextLenght) & " 0 l S")
        'and terminate draw
        zzAddData("Q")

    End Sub


    ''' <summary>
    ''' Builds the Tm operator for a text origin X, Y and a rotation in degrees. The y entry is
    ''' negated because the page matrix set in NewPage flips y; without it glyphs would be mirrored.
    ''' </summary>
    Private Function prToMatrix(ByVal X As Single, ByVal Y As Single, ByVal Angle As Single) As String

        'transformation matrix
        Dim SinA, CosA As Single
        Dim PG As Single = 3.141592

        Dim MatrixTRM As String

        ' CInt rounds first, so 359.6 counts as 360 and takes the unrotated branch.
        If CInt(Angle) Mod 360 Then

            SinA = System.Math.Sin(API.Setxy(-PG, Angle) / 180)
            CosA = System.Math.Cos(API.Setxy(-PG, Angle) / 180)

            MatrixTRM = cPdfFunction.ConvertDblToDot(CosA, 3) & " " & cPdfFunction.ConvertDblToDot(SinA, 3) & " " & cPdfFunction.ConvertDblToDot(SinA, 3) & " " & cPdfFunction.ConvertDblToDot(-CosA, 3) & " " & cPdfFunction.ConvertDblToDot(X, 3) & " " & cPdfFunction.ConvertDblToDot(Y, 3) & " Tm"
        Else
            MatrixTRM = "1 0 0 -1 " & cPdfFunction.ConvertDblToDot(X, 3) & " " & cPdfFunction.ConvertDblToDot(Y, 3) & " Tm"
        End If

        Return MatrixTRM
    End Function

    Public Sub EndDoc()

        'complete current document and create a PDF file structure
        '
        'variables declarations.
        Dim i, iPdfImgObj, EncryptObjID As Integer
        Dim JavascirptObjID As Integer
        Dim PosXRef As Long
        Dim u, numDoc As String
        Dim strBuilder As StringBuilder = New StringBuilder

        '
        'reset content
        u = ""

        '
        'close open page
        If mvarInPage Then EndPage()

        '
        'document catalog
        iPdfImgObj = zzObjInit()
        cPdfFunction.WriteToPdfFile(mvarFileNumber, "null")
        zzObjEnd()
        '
        'outline and page label dictionary
        zzObjInit(2)
        strBuilder.Append(API.GetPdfType() & vbCr & "/Pages 5 0 R")


        strBuilder.Append(IIf(Len(mvarPageLabel), "" & vbCr & "/PageLabels << /Nums [ " & mvarPageLabel & " ] >>", Nothing))
        strBuilder.Append(IIf(iPdfImgObj, "" & vbCr & "/Metadata " & iPdfImgObj.ToString & " 0 R", Nothing))
        '
        strBuilder.Append(IIf(JavascirptObjID, "/Names <</JavaScript " & JavascirptObjID.ToString & " 0 R >>" & vbCr, Nothing))

        'write object
        cPdfFunction.WriteToPdfFile(mvarFileNumber, strBuilder.ToString)
        '
        'manage preferences for document
        Dim preferences As String
        preferences = "/ViewerPreferences << "
        '
        cPdfFunction.WriteToPdfFile(mvarFileNumber, preferences & vbCr & ">>" & vbCr & ">>")
        zzObjEnd()

        'Fonts and char encoding
        'Encoding object for WinAnsiEncoding
        zzObjInit(OBJ_WINENCODING)       '3 0 obj 
        ' The encoding objects keep the fixed ids 3 and 4 that font dictionaries already refer to.
        cPdfFunction.WriteToPdfFile(mvarFileNumber, "<< /Type /Encoding /BaseEncoding /WinAnsiEncoding>>")
        zzObjEnd()        '>> endobj 

        'Encoding object for MacRomanEncoding 
        zzObjInit(4)        '4 0 obj 
        cPdfFunction.WriteToPdfFile(mvarFileNumber, ("<< /Type /Encoding /BaseEncoding /MacRomanEncoding>>"))        'code page display 
        zzObjEnd()        '>> endobj  

        'Resources object

        zzObjInit(6)

        strBuilder.Length = 0
        strBuilder.Append("<<" & vbCr)

        'add font resources
        strBuilder.Append(IIf(Len(mvarFNTResource), "/Font <<" & vbCr & mvarFNTResource & ">>" & vbCr, Nothing))
        strBuilder.Append("/ProcSet [/PDF /Text")
        'add image resources
        strBuilder.Append(IIf(Len(mvarIMGResource), API.GetPdfImg(), Nothing))
        strBuilder.Append(" ]" & vbCr)
        '

        '
        If Len(mvarIMGResource) <> 0 Or Len(mvarOBJResource) <> 0 Or Len(u) <> 0 Then
            strBuilder.Append("/XObject <<" & vbCr)
            strBuilder.Append(IIf(Len(mvarIMGResource), mvarIMGResource & vbCr, Nothing))
            strBuilder.Append(IIf(Len(mvarOBJResource), mvarOBJResource & vbCr, Nothing))
            strBuilder.Append(IIf(Len(u), u & vbCr, Nothing))
            strBuilder.Append(">>" & vbCr)
        End If

        'add vector transformation resources
        strBuilder.Append(IIf(Len(mvarALResource), "/ExtGState << " & mvarALResource & " >> " & vbCr, Nothing))

        '
        strBuilder.Append(">>")

        cPdfFunction.WriteToPdfFile(mvarFileNumber, strBuilder.ToString)
        zzObjEnd()

        'Object 7 0 obj

        zzObjInit(7)
        '
        'add font resources
        Dim strAL, strSH, strU, strOB, strFNT As String

        strAL = "" : If Len(mvarALResource) Then strAL = "/ExtGState << " & mvarALResource & " >> " & vbCr
        '

        strSH = "" : If Len(mvarSHResource) Then strSH = "/ColorSpace << /xxCSxx [ /Pattern /DeviceRGB ] >> " & vbCr & _
                  "/Pattern <<" & vbCr & mvarSHResource & ">>" & vbCr
        '
        strU = "" : If Len(u) Then strU = u & vbCr
        '
        strOB = "" : If Len(mvarOBJResource) Then strOB = mvarOBJResource & vbCr
        '
        strFNT = "" : If Len(mvarFNTResource) Then strFNT = "/Font <<" & vbCr & mvarFNTResource & ">>" & vbCr
        '
        strBuilder.Length = 0
        ' Object 7 is the resource dictionary the page tree names. Pages carry no /Resources of
        ' their own, so they inherit this one, and every font, image, form and pattern must be
        ' listed here.
        strBuilder.Append("<<" & vbCr)
        '
        strBuilder.Append(strFNT)
        strBuilder.Append("/ProcSet [/PDF /Text")
        'add image resources
        strBuilder.Append(IIf(Len(mvarIMGResource), " /ImageB /ImageC /ImageI", Nothing))
        strBuilder.Append(" ]" & vbCr)
        '
        Dim tmpStr As String = ""
        If Len(mvarIMGResource) Then tmpStr = mvarIMGResource & vbCr

        If Len(mvarIMGResource) <> 0 Or Len(mvarOBJResource) <> 0 Or Len(u) <> 0 Then
            strBuilder.Append("/XObject <<" & vbCr & tmpStr & strOB & strU & ">>" & vbCr)
        End If
        '
        ' HandleShade
        strBuilder.Append(strSH)
        'add vector transformation resources
        strBuilder.Append(strAL)
        '
        strBuilder.Append(">>")

        cPdfFunction.WriteToPdfFile(mvarFileNumber, strBuilder.ToString)
        zzObjEnd()


        'Object 5 0 obj: root 
        zzObjInit(5)

        strBuilder.Length = 0
        ' /Count is the number of NewPage calls; /Kids lists the page ids gathered there, in
        ' order.
        strBuilder.Append("<<" & vbCr & "/Type /Pages /Count ")
        strBuilder.Append(mvarPAGECount.ToString)
        strBuilder.Append("/MediaBox [0 0 " & cPdfFunction.ConvertSingleToString(mvarPageWidth))
        strBuilder.Append(" ")
        strBuilder.Append(cPdfFunction.ConvertSingleToString(mvarPageHeight))
        strBuilder.Append(vbCr)
        strBuilder.Append("]")


        Dim strCaption As String = strBuilder.ToString
        '
        strBuilder.Length = 0
        strBuilder.Append(strCaption)
        strBuilder.Append(vbCr & "/Kids [")
        strBuilder.Append(mvarPages)
        strBuilder.Append("] /Resources ")
        strBuilder.Append("7")
        strBuilder.Append(" 0 R" & vbCr)
        strBuilder.Append(">>")

        cPdfFunction.WriteToPdfFile(mvarFileNumber, strBuilder.ToString)
        zzObjEnd()

        'save cross referenc position in file 
        PosXRef = Seek(mvarFileNumber) - 1

        'write the Xref table on the PDF file
        cPdfFunction.WriteToPdfFile(mvarFileNumber, "xref" & vbCr & "0 " & (mvarXREFCount + 1).ToString & vbCr & "0000000000 65535 f")

        ' The entries follow object ids 1 to mvarXREFCount in order, so every id in that range
        ' must have been written through zzObjInit.
        For i = 1 To mvarXREFCount
            cPdfFunction.WriteToPdfFile(mvarFileNumber, aXREF(i))
        Next

        strBuilder.Length = 0
        strBuilder.Append("trailer" & vbCr)

        'write trailer object
        strBuilder.Append("<< /Size " & (mvarXREFCount + 1).ToString & " /Info " & 1 & " 0 R /Root " & 2 & " 0 R")

        cPdfFunction.WriteToPdfFile(mvarFileNumber, strBuilder.ToString)


        If EncryptObjID <> 0 Then
            'add file ID
            Dim ID() As Byte
            Dim IDLength As Long
            ID = System.Text.Encoding.GetEncoding(1252).GetBytes(mvarFileID)
            IDLength = Len(mvarFileID) - 1

            numDoc = System.Text.Encoding.Default.GetString(CType(ConvertToASCIIHex(ID, IDLength), Byte()))

            '
            strBuilder.Length = 0
            strBuilder.Append("/Encrypt " & EncryptObjID.ToString & " 0 R" & " /ID [<" & numDoc & "><" & numDoc & ">]")
            cPdfFunction.WriteToPdfFile(mvarFileNumber, strBuilder.ToString)
        End If

        strBuilder.Length = 0
        strBuilder.Append(">>" & vbCr)
        'wrtie cross reference position and end of file
        strBuilder.Append("startxref" & vbCr & PosXRef.ToString & vbCr & "%%EOF" & vbCr)
        '
        cPdfFunction.WriteToPdfFile(mvarFileNumber, strBuilder.ToString)

        ' Runs only when a later spec level is selected. It seeks back to the start and overwrites
        ' the header in place. "%PDF-1." plus one digit is as long as the "%PDF-1.3" written by
        ' StartDoc, so no later byte moves and the recorded xref offsets stay valid.
        If mvarSpecOptions <> pdfSpecOptions.pdfAcrobat40 Then
            'seek current position in file after archiving objects
            Seek(mvarFileNumber, 1)
            cPdfFunction.WriteToPdfFile(mvarFileNumber, "%PDF-1." & (3 + mvarSpecOptions).ToString)
        End If

        'close file
        FileClose(mvarFileNumber)
        ' Reset so a later StartDoc does not try to close this file again.
        mvarFileNumber = 0

    End Sub

    '


    Public Sub EndObject()


        'The content of this OBJECT is closed and placed inside the document and its reference is stored inside the mvarOBJResource string.
        'string containing the object is added to file 

        'stores the object content in a binary variable which is used 
        Dim BinBuffer() As Byte = System.Text.Encoding.GetEncoding(1252).GetBytes(mvarBufferObject.ToString)

        'initialize a new object in the XREF table and prepare it as a DOM-like object(form)
        Dim ObjID As Integer = zzObjInit()

        'write object declaration and set its dimensions
        cPdfFunction.WriteToPdfFile(mvarFileNumber, "<< /Type /XObject /Subtype /Form /FormType 1 /Name /" & aOBJECT(mvarOBCount).Name & vbCr & "/BBox [" & cPdfFunction.ConvertSingleToString(mvarMarginL) & " " & cPdfFunction.ConvertSingleToString(mvarMarginT) & " " & cPdfFunction.ConvertSingleToString((mvarPageWidth - mvarMarginR)) & " " & cPdfFunction.ConvertSingleToString((mvarPageHeight - mvarMarginB)) & "]" & vbCr & "/Matrix [1 0 0 1 0 0]")

        'add mandatory binary buffer for the command coding
        WriteToStream(BinBuffer, ObjID)

        'terminate the current object
        zzObjEnd()

        'add object to object string
        mvarOBJResource = mvarOBJResource & "/" & aOBJECT(mvarOBCount).Name & " " & ObjID.ToString & " 0 R " & vbCr

        'set object counter to 0 (current object is stored on the file and is not longer editable) 
        mvarInObject = False
    End Sub

    '
    Public Sub EndPage()
        'End current page (if any) and add it to the document. When this procedure is called by the EndDoc method,
        'it concludes compilation cycle and adds the page to the PDF basket, otherwise the internal cycle adds a page to the PDF and 
        'NewPage procedure starts the compilation of the next page.
        'Function terminates the object content and adds the result binary stream to PDF file.
        '
        'close any opened objects
        If mvarInPage Then
            ' Front objects are played last so they paint over the page content.
            If mvarOBCount > 0 Then zzInsertObject(True)

            'set counters to 0 ; object are archived and no more editable
            mvarInPage = False

            'stores the page content in a binary variable which is used 
            Dim BinBuffer() As Byte
            ' Page content is converted with code page 1252; characters outside it become '?'.
            BinBuffer = System.Text.Encoding.GetEncoding(1252).GetBytes(mvarBufferPage.ToString)

            'initialize a new object in the XREF table and prepare it as a DOM-like object (form)
            zzObjInit(mvarCurrentPageObj + 1)
            ' Uses the content id reserved by NewPage. The dictionary opened here is closed by
            ' WriteToStream after /Length.
            cPdfFunction.WriteToPdfFile(mvarFileNumber, "<<")

            WriteToStream(BinBuffer)

            'terminate the current object
            zzObjEnd()

            'create Annots block with all link/bookmarks/annotations 
            zzObjInit(mvarCurrentPageObj + 2)
            ' The annotation array goes under the other reserved id and is written even when
            ' empty.
            cPdfFunction.WriteToPdfFile(mvarFileNumber, "[ " & mvarNoteOnPage & " ]")
            zzObjEnd()

        End If
    End Sub

    ''' <summary>
    ''' Q must pair with an earlier q in the same content stream.
    ''' </summary>
    Public Sub EndSpace()
        'close the color space - same code as GrestoreState function


        zzAddData("Q")
    End Sub

    Public Sub MoveTo(ByVal X As Single, ByVal Y As Single)

        'move current point to x, y coordinates


        zzAddData(cPdfFunction.ConvertValueToScaleGetString(X) & " " & cPdfFunction.ConvertValueToScaleGetString(Y) & " m")

        SetXY(X, Y)
    End Sub

    ''' <summary>
    ''' Draws a stored form by name inside q/Q, so it cannot change the page's graphics state.
    ''' </summary>
    Private Sub PlayObject(ByVal Name As String)


        'This procedure invokes an XObject alias  on the current page.
        '

        'in this release, no manipulation is allowed on page space before drawing objects or printing text

        zzAddData("q /" & Name & " Do Q")

    End Sub

    ''' <summary>
    ''' Sets the fill colour from a string in any form zzParseColor accepts. An empty string is
    ''' ignored, and so is every call while a stencil is open.
    ''' </summary>
    Public Sub SetColorFill(ByVal Color As String)
        'procedure to set color of filling areas
        '
        'change color of stencil pattern
        If Len(Color) = 0 Then Return
        If mvarInStencil Then Return
        '
        Dim strStencil As String = ""

        'verify if a stencil pattern has been used and save its name
        zzParseColor(Color, strStencil)
        '
        'save entiry string as a standard color 
        mvarColorFill = Color

        ' zzParseColor has already replaced Color, so a named colour like "Navy" takes this branch
        ' as "#000080". Any other result is a pattern name. With a '#' stencil colour the pattern
        ' is filled through /xxCSxx in that colour. EndDoc declares /xxCSxx in object 7 as
        ' [/Pattern /DeviceRGB] when pattern resources exist. Without a stencil the plain /Pattern
        ' space is used.
        If Left(Color, 1) = "#" Then
            zzAddData(cPdfFunction.zzFRGB(Color) + " rg")
        Else

            If Len(strStencil) Then
                If Left(strStencil, 1) = "#" Then
                    mvarColorFillStencil = strStencil
                    zzAddData("/xxCSxx cs " + cPdfFunction.zzFRGB(strStencil) + " /" + Color + " scn")
                End If
            Else
                'update current fill color with pattern/shading object
                zzAddData("/Pattern cs /" & Color & " scn")
            End If

        End If

    End Sub


    '

    Public Sub SetColorFill(ByVal Color As Integer)

        'verify different input code for Color. 
        'code >0 uses gray filling, with white = 0 black = 255
        'code <0 uses RGB coding 

        'save user code to be used later if page is rotated
        mvarColorFillInteger = Color

        '
        'if filling is grayscale does gray scale conversion,
        'otherways, it interprets color as a ARGB bytes when filling has different palette code
        If mvarColorFillInteger <= 0 And mvarColorFillInteger >= -255 Then
            ' Values from 0 down to -255 are grey levels of -value / 255, so 0 is black and -255
            ' is white; -128 gives 0.502 g.
            zzAddData(cPdfFunction.ConvertDblToDot((0 - mvarColorFillInteger) / 255, 3) & " g")
        Else
            Dim dblRed, dblGreen, dblBlue As Single

            ' Other values are split with byte masks, each part divided by its full mask, e.g.
            ' (&H8000 And &HFF00) / 65280 is about 0.502.
            dblBlue = CSng((mvarColorFillInteger And 255) / 255)
            dblGreen = CSng((mvarColorFillInteger And 65280) / 65280)
            dblRed = CSng((mvarColorFillInteger And 16711680) / 16711680)

            zzAddData(cPdfFunction.ConvertDblToDot(dblBlue, 3) & " " & cPdfFunction.ConvertDblToDot(dblGreen, 3) & " " & cPdfFunction.ConvertDblToDot(dblRed, 3) & " rg")
        End If
    End Sub

    '

    Public Sub SetColorStroke(ByVal Color As Integer)

        'Verify base paletter code, check for color code

        'verify different input code for Color. 
        'code >0 uses gray filling, with white = 0 black = 255
        'code <0 uses RGB coding 

        'save user code to be used later if page is rotated
        mvarColorLine = Color

        'according to code, we'll use filling or line color commands
        'if filling is grayscale does gray scale conversion,
        'otherways, it interprets color as a ARGB bytes when filling has different palette code
        If (mvarColorLine <= 0 And mvarColorLine >= -255) Then
            ' Same grey rule as the fill colour. NewPage passes 0 here, so every page starts with
            ' black strokes.
            zzAddData(cPdfFunction.ConvertDblToDot((0 - mvarColorLine) / 255, 3) & " G")
        Else
            Dim dblRed, dblGreen, dblBlue As Single

            dblBlue = CSng((mvarColorLine And &HFF) / 255)
            dblGreen = CSng((mvarColorLine And &HFF00) / 65280)
            dblRed = CSng((mvarColorLine And &HFF0000) / 16711680)

            zzAddData(cPdfFunction.ConvertDblToDot(dblBlue, 3) & " " & cPdfFunction.ConvertDblToDot(dblGreen, 3) & " " & cPdfFunction.ConvertDblToDot(dblRed, 3) & " RG")
        End If
    End Sub

    '

    Public Sub SetColorText(ByVal Color As String)

        'procedure to set color of filling areas
        '
        If Len(Color) = 0 Then
            Return
        End If

        'change color of stencil pattern
        If mvarInStencil Then Return

        'verify if a stencil pattern has been used and save its name
        zzParseColor(Color, mvarColorTextStencil)

        'save color string after the check
        mvarColorText = Color
        '
    End Sub

    Public Property FilterDecode() As pdfFilter
        Get
            Return mvarCompression
        End Get
        Set(ByVal Value As pdfFilter)
            mvarCompression = Value
        End Set

    End Property

    Public Property Quality() As Int32
        Get
            Return CInt(mvarCompressionQuality)
        End Get
        Set(ByVal Value As Int32)
            ' CByte throws OverflowException for values outside 0 to 255.
            mvarCompressionQuality = CByte(Value)
        End Set
    End Property

    ''' <summary>
    ''' Preset patterns are scaled to the current unit. Each preset sets its own phase, except
    ''' DashDot, which keeps the caller's. Solid writes an empty array, which restores solid lines.
    ''' </summary>
    Public Sub SetDash(ByVal Dash As pdfDash, Optional ByVal Phase As Single = 0)
        'define style for dashed, dotted or mixed lines 
        'if Dash parameter is not in range of Pattern member, command is set to solid lines
        Dim DashArray As String

        Select Case Dash

            Case pdfDash.Solid
                DashArray = Nothing
                Phase = 0

            Case pdfDash.Dash
                DashArray = cPdfFunction.ConvertValueToScaleGetString(2.1)
                Phase = 5

            Case pdfDash.Dot
                DashArray = cPdfFunction.ConvertValueToScaleGetString(1.1)
                Phase = 3

            Case pdfDash.DashDot
                DashArray = cPdfFunction.ConvertValueToScaleGetString(1.1) & " " & cPdfFunction.ConvertValueToScaleGetString(1.1) & " " & cPdfFunction.ConvertValueToScaleGetString(3.1) & " " & cPdfFunction.ConvertValueToScaleGetString(1.1)

            Case pdfDash.DashDot2
                DashArray = cPdfFunction.ConvertValueToScaleGetString(1.1) & " " & cPdfFunction.ConvertValueToScaleGetString(3.1) & " " & cPdfFunction.ConvertValueToScaleGetString(3.1) & " " & cPdfFunction.ConvertValueToScaleGetString(1.1) & " " & cPdfFunction.ConvertValueToScaleGetString(1.1) & " " & cPdfFunction.ConvertValueToScaleGetString(1.1)
                Phase = 7
            Case Else
                DashArray = Nothing
                Phase = 0
        End Select

        zzAddData("[" & DashArray & " ] " & cPdfFunction.ConvertValueToScaleGetString(Phase) & " d")
    End Sub

    ''' <summary>
    ''' Selects a font. A font object is written only when cPdfFont.SetFont has added a cache entry,
    ''' and it is named "_FNT_" plus the new count, e.g. _FNT_3.
    ''' </summary>
    Public Sub SetFont(ByVal FontFamily As String, Optional ByVal Size As Single = 0, Optional ByVal Style As cPdfFont.pdfFontStyle = cPdfFont.pdfFontStyle.pdfNormal, Optional ByVal Encoding As cPdfFont.pdfEncoding = cPdfFont.pdfEncoding.pdfWinAnsiEncoding)

        'save count of fonts in the cache to check if a new font must be created 

        Dim X As Long = mvarPdfFont.FontCount

        'select the font and get its descriptor parameters
        Dim fntObj As String = mvarPdfFont.SetFont(FontFamily, Size, Style, Encoding)
        ' fntBuf stays unassigned and the length passed is 0, so no font program is embedded and
        ' no /FontFile2 is written.
        Dim fntBuf() As Byte
        'new font is needed if the font count has been increased
        If mvarPdfFont.FontCount > X Then zzPutFont("_FNT_" & mvarPdfFont.FontCount.ToString, fntBuf, 0, fntObj)

    End Sub
    Public Sub SetOrientation(ByVal Layout As pdfPageOrientation)
        'with nex release some new rotation must be added.
        '

        mvarOrientation = Layout
        mvarOrientation = cPdf.pdfPageOrientation.pdfPortrait
    End Sub

    ''' <summary>
    ''' The cap bits (&amp;H10 to &amp;H40) and join bits (&amp;H1 to &amp;H4) are divided down to
    ''' the PDF codes 0 to 2. Caps: butt 16/32 = 0, round 32/32 = 1, square 64/32 = 2. Joins: miter
    ''' 1/2 = 0, round 2/2 = 1, bevel 4/2 = 2. A Style without cap or join bits writes code 0 for
    ''' that part. A MiterLimit below 1 is not written.
    ''' </summary>
    Public Sub SetLineStyle(ByVal Style As pdfLineStyle, Optional ByVal MiterLimit As Single = 0)
        'define style for the vertex of a line and the observation point.
        '
        Dim LineStyle As pdfLineStyle
        Dim LineJoin As pdfLineStyle

        'get line style and join vertex option
        LineStyle = Style And &H70
        LineJoin = Style And &H7

        If LineStyle >= 0 Then zzAddData(Int(LineStyle / pdfLineStyle.pdfRoundCap).ToString & " J")

        If LineJoin >= 0 Then zzAddData(Int(LineJoin / pdfLineStyle.pdfRoundJoin).ToString & " j")

        If (MiterLimit >= 1) Then zzAddData(cPdfFunction.ConvertSingleToString(MiterLimit) + " M")
    End Sub

    ''' <summary>
    ''' Negative widths are ignored; 0 is passed through.
    ''' </summary>
    Public Sub SetLineWidth(ByVal Width As Single)
        'Einstellen der Linie Weite.
        'This function changes the width of the next line to be drawn.
        'use a relative unit line to setup the basic width of the line elements

        'only parameters where Width is >=0 are set
        If Width < 0 Then Return

        '
        'increase width for next line element
        mvarLineWidth = API.Setxy(mvarKUnit, Width)

        zzAddData(cPdfFunction.ConvertSingleToString(mvarLineWidth) + " w")
    End Sub

    ''' <summary>
    ''' Sets the page size in points (1/72 inch) for pages started afterwards. pdfUserSize takes
    ''' UserWidth and UserHeight in millimetres, so 100 mm becomes 283.46 pt. The enum values
    ''' themselves carry no size, and an unknown value leaves the size unchanged.
    ''' </summary>
    Public Sub SetPaperSize(ByVal PaperSize As pdfPaperSize, Optional ByVal UserWidth As Single = 0, Optional ByVal UserHeight As Single = 0)

        'set default values
        Select Case PaperSize
            Case pdfPaperSize.pdfUserSize
                mvarPageWidth = mvarKUnit * UserWidth
                mvarPageHeight = mvarKUnit * UserHeight

                'standard US paper sizes 
            Case pdfPaperSize.pdfLetter
                ' Letter is 8.5 x 11 in, i.e. 612 x 792 pt.
                mvarPageWidth = 612
                mvarPageHeight = 792

            Case pdfPaperSize.pdfLetterR
                mvarPageWidth = 792
                mvarPageHeight = 612

            Case pdfPaperSize.pdfTabloid
                mvarPageWidth = 792
                mvarPageHeight = 1224

            Case pdfPaperSize.pdfTabloidR
                mvarPageWidth = 1224
                mvarPageHeight = 792

            Case pdfPaperSize.pdfLegal
                mvarPageWidth = 612
                mvarPageHeight = 1008

            Case pdfPaperSize.pdfLegalR
                mvarPageWidth = 1008
                mvarPageHeight = 612

            Case pdfPaperSize.pdfStatement
                mvarPageWidth = 396
                mvarPageHeight = 612

            Case pdfPaperSize.pdfStatementR
                mvarPageWidth = 612
                mvarPageHeight = 396

            Case pdfPaperSize.pdfExecutive
                mvarPageWidth = 522
                mvarPageHeight = 756

            Case pdfPaperSize.pdfExecutiveR
                mvarPageWidth = 756
                mvarPageHeight = 522

                'european standard paper size is ISO216
            Case pdfPaperSize.pdfA0
                mvarPageWidth = 2384
                mvarPageHeight = 3371

            Case pdfPaperSize.pdfA1
                mvarPageWidth = 1685
                mvarPageHeight = 2384

            Case pdfPaperSize.pdfA1R
                mvarPageWidth = 2384
                mvarPageHeight = 1685

            Case pdfPaperSize.pdfA2
                mvarPageWidth = 1192
                mvarPageHeight = 1685

            Case pdfPaperSize.pdfA2R
                mvarPageWidth = 1685
                mvarPageHeight = 1192

            Case pdfPaperSize.pdfA3
                mvarPageWidth = 842
                mvarPageHeight = 1192

            Case pdfPaperSize.pdfA3R
                mvarPageWidth = 1192
                mvarPageHeight = 842

            Case pdfPaperSize.pdfA4
                ' A4 is 210 x 297 mm rounded to points.
                mvarPageWidth = 596
                mvarPageHeight = 842

            Case pdfPaperSize.pdfA4R
                mvarPageWidth = 842
                mvarPageHeight = 596

            Case pdfPaperSize.pdfA5
                mvarPageWidth = 421
                mvarPageHeight = 596

            Case pdfPaperSize.pdfA5R
                mvarPageWidth = 596
                mvarPageHeight = 421

            Case pdfPaperSize.pdfA6
                mvarPageWidth = 298
                mvarPageHeight = 421

            Case pdfPaperSize.pdfA6R
                mvarPageWidth = 421
                mvarPageHeight = 298

            Case pdfPaperSize.pdfA7
                mvarPageWidth = 210
                mvarPageHeight = 298

            Case pdfPaperSize.pdfA7R
                mvarPageWidth = 298
                mvarPageHeight = 210

        End Select
    End Sub
    Public Sub SetXY(ByVal X As Single, ByVal Y As Single)


        'store current drawing coordinate using 1/72 inch unit
        '
        mvarCurrX = API.Setxy(mvarKUnit, X)
        mvarCurrY = API.Setxy(mvarKUnit, Y)
    End Sub

    ''' <summary>
    ''' Font height (in 1/1000 units) times the font size, in the current unit. Returns 0 when no
    ''' font has been selected.
    ''' </summary>
    Public Function TextHeight() As Single
        '
        'return height of the font ascender converted in the choosen unit

        If mvarPdfFont.FontIndex > 0 Then
            TextHeight = CSng(mvarPdfFont.FontSize * mvarPdfFont.aFONT(mvarPdfFont.FontIndex).Height / 1000 / mvarKUnit)
        End If

    End Function

    ''' <summary>
    ''' Width of Phrase in the current unit. Glyph widths are in 1/1000 of the font size,
    ''' mvarCharSpacing is added per character, the sum is scaled by mvarTextScaling percent, then
    ''' divided by mvarKUnit. Example: widths summing 2500 at 10 pt give 25 pt, which is 8.82 after
    ''' the division. Returns 0 when no font is selected.
    ''' </summary>
    Public Function TextLength(ByVal Phrase As String) As Single


        'This function returns the text length converted to the actual measuring unit of the specified font.
        'If no font is selected, the function returns zero.
        'The character spacing and the text scaling are added to the measure of the string.
        '

        'If no font is specified, returns zeros
        If mvarPdfFont.FontIndex <= 0 Then
            Return 0
        End If


        'Loop phrase measurement
        Dim textLenght, extraspace As Single


        Dim c, ns, x As Integer

        extraspace = 0
        x = Len(Phrase)

        For c = 1 To x
            Dim intASC As Byte
            'get ascii code 
            intASC = CByte(Asc(Mid$(Phrase, c, 1)))

            extraspace += mvarPdfFont.aFONT(mvarPdfFont.FontIndex).Widths(intASC)

            If intASC = 32 Then ns += 1

        Next c

        'width of the string (1=point size Harf scale)
        textLenght = (extraspace * mvarPdfFont.FontSize / 1000 + x * mvarCharSpacing) * (mvarTextScaling / 100)

        'return the value converted to the actual UM
        Return textLenght / mvarKUnit

    End Function

    ''' <summary>
    ''' Appends one command, preceded by CR, to the buffer being built. An open object takes
    ''' precedence over a pattern, and with neither open the command goes to the page. Anything
    ''' drawn between BeginObject and EndObject therefore belongs to the object, not to the page.
    ''' </summary>
    Private Sub zzAddData(ByVal Value As String)
        'common code to  add content to the data strings


        Dim Temp As String = Chr(13) & Value

        If Not mvarInObject And Not mvarInPattern Then
            cPdfFunction.zzBStringAdd(mvarBufferPage, Temp)
        ElseIf mvarInObject Then
            cPdfFunction.zzBStringAdd(mvarBufferObject, Temp)
        ElseIf mvarInPattern Then
            cPdfFunction.zzBStringAdd(mvarBufferPattern, Temp)
        End If

    End Sub

    Private Function zzFPDF(ByVal Value As String) As String


        'return a string constant enclosed in brackets
        Return "(" & cPdfFunction.ConvertToPdfString(Value) & ")"

    End Function

    ''' <summary>
    ''' Plays the stored form objects that belong to the current page. NewPage calls it with False
    ''' right after the page transform, so back objects lie under the page content. EndPage calls it
    ''' with True just before the content is closed, so front objects lie on top.
    ''' </summary>
    Private Sub zzInsertObject(ByVal OnFront As Boolean)


        'place objects on pdfFront or pdfBack of a page (accordig to boolean value)

        Dim i As Integer


        '
        'test each single object 
        For i = 1 To mvarOBCount

            'first controlls pass: print object in a page if it has Front/Back option only 
            If ((aOBJECT(i).Options And pdfObjectType.pdfOnFront) <> 0 And OnFront) Or ((aOBJECT(i).Options And pdfObjectType.pdfOnFront) = 0 And Not OnFront) Then

                ' pdfAllPages is 7, so it needs the first, even and odd bits together. A single
                ' one of them does not count as all pages.
                Dim prIsAllPages As Boolean = (((aOBJECT(i).Options) And pdfObjectType.pdfAllPages) = pdfObjectType.pdfAllPages)


                'impair pages 
                Dim prIsOdd As Boolean = ((aOBJECT(i).Options) And pdfObjectType.pdfOddPages) <> 0 And Not ((mvarPAGECount Mod 2) = 0)

                'first page
                If mvarPAGECount = 1 Then
                    ' On page 1 pdfNotFirstPage overrides the odd and all-pages flags.
                    ' pdfFirstPage takes effect only on page 1, where it forces the odd flag.
                    ' Examples: pdfAllPages Or pdfNotFirstPage plays from page 2 on. pdfFirstPage
                    ' Or pdfEvenPages plays on pages 1, 2, 4, 6 and so on.
                    If (aOBJECT(i).Options And pdfObjectType.pdfNotFirstPage) <> 0 Then
                        prIsOdd = False
                        prIsAllPages = False

                    Else
                        'first page obj.
                        If (aOBJECT(i).Options And pdfObjectType.pdfFirstPage) <> 0 Then prIsOdd = True
                    End If
                End If
                'even pages 
                Dim prIsEven As Boolean = ((aOBJECT(i).Options) And pdfObjectType.pdfEvenPages) <> 0 And (mvarPAGECount Mod 2) = 0

                '
                If prIsAllPages Or prIsEven Or prIsOdd Then
                    'play selected object 
                    PlayObject(aOBJECT(i).Name)


                End If

            End If
        Next i


    End Sub


    Private Sub zzObjEnd()

        'end object dictionary 
        cPdfFunction.WriteToPdfFile(mvarFileNumber, "endobj")
    End Sub


    ''' <summary>
    ''' Starts object ObjID, or the next free id when ObjID is 0, and records its byte offset for
    ''' the xref table. Seek is 1-based, so Seek - 1 is the 0-based offset the xref needs, padded to
    ''' 10 digits: offset 1234 becomes "0000001234 00000 n". Passing an id that was reserved earlier
    ''' (the fixed ids 1 to 7, or a page's content and annotation ids) records the offset where that
    ''' object is really written. The count only grows, so a reserved id is never handed out a
    ''' second time.
    ''' </summary>
    Private Function zzObjInit(Optional ByVal ObjID As Integer = 0) As Integer
        'new object creation. Returns objId
        '
        'if objID = 0  new obj. is inserted with a new objid otherwise, existing cross reference id is overwritten 
        If ObjID = 0 Then ObjID = mvarXREFCount + 1

        'check if resizing is required
        If ObjID > mvarXREFCount Then mvarXREFCount = ObjID

        'calibration
        If mvarXREFCount = 1 Then
            ReDim aXREF(10)
        ElseIf mvarXREFCount > UBound(aXREF) Then
            ReDim Preserve aXREF(mvarXREFCount + 10)
        End If

        '
        'save current file offset in the cross table reference 
        aXREF(ObjID) = Right("0000000000" & Seek(mvarFileNumber) - 1, 10) & " 00000 n"

        'start a new object writing the object index in the file header
        cPdfFunction.WriteToPdfFile(mvarFileNumber, ObjID & " 0 obj")

        'save object id in address temp var
        mvarIdObj = ObjID

        'save current ID as return value
        Return ObjID
    End Function

    ''' <summary>
    ''' Normalises a colour string in place. Color comes back as "#RRGGBB" for '#', '%', '@' and
    ''' named colours. For any other name it comes back upper-cased and trimmed, and callers treat
    ''' it as a pattern name. StencilColor receives the text after ';' for such names, normalised in
    ''' turn, or an empty string. An empty Color gives empty strings for both.
    ''' </summary>
    Private Sub zzParseColor(ByRef Color As String, ByRef StencilColor As String)
        'checks if the current parameter uses a special color pattern.
        'In this version, only color patterns are supported.
        '
        'Patterns must be defined in a string (semicolon separated) as follows:
        'Pattern name [";"Pattern color]

        Dim _veryColor, _StencilColor As String
        _veryColor = ""
        _StencilColor = ""

        If Len(Color) Then

            ' STRING, COLOR.
            Select Case AscW(Color)

                Case Asc("#")
                    _veryColor = Left(Color, 7)

                Case Asc("%")
                    Dim lngGray As Integer
                    'gray scale simulatio
                    lngGray = 255 - CInt(Int(255 * Val(Mid$(Color, 2)) / 100))
                    ' Percentage of black: "%25" gives 255 - Int(255 * 25 / 100) = 192, i.e.
                    ' "#C0C0C0". "%0" is white and "%100" is black.
                    _veryColor = "#" & Right("0" & Hex(lngGray), 2) & Right("0" & Hex(lngGray), 2) & Right("0" & Hex(lngGray), 2)

                Case Asc("@")
                    ' CMYK, COLOR.
                    'color uouth CMY color format
                    Dim MixC(), _Conc As String

                    ' Commas become dots so Val, which reads only a dot, takes "12,5" as 12.5. The
                    ' value separator therefore has to be ';'.
                    _Conc = ","
                    'use the dot as decimal separator
                    Color = cPdfFunction.zzReplace(Color, _Conc, ".", 1, 2147483647)
                    ReDim MixC(3)
                    Call zzSplit(Mid$(Color, 2), MixC, ";")

                    Select Case UBound(MixC)

                        ' Four values are C;M;Y;K in percent. Each channel is 2.55 * |100 - (C, M
                        ' or Y + K)|, e.g. "@0;100;100;0" gives #FF0000.
                        Case 3
                            _veryColor = "#" &
                                Right("0" & Hex(2.55 * Abs(100 - (Val(MixC(0)) + Val(MixC(3))))), 2) &
                                Right("0" & Hex(2.55 * Abs(100 - (Val(MixC(1)) + Val(MixC(3))))), 2) &
                                Right("0" & Hex(2.55 * Abs(100 - (Val(MixC(2)) + Val(MixC(3))))), 2)
                        ' Three values are decimal R;G;B from 0 to 255, e.g. "@255;128;0" gives
                        ' #FF8000.
                        Case 2
                            _veryColor = "#" &
                                Right("0" & Hex(Val(MixC(0))), 2) &
                                Right("0" & Hex(Val(MixC(1))), 2) &
                                Right("0" & Hex(Val(MixC(2))), 2)
                    End Select


                Case Else

                    'named colors and patterns
                    Dim MixC(), Parse As String

                    ' Only the part before ';' is looked up as a colour name, case-insensitively.
                    ReDim MixC(1)
                    zzSplit(Color, MixC, ";")
                    _veryColor = Trim(UCase(MixC(0)))

                    Select Case _veryColor

                        Case Is = "BLACK"
                            _veryColor = "#000000"

                        Case Is = "GRAY"
                            _veryColor = "#808080"

                        Case Is = "SILVER"
                            _veryColor = "#C0C0C0"

                        Case Is = "WHITE"
                            _veryColor = "#FFFFFF"

                        Case Is = "MAROON"
                            _veryColor = "#800000"

                        Case Is = "RED"
                            _veryColor = "#FF0000"

                        Case Is = "PURPLE"
                            _veryColor = "#800080"

                        Case Is = "FUCHSIA", "MAGENTA"
                            _veryColor = "#FF00FF"

                        Case Is = "GREEN"
                            _veryColor = "#008000"

                        Case Is = "LIME"
                            _veryColor = "#00FF00"

                        Case Is = "OLIVE"
                            _veryColor = "#808000"

                        Case Is = "YELLOW"
                            _veryColor = "#FFFF00"

                        Case Is = "NAVY"
                            _veryColor = "#000080"

                        Case Is = "BLUE"
                            _veryColor = "#0000FF"

                        Case Is = "TEAL"
                            _veryColor = "#008080"

                        Case Is = "AQUA", "CYAN"
                            _veryColor = "#00FFFF"

                        Case Else
                            If UBound(MixC) > 0 Then

                                _StencilColor = Trim(UCase(MixC(1)))
                                If Len(_StencilColor) Then
                                    '
                                    Parse = ""

                                    ' The recursive call rewrites _StencilColor through ByRef, so
                                    ' a stencil given as a name such as "red" reaches the caller
                                    ' as "#FF0000".
                                    zzParseColor(_StencilColor, Parse)

                                End If

                            Else
                                _StencilColor = vbNullString
                            End If

                    End Select

            End Select


        End If

        'sava data parsed 
        Color = _veryColor
        StencilColor = _StencilColor

    End Sub

    ''' <summary>
    ''' Reads the whole JPEG file, takes its size and component count from the frame header, and
    ''' embeds the bytes unchanged as a /DCTDecode image named /_IMG_ plus the current image count.
    ''' Returns False for an empty file, when the marker walk comes within 10 bytes of the end, or
    ''' on any exception.
    ''' </summary>
    Private Function ParseJPG(ByVal FileName As String) As Boolean
        Dim BPP As Byte
        Dim FntBuf(), PalBuf() As Byte
        Dim ImgHeight, ImgWidth As Long
        '
        'device color 
        Dim DevCS As String = ""
        '
        'open file for data collect  


        Try

            Dim Filenbr As Integer = FreeFile()
            FileOpen(Filenbr, FileName, OpenMode.Binary)
            '
            'get file length
            Dim currentDos As Long = LOF(Filenbr)
            '
            'checks for an empty file
            If currentDos = 0 Then
                'file is not valid
                FileClose(Filenbr)
                Filenbr = 0
                Return False
            End If
            '
            ReDim FntBuf(currentDos - 1)
            Seek(Filenbr, 1)
            Dim FntBufo As Array = FntBuf
            FileGet(Filenbr, FntBufo)
            FntBuf = CType(FntBufo, Byte())
            Dim fSub As Int64 = 0

            ' Looks for the start bytes FF D8 FF. The 10-byte margin keeps the reads up to fSub +
            ' 8 inside the buffer.
            While fSub < currentDos - 10 AndAlso Not (FntBuf(fSub) = &HFF And FntBuf(fSub + 1) = &HD8 And FntBuf(fSub + 2) = &HFF)
                'cerca punto di inizio.
                fSub += 1
            End While

            fSub += 2
            '
            'search the frame header
            If (fSub < currentDos - 10) Then
                While True
                    ' FF followed by a non-FF byte is a marker, and FF FF is fill skipped byte by
                    ' byte. The big-endian segment length at +1 and +2 counts itself, so adding it
                    ' lands on the last byte of the segment and the Else branch steps onto the
                    ' next FF.
                    If FntBuf(fSub) = &HFF AndAlso FntBuf(fSub + 1) <> &HFF Then
                        'marker found
                        fSub += 1

                        ' The walk stops at the marker for which API.CheckValue returns -1, with
                        ' fSub on the marker code. The reads below expect the height at +4, the
                        ' width at +6 and the component count at +8 from there.
                        If API.CheckValue(FntBuf(CInt(fSub))) = -1 Then
                            Exit While
                        End If

                        'advance to next element 
                        fSub += FntBuf((fSub + 2)) + FntBuf((fSub + 1)) * 256
                    Else
                        'seek elements
                        fSub += 1
                    End If

                    If fSub >= currentDos - 10 Then
                        FileClose(Filenbr)
                        Filenbr = 0
                        Return False
                    End If
                End While
                'directory started ...
                ImgHeight = FntBuf((fSub + 5)) + FntBuf((fSub + 4)) * 256
                ' Big-endian 16-bit values: bytes 01 E0 give 1 * 256 + 224 = 480.
                ImgWidth = FntBuf((fSub + 7)) + FntBuf((fSub + 6)) * 256
                ' Component count times 8: 1 gives 8 (grey), 3 gives 24 (RGB), 4 gives 32 (CMYK).
                BPP = FntBuf((fSub + 8)) * 8

                Select Case BPP

                    Case 8
                        DevCS = "DeviceGray"

                    Case 24
                        DevCS = "DeviceRGB"

                    Case 32
                        DevCS = "DeviceCMYK"

                    Case Else
                        DevCS = vbNullString
                        BPP = 8

                End Select

            End If

            'updates image descriptor
            FileClose(Filenbr)
            Filenbr = 0

            Dim strImgName As String
            Dim ObjID As Long

            ' The name uses mvarIMGCount, so DrawImage must raise the count before this call for
            ' the name to match its /_IMG_n Do.
            strImgName = "/_IMG_" & mvarIMGCount

            '

            ObjID = WriteImage("JPG", FntBuf, PalBuf, ImgWidth, ImgHeight, BPP, strImgName, DevCS, "/DCTDecode ")


            'update image resources list
            aIMAGE(mvarIMGCount).Filename = UCase(FileName)
            aIMAGE(mvarIMGCount).Height = ImgHeight
            aIMAGE(mvarIMGCount).Width = ImgWidth

            ' Entries gather as "/_IMG_n id 0 R" for the /XObject dictionary that EndDoc writes.
            mvarIMGResource = mvarIMGResource & strImgName & " " & ObjID & " 0 R "

            Return True
        Catch ex As Exception
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Ends the path with the painting operator chosen by the option bits; fills use the even-odd
    ''' rule. pdfFilled gives B* (fill and stroke), pdfFilled Or pdfInvisible gives f*, pdfFilled Or
    ''' pdfClosed gives b*, pdfClosed alone gives "h S", and pdfVisible gives S.
    ''' </summary>
    Private Sub zzPath(Optional ByVal Options As pdfDrawOptions = pdfDrawOptions.pdfVisible)


        'Based on Options, this procedure terminates a poly-line and draws its shape or mark it as a cliping area lasting from this command to the end 
        'of the page or to a Q command.
        'Function ends polyline command and define the type of line and its filling effects.

        Dim Temp As String = ""

        'we can choose between filling and drawing a path
        'check for filling mode 
        If (Options And pdfDrawOptions.pdfFilled) <> 0 Then

            If (Options And pdfDrawOptions.pdfInvisible) <> 0 Then
                '
                'filling only path 
                Temp = "f*"
                'filling and stroking 
            ElseIf (Options And pdfDrawOptions.pdfClosed) <> 0 Then
                '
                Temp = "b*"

            Else
                '
                'filling and stroking 
                Temp = "B*"
            End If
        Else
            'no filling operation: this block checks for closed path and visible/invisible mode
            If (Options And pdfDrawOptions.pdfClosed) <> 0 Then
                Temp = "h"
            End If

            'set shape and color of the path
            If (Options And pdfDrawOptions.pdfInvisible) = 0 Then
                Temp = Temp & " S"
            End If
        End If

        'check for clipping area definition
        If (Options And pdfDrawOptions.pdfClipping) <> 0 Then
            ' W marks the path as a clip before the painting operator consumes it. The clip lasts
            ' until the matching Q or the end of the page.
            Temp = "W " & Temp        'return W command if a clipping operator is used
        End If
        'end path
        zzAddData(Temp)


    End Sub

    ''' <summary>
    ''' Writes the font dictionary for the font just added to the cache (index FontCount) and
    ''' returns its id. For TrueType fonts the descriptor is written as id + 1, and when Lenght &gt;
    ''' 0 the embedded font program as id + 2. The dictionary names those ids before they exist,
    ''' which holds only because no other object is started between them.
    ''' </summary>
    Private Function zzPutFont(ByVal Name As String, ByRef FntBuf() As Byte, Optional ByVal Lenght As Long = 0, Optional ByVal Param As String = "") As Long
        '
        'This function handles true type and standard fonts.
        'It creates the right objcts for each font and returns the newly created object.
        '
        'just create the font object
        Dim BIGID As Long = zzObjInit()
        mvarFNTResource = mvarFNTResource & "/" & Name & " " & BIGID & " 0 R " & vbCr


        Dim bufStr As StringBuilder = New StringBuilder

        'Font Dictionary
        '
        Dim k As Integer

        'put object name
        bufStr.Append("<< /Type /Font /Subtype /")

        If mvarPdfFont.aFONT(mvarPdfFont.FontCount).TrueTypeFont Then
            bufStr.Append("TrueType")
        Else

            bufStr.Append("Type1")

        End If

        'add font name alias
        bufStr.Append(" /Name /")
        bufStr.Append(Name)


        '

        bufStr.Append(" /BaseFont /")
        bufStr.Append(mvarPdfFont.aFONT(mvarPdfFont.FontCount).BaseFont)
        bufStr.Append(" /FirstChar 0 /LastChar 255")

        '
        cPdfFunction.WriteToPdfFile(mvarFileNumber, bufStr.ToString)


        'add charset for predefined fonts only (part of PDF literals), otherwise use extended TrueType charset
        If Not UCase(mvarPdfFont.aFONT(mvarPdfFont.FontCount).BaseFont) = "ZAPFDINGBATS" And Not _
                UCase(mvarPdfFont.aFONT(mvarPdfFont.FontCount).BaseFont) = "SYMBOL" Then
            '
            'write winansi encoding object specified in object id 3
            If mvarPdfFont.aFONT(mvarPdfFont.FontCount).Encoding = cPdfFont.pdfEncoding.pdfWinAnsiEncoding Then
                ' Symbol and ZapfDingbats get no /Encoding and keep their built-in encoding. Other
                ' fonts refer to encoding object 3 or 4, which EndDoc writes later under those
                ' fixed ids.
                cPdfFunction.WriteToPdfFile(mvarFileNumber, "/Encoding " & OBJ_WINENCODING & " 0 R")

            Else
                'standard encoding object specified in object id 4
                cPdfFunction.WriteToPdfFile(mvarFileNumber, "/Encoding " & 4 & " 0 R")

            End If

        End If

        'write appropriate font resources 
        If mvarPdfFont.aFONT(mvarPdfFont.FontCount).TrueTypeFont Then
            'save widths of each character
            'reset temp buffer
            bufStr.Length = 0
            cPdfFunction.zzBStringInit(bufStr)

            'type true font with this object declaration is required as separate struture
            Dim tmpStr As String
            tmpStr = "/FontDescriptor " & (BIGID + 1) & " 0 R" & vbCr & "/Widths ["
            cPdfFunction.zzBStringAdd(bufStr, tmpStr)

            '
            'storing font dimesions in the array
            For k = 0 To 255
                ' 256 widths for /FirstChar 0 to /LastChar 255, in 1/1000 of the font size, 16 to
                ' a text line.
                tmpStr = mvarPdfFont.aFONT(mvarPdfFont.FontCount).Widths(k) & " "
                cPdfFunction.zzBStringAdd(bufStr, tmpStr)
                '
                'use new line to keep line length less than 255
                If (k + 1) Mod 16 = 0 Or k = 255 Then
                    tmpStr = Chr(13)
                    cPdfFunction.zzBStringAdd(bufStr, tmpStr)

                End If
            Next k

            tmpStr = "]" & vbCr & ">>"
            cPdfFunction.zzBStringAdd(bufStr, tmpStr)

            '
            'write font descriptor
            cPdfFunction.WriteToPdfFile(mvarFileNumber, bufStr.ToString)
            'end font object
            zzObjEnd()

            '
            'font descreiptors are marked with id + 1 
            Dim DescriptorID As Long = zzObjInit()

            cPdfFunction.WriteToPdfFile(mvarFileNumber, "<< /Type /FontDescriptor /FontName /" & mvarPdfFont.aFONT(mvarPdfFont.FontCount).BaseFont & " " & Param & " ")

            'insert fontfile object with optional custiomization block
            If Lenght = 0 Then
                'no fontfile required ; normal charset is used
                cPdfFunction.WriteToPdfFile(mvarFileNumber, " >>")
                'end font object
                zzObjEnd()
            Else
                'true font requires a custom charset and a description
                cPdfFunction.WriteToPdfFile(mvarFileNumber, "/FontFile2 " & (DescriptorID + 1) & " 0 R >>")

                'write custom charset file
                zzObjInit()
                cPdfFunction.WriteToPdfFile(mvarFileNumber, "<<")
                WriteToStream(FntBuf, 0, , Lenght)
                zzObjEnd()

            End If
            '
        Else

            'if font isn't a true font it uses a predefined charset
            cPdfFunction.WriteToPdfFile(mvarFileNumber, " >>")
            zzObjEnd()

        End If

        'return obj Id
        Return BIGID

    End Function

    '
    'this function handles images.
    Private Function WriteImage(ByVal ImageType As String, ByRef ImgBuf() As Byte, ByRef ImgPal() As Byte, ByVal ImgWidth As Long, _
                                ByVal ImgHeight As Long, ByVal BitColor As Byte, ByVal Name As String, Optional ByVal Device As String = "",
        Optional ByVal Filter As String = "") As Long
        Dim xPalDev As String = ""
        '
        'send data to output file. This implementation of PDF does not use the object streams to save resources,
        'but simply open an object, apply the right filter(s) and dump the resources.
        Dim ImgSpaceColorLenght As String = ""

        Select Case ImageType

            Case "BMP"
                ImgSpaceColorLenght = "DeviceRGB"
                xPalDev = "B"

            Case "GIF"        'gif extension
                ImgSpaceColorLenght = "DeviceRGB"
                xPalDev = "G"

            Case "JPG"        'jpeg extenstion
                'When version number is higher then 1.2, jpeg image could have a CMYK color space
                'with this version, we use device color space 
                ImgSpaceColorLenght = Device
                xPalDev = "J"

        End Select

        'store initial object info 
        Dim ImageObjID As Integer = zzObjInit()

        'build image object header
        cPdfFunction.WriteToPdfFile(mvarFileNumber, "<< /Type /XObject /Subtype /Image /Name " & Name & " /Width " & ImgWidth & " /Height " & ImgHeight)

        If BitColor = 24 Or xPalDev = "J" Then
            'true color bitmap
            'image uses a true color space, declare object
            cPdfFunction.WriteToPdfFile(mvarFileNumber, "/BitsPerComponent 8 /ColorSpace /" & ImgSpaceColorLenght)
        ElseIf BitColor <= 8 Then
            'For 2, 4 and 8 bit images, define object as variable pallette images
            cPdfFunction.WriteToPdfFile(mvarFileNumber, "/BitsPerComponent " & BitColor & " /ColorSpace [/Indexed /" & ImgSpaceColorLenght & " " & (2 ^ BitColor - 1) & " " & (ImageObjID + 1) & " 0 R]")

        End If

        'write the mandatory pdf binary code with all stream
        WriteToStream(ImgBuf, , Filter)

        'terminate stream
        zzObjEnd()

        'writes the separate palette object (only for pallette images)
        If BitColor <= 8 And Not xPalDev = "J" Then

            'prepare structure for xref
            zzObjInit()
            'write palette object
            cPdfFunction.WriteToPdfFile(mvarFileNumber, "<<")
            '
            'write all data
            WriteToStream(ImgPal, , Filter)
            '
            'terminate palette object
            zzObjEnd()

        End If

        'return the image object ID to the function
        WriteImage = ImageObjID


    End Function

    '
    '
    Private Sub WriteToStream(ByRef InBuf() As Byte, Optional ByVal ObjID As Long = 0, Optional ByVal Filter As String = Nothing, Optional ByVal FontLength As Long = 0)
        'this function handles output stream.
        'it parses argument and writes the binary code into the target file
        '
        Dim strPrevFilter As String
        Dim intDim As Long

        'checks if ony standard filter is required
        intDim = UBound(InBuf)
        strPrevFilter = Filter

        'checks if no custom filter is used. In this case, General compression settings have effect
        If Len(Filter) = 0 Then

            'read filter from common compression flag 
            If (mvarCompression And pdfFilter.pdfRunLengthDecode) <> 0 Then
                ' RunLength and LZW run only when the caller passes no filter of its own. A caller
                ' filter such as /DCTDecode for JPEG marks bytes that are already encoded and must
                ' be embedded unchanged.
                strPrevFilter = "/RunLengthDecode " + strPrevFilter
                ' Each converter takes intDim ByRef and sets it to the last valid index of the
                ' buffer it returns. The /Length written below is intDim + 1, so every converter
                ' must keep that value in step with its output.
                InBuf = cPdfFunction.ConvertToRLD(InBuf, intDim)
            End If

            If (mvarCompression And pdfFilter.pdfLZWDecode) <> 0 Then
                strPrevFilter = "/LZWDecode " + strPrevFilter
                InBuf = ConvertToLZW(InBuf, intDim)
            End If
        End If

        '
        If (mvarCompression And pdfFilter.pdfASCII85Decode) <> 0 Then
            ' The ASCII filters are applied even on top of a caller's filter. Each name is put in
            ' front of the list, so /Filter names the last encoding first, which is the order a
            ' reader decodes in. Example: RunLength then ASCIIHex gives "/Filter [/ASCIIHexDecode
            ' /RunLengthDecode ]".
            strPrevFilter = "/ASCII85Decode " + strPrevFilter
            InBuf = ConvertToASCII85(InBuf, intDim)
        End If

        If (mvarCompression And pdfFilter.pdfASCIIHexDecode) <> 0 Then
            strPrevFilter = "/ASCIIHexDecode " + strPrevFilter
            InBuf = ConvertToASCIIHex(InBuf, intDim)
        End If

        'set checks for stream filterging
        If Len(strPrevFilter) Then cPdfFunction.WriteToPdfFile(mvarFileNumber, "/Filter [" + strPrevFilter + "]")

        '
        'add lenght 1 value used by font stream difiniton
        If FontLength > 0 Then cPdfFunction.WriteToPdfFile(mvarFileNumber, "/Length1 " & FontLength)

        'writes stream lenght and stream content
        cPdfFunction.WriteToPdfFile(mvarFileNumber, "/Length " & (intDim + 1) & " >>" & vbCr & "stream" & vbCr & Left(System.Text.Encoding.GetEncoding(1252).GetString(InBuf), intDim + 1) & vbCr & "endstream")

    End Sub
    '


    Public Sub zzSplit(ByVal Expression As String, ByRef ResultSplit() As String, Optional ByVal Delimiter As String = " ")

        'very little function that split a string in an array of strings.

        Dim intExprecessLength, intDelimiterLength As Long
        ' Splits Expression at each Delimiter into ResultSplit, replacing the caller's array, and
        ' always yields at least one element. An empty Expression or Delimiter gives one element
        ' holding Expression. "A;B;C" gives A, B, C; "A;" gives "A" and "".
        Dim _SplitPosition As Long

        '
        'check for null strings
        intExprecessLength = Len(Expression)
        intDelimiterLength = Len(Delimiter)


        If intExprecessLength = 0 Or intDelimiterLength = 0 Then
            ResultSplit = New String() {Expression}
        Else

            'start the split process.
            Dim Position() As Integer
            ReDim Position(intExprecessLength)
            Dim n As Integer
            n = InStr(Expression, Delimiter)
            'search all occurrencies of the Delimiter string filling the position array
            While n > 0
                Position(_SplitPosition) = n
                _SplitPosition += 1
                n = InStr(Position(_SplitPosition - 1) + 1, Expression, Delimiter)
            End While
            '
            'redefine the correct dimension of the array
            ReDim ResultSplit(_SplitPosition + 0)
            If _SplitPosition = 0 Then
                ResultSplit(0) = Expression
                Return
            End If
            '
            Dim j As Long

            ResultSplit(0) = Left(Expression, Position(0) - 1)
            For j = 0 To _SplitPosition - 2
                ResultSplit(j + 1) = Mid(Expression, Position(j) + intDelimiterLength, Position(j + 1) - Position(j) - intDelimiterLength)
            Next j
            ResultSplit(j + 1) = Right$(Expression, intExprecessLength - Position(j) - intDelimiterLength + 1)
        End If
    End Sub

    '====================================================================================
    'compression filters
    Private Function ConvertToASCII85(ByRef InBuf() As Byte, ByRef BufCount As Long)

        'this function converts the buffer in Ascii85 format 
        '
        Dim i, j, intShift, Leng, Inizio As Long

        ' ASCII85 encoding. Each group of 4 bytes is read as a big-endian number and written as 5
        ' base-85 digits, each plus 33. A full group of four zero bytes becomes the single
        ' character 'z'. A final group of n < 4 bytes becomes n + 1 characters, and the data ends
        ' with "~>". BufCount is the last input index on entry and the last output index on
        ' return.
        Dim intScale() As Double
        '
        Dim dblSymbol(3) As Double
        ReDim intScale(3)

        'powers of 85
        intScale(3) = 85 : intScale(2) = 7225 : intScale(1) = 614125# : intScale(0) = 52200625#
        Leng = BufCount

        'weights of the bytes of a group
        dblSymbol(3) = 1 : dblSymbol(2) = 256 : dblSymbol(1) = 65536 : dblSymbol(0) = 16777216

        'Start buffer from the max attribute
        Dim strOut() As Byte
        ' The worst case is 5 characters per 4 bytes (1.25 times) plus the two terminator bytes;
        ' 1.3 times plus 7 spare bytes covers both.
        ReDim strOut(Int((Leng + 1) * 1.3) + 7)
        '
        i = 0 : j = 0
        '
        'create group of 4 bytes
        Do While i <= Leng

            intShift = Leng - i + 1
            Dim cry As Double = 0
            For Inizio = 0 To 3
                If Inizio >= intShift Then Exit For
                cry = cry + InBuf(i + Inizio) * dblSymbol(Inizio)
            Next
            ' 'z' stands only for a complete group; a short final group of zeros is written digit
            ' by digit.
            If cry = 0 And intShift = 4 Then
                'a group of zeros is written as z
                strOut(j) = &H7A
                j = j + 1
            Else
                'compute set
                For Inizio = 0 To 3
                    ' Example: bytes 0 0 0 1 give the value 1, so the digits are 0 0 0 0 1 and the
                    ' output is !!!!".
                    Dim word As Long = Int(cry / intScale(Inizio))
                    cry = cry - (word * intScale(Inizio))
                    strOut(j + Inizio) = CByte(33 + word)
                Next Inizio

                strOut(j + 4) = cry + 33
                ' A short group advances j by intShift + 1 only, so its surplus digits are
                ' overwritten by what follows.
                j = j + IIf(intShift < 4, intShift + 1, 5)
            End If
            'end cycle and update pointer vectors
            i = i + 4
        Loop

        'close ASCII85 stream
        strOut(j) = &H7E
        strOut(j + 1) = &H3E

        ' j points at '~', so j + 1 is the index of '>'.
        BufCount = j + 1

        Return strOut
    End Function
    '
    Private Function ConvertToASCIIHex(ByRef InBuf() As Byte, ByRef BufCount As Long)
        'convert each byte in two hexadecimal characters
        Dim outStr As String
        Dim i, x As Long

        ' Two characters per byte. BufCount is a last index: 3 bytes (BufCount 2) give 6
        ' characters, and the new last index is 2 * 2 + 1 = 5.
        outStr = Space((BufCount + 1) * 2)
        x = 1
        '
        'check if the next byte is < 16
        For i = 0 To BufCount
            ' Hex gives a single digit for bytes below 16, so a leading zero keeps every byte at
            ' two characters.
            If (InBuf(i) And 240) > 0 Then
                'greater then 15 writes the two hex characters
                Mid(outStr, x) = Hex(InBuf(i))
            Else
                'a leading zero is needed
                Mid(outStr, x) = "0" & Hex(InBuf(i))
            End If
            x = x + 2
        Next i

        '
        BufCount = BufCount * 2 + 1

        'restore string in a binary array
        Return System.Text.Encoding.GetEncoding(1252).GetBytes(outStr)

    End Function


    '
    Private Function ConvertToLZW(ByRef InBuf() As Byte, ByRef intBuf As Long)

        'limits the codewords and code resources
        Dim next_code, vlbitlen As Integer
        '
        'LZW allows compression dictionaries sized 4096 entries
        Dim vlcodes(5021), vlempty(5021) As Integer
        '
        'prefix codes and characters of the dictionary entries
        Dim vlcodeind(5021), vlchacahe(5021) As Integer
        ' LZW encoder for the LZWDecode filter with codes of 9 to 12 bits. The dictionary is an
        ' open-addressed hash table of slots 0 to 5021, keyed by prefix code and next byte, and
        ' each slot holds the code assigned to that pair. Output bits are collected as a string of
        ' '0' and '1' characters and packed into bytes, most significant bit first. On return
        ' intBuf holds the last valid output index.
        Dim vlleng As Integer
        Dim pvlwla As Integer
        Dim pvlvieja As Integer
        Dim pvlbuffer As Integer
        Dim cloni As Integer
        Dim vlclaveatt, vlmaxcode As Integer
        Dim outbuf() As Byte
        Dim ByteSelect, _DivMax, OutIndex As Integer
        Dim BinCode As String
        Dim Sequenza As String = ""

        'initial defaults to prepare the loop
        vlleng = UBound(InBuf)
        ' The output buffer is 1.5 times the input plus one byte; it is trimmed to the bytes used
        ' at the end.
        ReDim outbuf(CInt(Int((vlleng + 1) * 1.5) + 1))


        ' Starting at 4095 makes the first pass through the loop emit a clear code and reset the
        ' table, the same path taken each time the table fills.
        next_code = &HFFF '4095
        vlbitlen = 9
        '
        pvlwla = 0                'input char counter
        OutIndex = -1             'global output counter
        vlclaveatt = InBuf(pvlwla)        'start code
        ' empty dictionary

        For ByteSelect = 0 To 5021
            vlempty(ByteSelect) = -1
        Next

        'start counter cycle 
        While pvlwla <= vlleng
            If next_code = &HFFF Then
                ' dictionary is full: start again with an empty one
                next_code = &H101
                ' Copies the all -1 template over the code table; -1 marks a free slot.
                Array.Copy(vlempty, vlcodes, 5022)

                'write the clear code
                Sequenza = Sequenza & Right("000100000000", vlbitlen)
                ' After a clear code the width returns to 9 bits. The clear code (256) itself was
                ' written in the width in force before the reset.
                vlbitlen = 9
            End If

            If pvlwla <> vlleng Then
                ' add to new char the previous code and than hash.
                pvlvieja = InBuf(pvlwla + 1)
                ' Hash of the current prefix code and the next byte; the largest value is 4095,
                ' inside the table. On a collision the probe steps back by 5021 - hash (by 1 when
                ' the hash is 0) and wraps at 0.
                pvlbuffer = pvlvieja * 16 Xor vlclaveatt

                If pvlbuffer <> 0 Then
                    cloni = 5021 - pvlbuffer
                Else
                    cloni = 1
                End If

                'locate the entry in the dictionary using hash code.
                While vlcodes(pvlbuffer) <> -1 And _
                         (vlcodeind(pvlbuffer) <> vlclaveatt Or vlchacahe(pvlbuffer) <> pvlvieja)
                    pvlbuffer = pvlbuffer - cloni
                    If pvlbuffer < 0 Then
                        pvlbuffer = pvlbuffer + 5021
                    End If
                End While
            End If

            ' On the last input byte no lookup is made, so the pending prefix is always written
            ' out as a code here.
            If vlcodes(pvlbuffer) <> -1 And pvlwla <> vlleng Then
                vlclaveatt = vlcodes(pvlbuffer)           ' Code already existing
            Else
                'add a new code
                next_code = next_code + 1
                vlcodes(pvlbuffer) = next_code      ' new code
                vlcodeind(pvlbuffer) = vlclaveatt            ' old code
                vlchacahe(pvlbuffer) = pvlvieja          ' new char

                cloni = vlclaveatt            ' old code
                BinCode = ""

                'binary digits of the code, 9 to 12 bit
                While cloni <> 0
                    BinCode = CStr(cloni Mod 2) & BinCode
                    cloni = cloni \ 2
                End While
                ' The code is written in the current width, e.g. code 65 at 9 bits is "001000001".
                Sequenza = Sequenza & Right("000000000000" & BinCode, vlbitlen)
                '
                If vlmaxcode < next_code Then vlmaxcode = next_code

                'increase coding bits length
                If next_code = 511 Then
                    ' The width steps to 10, 11 and 12 bits as soon as code 511, 1023 or 2047 has
                    ' been assigned. A reader must switch at the same code, or every later code is
                    ' misread.
                    vlbitlen = 10
                ElseIf next_code = 1023 Then
                    vlbitlen = 11
                ElseIf next_code = 2047 Then
                    vlbitlen = 12
                End If
                vlclaveatt = pvlvieja            ' new code
            End If
            pvlwla = pvlwla + 1
            'see if this code completes our stream 
            If pvlwla > vlleng Then
                ' After the last byte the end-of-data code 257 follows.
                Sequenza = Sequenza & Right("000100000001", vlbitlen)
            End If

            'extract data until code length is no more than 8 
            While Len(Sequenza) >= 8
                OutIndex = OutIndex + 1
                outbuf(OutIndex) = 0

                ' Each '1' character (code 49) sets the matching bit; the first character is worth
                ' 128.
                If Asc(Mid$(Sequenza, 1, 1)) = 49 Then outbuf(OutIndex) = outbuf(OutIndex) + 128
                If Asc(Mid$(Sequenza, 2, 1)) = 49 Then outbuf(OutIndex) = outbuf(OutIndex) + 64
                If Asc(Mid$(Sequenza, 3, 1)) = 49 Then outbuf(OutIndex) = outbuf(OutIndex) + 32
                If Asc(Mid$(Sequenza, 4, 1)) = 49 Then outbuf(OutIndex) = outbuf(OutIndex) + 16
                If Asc(Mid$(Sequenza, 5, 1)) = 49 Then outbuf(OutIndex) = outbuf(OutIndex) + 8
                If Asc(Mid$(Sequenza, 6, 1)) = 49 Then outbuf(OutIndex) = outbuf(OutIndex) + 4
                If Asc(Mid$(Sequenza, 7, 1)) = 49 Then outbuf(OutIndex) = outbuf(OutIndex) + 2
                If Asc(Mid$(Sequenza, 8, 1)) = 49 Then outbuf(OutIndex) = outbuf(OutIndex) + 1

                'if less than then other byte is needed
                If Len(Sequenza) > 8 Then
                    Sequenza = Mid$(Sequenza, 9)
                Else
                    Sequenza = ""           'it's the end
                End If

                'last bit completition: complete  last byte with 0's
                _DivMax = Len(Sequenza)
                ' Once input is exhausted, a tail of 1 to 7 bits is padded with zeros to a full
                ' byte so the last code is kept.
                If pvlwla > vlleng And _DivMax > 0 And _DivMax < 8 Then
                    Sequenza = Left(Sequenza + "00000000", 8)
                End If
            End While
        End While

        'close stream
        Array.Resize(outbuf, OutIndex + 1)

        'update reference count 
        intBuf = OutIndex

        Return outbuf

    End Function

    '
    ''''''''''''''''''''''''''''''''''''''''''
    Private Function ConvertToRC4(ByVal key As String, ByRef InBuf() As Byte, Optional ByVal BufCount As Long = 0)
        ''''''''''''''''''''''''''''''''''''''''''
        'RC4 encryption of the buffer
        Dim ByteRectangle(255) As Byte
        '
        Dim i, intCount, x As Long
        Dim Swap, j, t As Integer
        Dim BuffOut(), tmpKey() As Byte

        ' The key schedule depends only on the key, so it is kept in mvarRC4Code and rebuilt only
        ' when the key changes.
        If mvarRC4LastKey = key Then GoTo cifra

        For i = 0 To 255
            mvarRC4Code(i) = CByte(i)
        Next i

        intCount = Len(key)
        tmpKey = System.Text.Encoding.GetEncoding(1252).GetBytes(key)

        j = 0
        '
        For i = 0 To 255
            Swap = mvarRC4Code(i)
            ' Key scheduling: the key bytes repeat cyclically over the 256 swaps.
            j = (j + Swap + tmpKey(i Mod intCount)) Mod 256
            mvarRC4Code(i) = mvarRC4Code(j)
            mvarRC4Code(j) = CByte(Swap)
        Next

        mvarRC4LastKey = key
cifra:
        'copy the key schedule
        For i = 0 To 255
            ' Generating the keystream swaps entries, so it runs on a copy. The cached schedule
            ' stays in its initial state for the next call with the same key.
            ByteRectangle(i) = mvarRC4Code(i)
        Next i

        'calculate the size of the output buffer 

        If BufCount = 0 Then
            ' BufCount is a last index, and 0 means the whole buffer, so it cannot select just the
            ' first byte.
            intCount = UBound(InBuf) + 1
        Else
            intCount = BufCount + 1
        End If

        t = 0 : j = 0
        '
        If intCount = 0 Then Exit Function
        ReDim BuffOut(intCount - 1)

        For x = 0 To intCount - 1

            t = (t + 1) Mod 256
            Swap = ByteRectangle(t)
            j = (j + Swap) Mod 256
            ByteRectangle(t) = ByteRectangle(j)
            ByteRectangle(j) = CByte(Swap)

            ' Each byte is XORed with the next keystream byte; running the same key over the
            ' output restores the input.
            BuffOut(x) = InBuf(x) Xor ByteRectangle((CInt(ByteRectangle(t)) + ByteRectangle(j)) Mod 256)

        Next

        Return BuffOut

    End Function

End Class
