' Turns values into barcode bit patterns through cBarcode and draws such patterns as filled
' rectangles on a GDI device context. That context is first taken from the cPrintDocument in New
' and is replaced by a metafile context once CreateBarcodeMetafile runs. The usual order is New,
' CreateBarcodeMetafile, pBarcode, then CloseBarcodeMetafile, which returns the temp file name.
' pBarcode merges runs of equal pattern digits and passes each run to PrintBit, which may narrow
' it by BarcodeScale before PrintRectangle converts coordinates with the document's pixels per
' inch. EAN-128 values are built across EAN128Start, EAN128Add and EAN128Ende, which share one
' cBarcode instance held in a field.
Option Explicit On 

Friend Class cBarcodePrint
	
	#Region " Klassendefinitionen "

    ''' <summary>
    ''' Values callers pass as intBarcodeType to CreateBitmuster.
    ''' </summary>
    Private Enum gBC As Integer
		gBC_EAN13 = 1
		gBC_UPC_A = 2
		gBC_UPC_E = 3
		gBC_EAN2 = 4
		gBC_EAN5 = 5
		gBC_EAN8 = 6
		gBC_Code25_Interleaved = 7
		gBC_Code39 = 8
		gBC_Code128 = 9
		gBC_Codabar = 10
	End Enum

    Private Enum pTypeBarcode As Integer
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
    ''' Current run in pBarcode: bit is the pattern digit, Wert the run's accumulated length and
    ''' start its leading edge, all in the scaled units.
    ''' </summary>
    Private Structure pTypeBitmuster
		Dim bit As Short
        Dim Wert As Single
        Dim start As Single
        Dim StartBmp As Single
        Dim WertBmp As Single
    End Structure

	#End Region
	
	#Region " Property sfeldvariablen "

    ''' <summary>
    ''' Holds the open EAN-128 sequence between EAN128Start and EAN128Ende; Nothing when no sequence
    ''' is open.
    ''' </summary>
    Private cBarcodeEAN128 As cBarcode
    Private mvarBarcodeScale As Integer
    Private mvarEmfFile As String
    Private mvarHeight As Integer
    Private mvarWidth As Integer
    Private mvarPrintDocument As cPrintDocument
    ''' <summary>
    ''' Target of all drawing; set from the print document in New and overwritten by
    ''' CreateBarcodeMetafile.
    ''' </summary>
    Private mvarHdc As IntPtr

	#End Region ' Property sfeldvariablen
	
	''' <summary>
	''' 0 draws bars at full run width; any other value makes PrintBit narrow each bar by that many
	''' tenths of its width.
	''' </summary>
	Public Property BarcodeScale() As Integer
		Get
            BarcodeScale = mvarBarcodeScale
		End Get
		Set(ByVal Value As Integer)
			mvarBarcodeScale = Value
		End Set
	End Property
	
	''' <summary>
	''' Builds a fresh cBarcode per call, so it never touches the sequence in cBarcodeEAN128; a type
	''' outside the gBC values matches no case and returns an empty string.
	''' </summary>
	Public Function CreateBitmuster(ByVal intBarcodeType As Integer, ByVal strValue As String) As String
        Dim strBit As String = ""
        Dim cBarcode As New cBarcode

		Select Case intBarcodeType
		    Case gBC.gBC_EAN13
				strBit = cBarcode.EAN13_Bitmuster(strValue)
			Case gBC.gBC_UPC_A
				' UPC-A is encoded as EAN-13 with a leading 0, so 12 digits become 13.
				strBit = cBarcode.EAN13_Bitmuster("0" & strValue)
			Case gBC.gBC_EAN8
				strBit = cBarcode.EAN8_Bitmuster(strValue)
			Case gBC.gBC_EAN2
				strBit = cBarcode.EAN2_Bitmuster(strValue)
			Case gBC.gBC_EAN5
				strBit = cBarcode.EAN5_Bitmuster(strValue)
			Case gBC.gBC_UPC_E
				Dim strUPCE As String = cBarcode.UPCE_Berechnen(strValue)
				' The last character of the original value goes along as a number; Val turns a
				' non-digit into 0.
				strBit = cBarcode.UPCE_Bitmuster(strUPCE, CShort(Val(Microsoft.VisualBasic.Right(strValue, 1))))
			Case gBC.gBC_Code25_Interleaved
				strBit = cBarcode.Code25_Bitmuster(strValue)
			Case gBC.gBC_Code39
				' Uppercased first so lowercase input maps to the same Code 39 patterns.
				strValue = UCase(strValue)
				strBit = cBarcode.Code39_Bitmuster(strValue)
			Case gBC.gBC_Code128
				strBit = cBarcode.Code128_Bitmuster(strValue)
			Case gBC.gBC_Codabar
				strBit = cBarcode.CODABAR_Bitmuster(strValue)
		End Select

		cBarcode = Nothing

        CreateBitmuster = strBit

	End Function

	''' <summary>
	''' Needs an open sequence from EAN128Start or EAN128Add; otherwise the field is Nothing and the
	''' call throws NullReferenceException.
	''' </summary>
	Public Function EAN128Ende() As String
        Dim strBarcodeBitMuster As String = cBarcodeEAN128.EAN128Ende()

        ' After this, the next EAN128Add starts a new sequence.
        cBarcodeEAN128 = Nothing

        EAN128Ende = strBarcodeBitMuster
	End Function

	Public Sub EAN128Add(ByVal strAI As String, ByVal strValue As String, ByVal bolFNC1 As Boolean)

        ' A missing EAN128Start begins a fresh EAN-128 sequence before the item is added. A value
        ' the encoder rejects raises its error to the caller and leaves earlier items in place.
        If cBarcodeEAN128 Is Nothing Then EAN128Start()

		cBarcodeEAN128.EAN128Add(strAI, strValue, bolFNC1)

	End Sub

	''' <summary>
	''' Replaces any sequence already open, dropping the items added to it.
	''' </summary>
	Public Sub EAN128Start()
		cBarcodeEAN128 = New cBarcode
		cBarcodeEAN128.EAN128Start()
	End Sub

	''' <summary>
	''' Draws an existing bit pattern, not a raw value: each run of equal digits becomes one
	''' rectangle, runs of '1' and '2' are painted, and any other digit only advances the position.
	''' Because sbit.bit is a Short, each pattern character is converted to a number, so the pattern
	''' must hold digits only.
	''' </summary>
	Public Sub pBarcode(ByVal strValue As String, ByVal lngColor As Integer, ByVal lngWidth As Integer, ByVal lngHeight As Integer, ByVal bolSelection As Boolean, Optional ByVal lngOrientation As Integer = 0)
        Dim intW As Integer
        Dim lngGesBreite As Integer
        Dim lngGesHöhe As Integer
        Dim intXC As Integer
        Dim intYC As Integer
		Dim lngStartValue As Short
        Dim sbit As pTypeBitmuster

		If strValue = "" Then Exit Sub

        Dim Desktop As New cDesktop

		mvarHeight = lngHeight
		mvarWidth = lngWidth

		Dim lngI As Short
		Dim strExtCodeBit As String

		strExtCodeBit = strValue

		' Scaled by 10 here; PrintRectangle divides by 10 again.
		lngWidth = lngWidth * 10
		lngHeight = lngHeight * 10

		Select Case lngOrientation
			Case 0
				intXC = 0
				intYC = 0
				lngGesBreite = lngWidth
				lngGesHöhe = lngHeight
				' Module width is an Integer, so it is rounded: width 30 gives 300, and a 95-digit
				' pattern gives intW = 3, so the bars cover 285 units, a little less than
				' requested.
				intW = lngGesBreite / Len(strExtCodeBit)
				sbit.bit = Mid(strExtCodeBit, 1, 1)
				sbit.Wert = intW
				sbit.start = intXC
			Case 1
				intXC = 0
				intYC = 0
				lngGesBreite = lngWidth
				lngGesHöhe = lngHeight
				intW = lngGesHöhe / Len(strExtCodeBit)
				sbit.bit = Mid(strExtCodeBit, 1, 1)
				sbit.Wert = intW
				' Vertical bars are laid from the bottom edge upward, so start decreases with each
				' run; every bar spans the width from lngStartValue, which stays 0.
				sbit.start = intYC + lngGesHöhe
		End Select

		' A one-character pattern never enters this loop and draws nothing.
		For lngI = 2 To Len(strExtCodeBit)

			If sbit.bit = Mid(strExtCodeBit, lngI, 1) Then
				sbit.Wert = sbit.Wert + intW
			Else

				Select Case sbit.bit
					Case "2"
						Select Case lngOrientation
							Case 0
								PrintBit(lngColor, sbit.start, intYC, sbit.start + sbit.Wert, intYC + lngGesHöhe, lngOrientation)
							Case 1
								PrintBit(lngColor, lngStartValue, sbit.start - sbit.Wert, lngStartValue + lngGesBreite, sbit.start, lngOrientation)
						End Select
					Case "1"
                        Select Case lngOrientation
                            Case 0
                                If bolSelection Then
                                    ' With bolSelection, '1' bars stop at 80% of the length while
                                    ' '2' bars keep the full length, e.g. height 20 gives 200
                                    ' against 160.
                                    PrintBit(lngColor, sbit.start, intYC, sbit.start + sbit.Wert, intYC + lngGesHöhe * 0.8, lngOrientation)
                                Else
                                    PrintBit(lngColor, sbit.start, intYC, sbit.start + sbit.Wert, intYC + lngGesHöhe, lngOrientation)
                                End If
                            Case 1
                                If bolSelection Then
                                    PrintBit(lngColor, lngStartValue, sbit.start - sbit.Wert, lngStartValue + lngGesBreite * 0.8, sbit.start, lngOrientation)
                                Else
                                    PrintBit(lngColor, lngStartValue, sbit.start - sbit.Wert, lngStartValue + lngGesBreite, sbit.start, lngOrientation)
                                End If
                        End Select
				End Select

				Select Case lngOrientation
					Case 0
						sbit.start = sbit.start + sbit.Wert
					Case 1
						sbit.start = sbit.start - sbit.Wert
				End Select
				sbit.bit = Mid(strExtCodeBit, lngI, 1)
				sbit.Wert = intW
			End If

			' The final run is never closed by a change of digit, so it is drawn here once the
			' last character has been merged into it.
			If lngI = Len(strExtCodeBit) Then
				Select Case sbit.bit
					Case "2"
						Select Case lngOrientation
							Case 0
								PrintBit(lngColor, sbit.start, intYC, sbit.start + sbit.Wert, intYC + lngGesHöhe, lngOrientation)
							Case 1
								PrintBit(lngColor, lngStartValue, sbit.start - sbit.Wert, lngStartValue + lngGesBreite, sbit.start, lngOrientation)
						End Select
					Case "1"
                        Select Case lngOrientation
                            Case 0
                                If bolSelection Then
                                    PrintBit(lngColor, sbit.start, intYC, sbit.start + sbit.Wert, intYC + lngGesHöhe * 0.8, lngOrientation)
                                Else
                                    PrintBit(lngColor, sbit.start, intYC, sbit.start + sbit.Wert, intYC + lngGesHöhe, lngOrientation)
                                End If
                            Case 1
                                If bolSelection Then
                                    PrintBit(lngColor, lngStartValue, sbit.start - sbit.Wert, lngStartValue + lngGesBreite * 0.8, sbit.start, lngOrientation)
                                Else
                                    PrintBit(lngColor, intXC, sbit.start - sbit.Wert, lngStartValue + lngGesBreite, sbit.start, lngOrientation)
                                End If
                        End Select
				End Select
			End If
		Next lngI

        Desktop = Nothing

	End Sub

    ''' <summary>
    ''' Run coordinates arrive as Single and are rounded to Integer when passed on to
    ''' PrintRectangle.
    ''' </summary>
    Private Sub PrintBit(ByVal lngColor As Integer, ByVal Left As Single, ByVal Top As Single, ByVal Right As Single, ByVal Bottom As Single, ByVal lngOrientation As Integer)
        Dim zw As Single
        If BarcodeScale = 0 Then
            PrintRectangle(Left, _
                         Top, _
                         Right, _
                         Bottom, lngColor, lngColor)
            Exit Sub
        End If

        If lngOrientation = 0 Then
            ' Half of the narrowing comes off each side: a run 30 wide with BarcodeScale 2 gives
            ' zw = 3, leaving a bar from Left+3 to Right-3, 24 wide.
            zw = ((Right - Left) * BarcodeScale / 10) / 2
            PrintRectangle(Left + zw, Top, _
                Right - zw, Bottom, lngColor, lngColor)
        Else
            ' Vertical bars are narrowed along their height, which is their thickness on the page.
            zw = ((Bottom - Top) * BarcodeScale / 10) / 2
            PrintRectangle(Left, Top + zw, _
                Right, Bottom - zw, lngColor, lngColor)
        End If
    End Sub

    Sub PrintRectangle(ByVal Left As Integer, ByVal Top As Integer, ByVal Right As Integer, ByVal Bottom As Integer, ByVal lngColorFill As Integer, ByVal lngColorLine As Integer)

        ' Dividing by 10 undoes the factor from pBarcode before GetInchFromMM and the document's
        ' pixels per inch give device coordinates.
        Left = cMath.GetInchFromMM(Left) * mvarPrintDocument.PixelProZoll_X / 10
        Top = cMath.GetInchFromMM(Top) * mvarPrintDocument.PixelProZoll_Y / 10
        Right = cMath.GetInchFromMM(Right) * mvarPrintDocument.PixelProZoll_X / 10
        Bottom = cMath.GetInchFromMM(Bottom) * mvarPrintDocument.PixelProZoll_Y / 10

        Dim pen, newpen, brush As IntPtr
        Dim status As Integer

        ' Fill and one-pixel outline both take a colour argument; PrintBit passes the same value
        ' for both.
        Dim newbrush As IntPtr = API.CreateSolidBrush(lngColorFill)
        brush = API.SelectObject(mvarHdc, newbrush)
        newpen = API.CreatePen(KPStyle.PS_SOLID, 1, lngColorLine)
        pen = API.SelectObject(mvarHdc, newpen)

        status = API.Rectangle(mvarHdc, Left, Top, Right, Bottom)

        ' The previous pen and brush go back to API.SetTheOld together with the new ones, in
        ' reverse order of selection.
        API.SetTheOld(mvarHdc, pen, newpen)
        API.SetTheOld(mvarHdc, brush, newbrush)

    End Sub

    ''' <summary>
    ''' After this, drawing goes into the metafile because mvarHdc is replaced; X and Y are
    ''' multiplied by 100 for the bounding rectangle, whose left and top stay 0.
    ''' </summary>
    Public Sub CreateBarcodeMetafile(ByVal hdc As IntPtr, ByVal X As Integer, ByVal Y As Integer)
        Dim r As API.RECT
        r.Right = X * 100
        r.Bottom = Y * 100

        mvarEmfFile = cFile.GetTempName()
        mvarHdc = cMetafile.NewMetafileOpen(hdc, mvarEmfFile, r)
        cMetafile.HintergrundWeiß(mvarHdc, r)

    End Sub

    ''' <summary>
    ''' Closes the metafile context opened by CreateBarcodeMetafile and returns its temp file name.
    ''' </summary>
    Public Function CloseBarcodeMetafile() As String

        Dim ret As Integer

        ret = cMetafile.NewMetafileClose(mvarHdc)

        Return mvarEmfFile

    End Function

    ''' <summary>
    ''' Returns the same name without closing the metafile.
    ''' </summary>
    Public ReadOnly Property GetMetafileName() As String
        Get
            Return mvarEmfFile
        End Get
    End Property

	''' <summary>
	''' The hdc is read once here, while PrintRectangle reads the pixels-per-inch values from pd on
	''' every call.
	''' </summary>
	Public Sub New(ByRef pd As cPrintDocument)
        mvarPrintDocument = pd
        mvarHdc = pd.GetHdc
    End Sub

End Class
