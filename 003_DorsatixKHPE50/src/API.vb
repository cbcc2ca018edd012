' Gathers Win32 drawing, text, metafile and printing interop in one place, so the rest of the
' program can call GDI and window functions through a single class. Members reach native code by
' two routes. Declare statements bind directly to user32, kernel32, gdi32 or khpe5032.dll. Shared
' functions forward to same-named members of KHPENative.Gdi, splitting RECT arguments into
' separate edge values on the way. The structures mirror native layouts for ByRef passing, the
' constants supply the flag and index values those calls take, and the class keeps no state of its
' own.
#Region "KHPE API"

Friend Class API
    ''' <summary>
    ''' Four 32-bit edges in Win32 RECT order; VB.NET lays structure fields out sequentially by
    ''' default, so this can be passed ByRef to the Declare functions. GDI treats Right and Bottom
    ''' as exclusive, so (0,0)-(100,50) covers 100 by 50 pixels.
    ''' </summary>
    Public Structure RECT
        Dim Left As Integer
        Dim Top As Integer
        Dim Right As Integer
        Dim Bottom As Integer
    End Structure
    ''' <summary>
    ''' Filled by the POINTAPI overload of MoveToEx with the current position as it was before the
    ''' move.
    ''' </summary>
    Public Structure POINTAPI
        Dim X As Integer
        Dim Y As Integer
    End Structure
    ''' <summary>
    ''' GetTextExtentPoint32 writes the measured width into cx and the height into cy, in the device
    ''' context's logical units.
    ''' </summary>
    Structure Size
        Dim cx As Integer
        Dim cy As Integer
    End Structure
    ''' <summary>
    ''' SetWinMetaFileBits reads this: mm is a mapping mode and xExt/yExt the picture extents in
    ''' that mode, used to size the converted picture.
    ''' </summary>
    Structure METAFILEPICT
        Dim mm As Integer
        Dim xExt As Integer
        Dim yExt As Integer
        Dim hMF As IntPtr
    End Structure
    Structure CHARRANGE
        Dim cpMin As Integer
        Dim cpMax As Integer
    End Structure
    ''' <summary>
    ''' Same field order as the rich edit formatting structure: two device contexts, then the render
    ''' and page rectangles, then the character range. RECT stands in for RECTL because both are
    ''' four 32-bit values.
    ''' </summary>
    Structure FORMATRANGE
        Dim hdc As IntPtr ' HDC
        Dim hdcTarget As IntPtr ' HDC
        Dim rc As RECT 'RECTL
        Dim rcPage As RECT 'RECTL
        Dim chrg As CHARRANGE 'CHARRANGE
    End Structure
    ''' <summary>
    ''' The character fields are single bytes, matching the ANSI layout that the GetTextMetricsA
    ''' alias fills; the wide form uses two-byte characters, so switching the alias would need these
    ''' field types changed too.
    ''' </summary>
    Structure TEXTMETRIC
        Dim tmHeight As Integer
        Dim tmAscent As Integer
        Dim tmDescent As Integer
        Dim tmInternalLeading As Integer
        Dim tmExternalLeading As Integer
        Dim tmAveCharWidth As Integer
        Dim tmMaxCharWidth As Integer
        Dim tmWeight As Integer
        Dim tmOverhang As Integer
        Dim tmDigitizedAspectX As Integer
        Dim tmDigitizedAspectY As Integer
        Dim tmFirstChar As Byte
        Dim tmLastChar As Byte
        Dim tmDefaultChar As Byte
        Dim tmBreakChar As Byte
        Dim tmItalic As Byte
        Dim tmUnderlined As Byte
        Dim tmStruckOut As Byte
        Dim tmPitchAndFamily As Byte
        Dim tmCharSet As Byte
    End Structure
    Structure LOGBRUSH
        Dim lbStyle As Integer
        Dim lbColor As Integer
        Dim lbHatch As Integer
    End Structure
    ''' <summary>
    ''' Like the other Shared functions here, this hands its arguments on unchanged to the matching
    ''' KHPENative.Gdi member and returns that result, giving callers the same shape a Declare
    ''' would.
    ''' </summary>
    Public Shared Function ShellExecute(ByVal hWnd As IntPtr, ByVal lOperation As String, ByVal lpFile As String, ByVal lpParameters As String, ByVal lpDirectory As String, ByVal nShowCmd As Integer) As Integer
        Return KHPENative.Gdi.ShellExecute(hWnd, lOperation, lpFile, lpParameters, lpDirectory, nShowCmd)
    End Function
    Public Declare Function SetParent Lib "user32" (ByVal hWndChild As IntPtr, ByVal hWndNewParent As IntPtr) As Long
    ''' <summary>
    ''' Multiplies with a 64-bit intermediate, then divides and rounds to nearest: MulDiv(10, 72,
    ''' 96) is 720 / 96 = 7.5, returned as 8. A zero denominator or a result outside Integer range
    ''' gives -1. Parameters without ByVal are still passed by value.
    ''' </summary>
    Public Declare Function MulDiv Lib "kernel32" (nNumber As Integer, nNumerator As Integer, nDenominator As Integer) As Integer
    Public Shared Function ExtEscape(ByVal hDC As IntPtr, ByVal nEscape As Integer, ByVal cbInput As Integer, ByVal lpszInData As String, ByVal cbOutput As Integer, ByVal lpszOutData As String) As Integer
        Return KHPENative.Gdi.ExtEscape(hDC, nEscape, cbInput, lpszInData, cbOutput, lpszOutData)
    End Function
    Public Shared Function GetDeviceCaps(ByVal hDc As IntPtr, ByVal funct As Integer) As Integer
        Return KHPENative.Gdi.GetDeviceCaps(hDc, funct)
    End Function
    ''' <summary>
    ''' With IMAGE_BITMAP and LR_LOADFROMFILE, pass hInst 0 and a file path in lpsz; cxDesired and
    ''' cyDesired of 0 keep the file's own size. The bitmap returned is the caller's to free with
    ''' DeleteObject.
    ''' </summary>
    Public Declare Function LoadImage Lib "user32" Alias "LoadImageA" (ByVal hInst As Integer, ByVal lpsz As String, ByVal uType As Integer, ByVal cxDesired As Integer, ByVal cyDesired As Integer, ByVal fuLoad As Integer) As IntPtr
    Public Shared Function DeleteObject(ByVal hObject As IntPtr) As Boolean
        Return KHPENative.Gdi.DeleteObject(hObject)
    End Function
    ''' <summary>
    ''' Off-screen drawing order: CreateCompatibleDC, then CreateCompatibleBitmap from the original
    ''' DC (one made from a fresh memory DC is monochrome), SelectObject it while keeping the
    ''' returned old handle, draw, select the old handle back, then DeleteObject the bitmap and
    ''' DeleteDC the memory DC.
    ''' </summary>
    Public Declare Function CreateCompatibleDC Lib "gdi32" (ByVal hdc As IntPtr) As IntPtr ' HDC
    Public Declare Function CreateCompatibleBitmap Lib "gdi32" (ByVal hdc As IntPtr, ByVal nWidth As Integer, ByVal nHeight As Integer) As IntPtr 'HBITMAP
    Public Shared Function SelectObject(ByVal hdc As IntPtr, ByVal hObject As IntPtr) As IntPtr
        Return KHPENative.Gdi.SelectObject(hdc, hObject)
    End Function
    Public Declare Function DeleteDC Lib "gdi32" (ByVal hdc As IntPtr) As Boolean
    ''' <summary>
    ''' A DC from GetDC goes back through ReleaseDC with the same window handle; DCs from CreateDC
    ''' or CreateCompatibleDC go to DeleteDC instead.
    ''' </summary>
    Public Shared Function GetDC(ByVal hWnd As IntPtr) As IntPtr
        Return KHPENative.Gdi.GetDC(hWnd)
    End Function
    ''' <summary>
    ''' lpOutput and lpInitData are typed Integer, so only a numeric value such as 0 fits there, not
    ''' a DEVMODE; through the ANSI alias the driver and device names are marshalled as single-byte
    ''' strings.
    ''' </summary>
    Public Declare Function CreateDC Lib "gdi32" Alias "CreateDCA" (ByVal lpDriverName As String, ByVal lpDeviceName As String, ByVal lpOutput As Integer, ByVal lpInitData As Integer) As IntPtr ' HDC
    Public Shared Function ReleaseDC(ByVal hWnd As IntPtr, ByVal hDC As IntPtr) As Integer
        Return KHPENative.Gdi.ReleaseDC(hWnd, hDC)
    End Function
    Public Shared Function GetStockObject(ByVal nIndex As Integer) As IntPtr
        Return KHPENative.Gdi.GetStockObject(nIndex)
    End Function
    Public Shared Function CreateFont(ByVal nHeight As Integer, ByVal nWidth As Integer, ByVal E As Integer, ByVal o As Integer, ByVal w As Integer, ByVal I As Integer, ByVal u As Integer, ByVal s As Integer, ByVal c As Integer, ByVal op As Integer, ByVal cp As Integer, ByVal Q As Integer, ByVal PAF As Integer, ByVal f As String) As IntPtr
        Return KHPENative.Gdi.CreateFont(nHeight, nWidth, E, o, w, I, u, s, c, op, cp, Q, PAF, f)
    End Function
    Public Shared Function SetBkMode(ByVal hDC As IntPtr, ByVal nBkMode As Integer) As Integer
        Return KHPENative.Gdi.SetBkMode(hDC, nBkMode)
    End Function
    Public Shared Function GetTextColor(ByVal hDC As IntPtr) As Integer
        Return KHPENative.Gdi.GetTextColor(hDC)
    End Function
    Public Shared Function SetTextColor(ByVal hDC As IntPtr, ByVal crColor As Integer) As Integer
        Return KHPENative.Gdi.SetTextColor(hDC, crColor)
    End Function
    Public Declare Function SetTextAlign Lib "gdi32" (ByVal hDC As IntPtr, ByVal wFlags As Integer) As Integer
    ''' <summary>
    ''' Declare without a charset modifier marshals strings as ANSI, matching the A aliases; nCount
    ''' is the character count, so drawing "Total" takes 5.
    ''' </summary>
    Public Declare Function TextOut Lib "gdi32" Alias "TextOutA" (ByVal hDC As IntPtr, ByVal X As Integer, ByVal Y As Integer, ByVal lpString As String, ByVal nCount As Integer) As Integer
    ''' <summary>
    ''' With DT_CALCRECT nothing is drawn and the needed size is written back into lpRect, which is
    ''' why it is ByRef. For wrapped text, set Right first and add DT_WORDBREAK; then only Bottom is
    ''' extended.
    ''' </summary>
    Public Declare Function DrawText Lib "user32" Alias "DrawTextA" (ByVal hDC As IntPtr, ByVal lpStr As String, ByVal nCount As Integer, ByRef lpRect As RECT, ByVal wFormat As Integer) As Integer
    Public Shared Function CreatePen(ByVal nPenStyle As Integer, ByVal nWidth As Integer, ByVal crColor As Integer) As IntPtr
        Return KHPENative.Gdi.CreatePen(nPenStyle, nWidth, crColor)
    End Function
    Public Shared Function ExtCreatePen(ByVal dwPenStyle As Integer, ByVal dwWidth As Integer, ByRef lplb As LOGBRUSH, ByVal dwStyleCount As Integer, ByVal lpStyle As Integer) As IntPtr
        Return KHPENative.Gdi.ExtCreatePen(dwPenStyle, dwWidth, lplb.lbColor)
    End Function
    Public Declare Function LineTo Lib "gdi32" (ByVal hDC As IntPtr, ByVal X As Integer, ByVal Y As Integer) As Integer
    ''' <summary>
    ''' The two MoveToEx forms differ only in the last parameter's type, and overload resolution
    ''' picks one by the argument passed.
    ''' </summary>
    Public Declare Function MoveToEx Lib "gdi32" (ByVal hDC As IntPtr, ByVal X As Integer, ByVal Y As Integer, ByRef lpPoint As POINTAPI) As Integer
    Public Declare Function MoveToEx Lib "gdi32" (ByVal hDC As IntPtr, ByVal X As Integer, ByVal Y As Integer, ByRef lpPoint As Integer) As Integer
    Public Shared Function CreateSolidBrush(ByVal crColor As Integer) As IntPtr
        Return KHPENative.Gdi.CreateSolidBrush(crColor)
    End Function
    Public Shared Function Ellipse(ByVal hDC As IntPtr, ByVal X1 As Integer, ByVal Y1 As Integer, ByVal X2 As Integer, ByVal Y2 As Integer) As Integer
        Return KHPENative.Gdi.Ellipse(hDC, X1, Y1, X2, Y2)
    End Function
    Public Shared Function FillRect(ByVal hDC As IntPtr, ByRef lpRect As RECT, ByVal hBrush As IntPtr) As Integer
        ' The RECT is split into Left, Top, Right, Bottom; SetPage, SetMargin, CreateEnh,
        ' PlayMeta, CalcRect and WriteTextOutRect unpack in the same order.
        Return KHPENative.Gdi.FillRect(hDC, lpRect.Left, lpRect.Top, lpRect.Right, lpRect.Bottom, hBrush)
    End Function
    Public Shared Function Rectangle(ByVal hDC As IntPtr, ByVal X1 As Integer, ByVal Y1 As Integer, ByVal X2 As Integer, ByVal Y2 As Integer) As Integer
        Return KHPENative.Gdi.Rectangle(hDC, X1, Y1, X2, Y2)
    End Function
    ''' <summary>
    ''' Returns the previous mode so it can be restored. Set it before StretchBlt: STRETCH_HALFTONE
    ''' averages pixels when shrinking, and STRETCH_DELETESCANS drops rows and columns.
    ''' </summary>
    Public Declare Function SetStretchBltMode Lib "gdi32" (ByVal hDC As IntPtr, ByVal nStretchMode As Integer) As Integer
    Public Declare Function GetStretchBltMode Lib "gdi32" (ByVal hDC As IntPtr) As Integer
    ''' <summary>
    ''' Scales the source rectangle to the destination: a 200 by 100 source drawn at 400 by 200
    ''' doubles both axes, and a negative width mirrors horizontally. dwRop takes one of the raster
    ''' operation constants below.
    ''' </summary>
    Public Declare Function StretchBlt Lib "gdi32" (ByVal hDC As IntPtr, ByVal X As Integer, ByVal Y As Integer, ByVal nWidth As Integer, ByVal nHeight As Integer, ByVal hSrcDC As IntPtr, ByVal xSrc As Integer, ByVal ySrc As Integer, ByVal nSrcWidth As Integer, ByVal nSrcHeight As Integer, ByVal dwRop As Integer) As Integer
    Public Declare Function GetTextMetrics Lib "gdi32" Alias "GetTextMetricsA" (ByVal hdc As IntPtr, ByRef lpMetrics As TEXTMETRIC) As Integer
    Public Declare Function GetTextExtentPoint32 Lib "gdi32" Alias "GetTextExtentPoint32A" (ByVal hdc As IntPtr, ByVal lpsz As String, ByVal cbString As Integer, ByRef lpSize As Size) As Integer
    ''' <summary>
    ''' Scales the recorded picture to fit lpRect on the target DC.
    ''' </summary>
    Public Declare Function PlayEnhMetaFile Lib "gdi32" (ByVal hDC As IntPtr, ByVal hemf As IntPtr, ByRef lpRect As RECT) As Integer
    Public Declare Function PlayMetaFile Lib "gdi32" (ByVal hdc As IntPtr, ByVal hMF As IntPtr) As Long
    Public Declare Function GetEnhMetaFile Lib "gdi32" Alias "GetEnhMetaFileA" (ByVal lpszMetaFile As String) As IntPtr 'HENHMETAFILE
    ''' <summary>
    ''' Returns a recording DC; drawing into it records, and CloseEnhMetaFile ends the recording and
    ''' yields the handle PlayEnhMetaFile and DeleteEnhMetaFile take. lpRect is in 0.01 mm, so an A4
    ''' frame is 21000 by 29700. A Nothing file name keeps it in memory.
    ''' </summary>
    Public Declare Function CreateEnhMetaFile Lib "gdi32" Alias "CreateEnhMetaFileA" (ByVal hdcRef As IntPtr, ByVal lpFileName As String, ByRef lpRect As RECT, ByVal lpDescription As String) As IntPtr 'HENHMETAFILE
    Public Declare Function CloseEnhMetaFile Lib "gdi32" (ByVal hdc As IntPtr) As IntPtr 'HENHMETAFILE
    Public Declare Function DeleteEnhMetaFile Lib "gdi32" (ByVal hdc As IntPtr) As Boolean
    ''' <summary>
    ''' Returns the size in bytes of the Windows-format metafile data; those bytes go to
    ''' SetWinMetaFileBits as lpbBuffer to build an enhanced metafile.
    ''' </summary>
    Public Declare Function GetMetaFileBitsEx Lib "gdi32" Alias "GetMetaFileBitsEx" (ByVal hMF As IntPtr, ByVal nSize As Integer, ByRef lpvData As Integer) As Integer
    Public Declare Function GetMetaFileBitsEx Lib "gdi32" Alias "GetMetaFileBitsEx" (ByVal hMF As IntPtr, ByVal nSize As Integer, ByRef lpvData As Byte) As Integer
    Public Declare Function SetWinMetaFileBits Lib "gdi32" (ByVal cbBuffer As Integer, ByRef lpbBuffer As Byte, ByVal hdcRef As IntPtr, ByRef lpmfp As METAFILEPICT) As IntPtr 'HENHMETAFILE
    Public Declare Function DeleteMetaFile Lib "gdi32" (ByVal hMF As IntPtr) As Long
    ''' <summary>
    ''' With a file name the copy is written to disk, and with Nothing it stays in memory; either
    ''' way the new handle needs its own DeleteEnhMetaFile.
    ''' </summary>
    Public Declare Function CopyEnhMetaFile Lib "gdi32" Alias "CopyEnhMetaFileA" (ByVal hemfSrc As IntPtr, ByVal lpszFile As String) As IntPtr 'HENHMETAFILE
    Public Declare Function GetMetaFile Lib "gdi32" Alias "GetMetaFileA" (ByVal lpFileName As String) As IntPtr 'HMETAFILE
    Public Shared Function GetRtfCount(ByVal hdc As IntPtr, ByVal hwnd As IntPtr) As Integer
        Return KHPENative.Gdi.GetRtfCount(hdc, hwnd)
    End Function
    Public Shared Function GetRect(ByVal hdc As IntPtr, ByVal hwnd As IntPtr, ByVal nStart As Integer, ByVal nEnd As Integer, ByRef w As Integer, ByRef h As Integer) As Integer
        Return KHPENative.Gdi.GetRect(hdc, hwnd, nStart, nEnd, w, h)
    End Function
    Public Shared Sub SetPage(ByVal hdc As IntPtr, ByRef r As RECT)
        KHPENative.Gdi.SetPage(hdc, r.Left, r.Top, r.Right, r.Bottom)
    End Sub
    Public Shared Sub SetMargin(ByVal hdc As IntPtr, ByRef r As RECT)
        KHPENative.Gdi.SetMargin(hdc, r.Left, r.Top, r.Right, r.Bottom)
    End Sub
    Public Shared Function RtfToEmf(ByVal hdc As IntPtr, ByVal hwnd As IntPtr) As Boolean
        Return KHPENative.Gdi.RtfToEmf(hdc, hwnd)
    End Function
    Public Shared Function CreateEnh(ByVal hdc As IntPtr, ByVal FileName As String, ByRef r As RECT) As IntPtr
        Return KHPENative.Gdi.CreateEnh(hdc, FileName, r.Left, r.Top, r.Right, r.Bottom)
    End Function
    Public Shared Function CloseMeta(ByVal hdc As IntPtr) As Integer
        Return KHPENative.Gdi.CloseMeta(hdc)
    End Function
    Public Shared Function PlayMeta(ByVal hdc As IntPtr, ByVal FileName As String, ByRef r As RECT) As IntPtr
        Return KHPENative.Gdi.PlayMeta(hdc, FileName, r.Left, r.Top, r.Right, r.Bottom)
    End Function
    Public Shared Function SetTheOld(ByVal hdc As IntPtr, ByVal fOld As IntPtr, ByVal fNew As IntPtr) As IntPtr
        Return KHPENative.Gdi.SetTheOld(hdc, fOld, fNew)
    End Function
    Public Shared Function GetFontSize(ByVal hdc As IntPtr, ByVal s As Integer) As Integer
        Return KHPENative.Gdi.GetFontSize(hdc, s)
    End Function
    Public Shared Function GetTextWitdh(ByVal hdc As IntPtr, ByVal s As String, ByVal nLen As Integer) As Integer
        Return KHPENative.Gdi.GetTextWitdh(hdc, s, nLen)
    End Function
    Public Shared Sub GetTextHeight(ByVal hdc As IntPtr, ByRef s1 As Integer, ByRef s2 As Integer)
        KHPENative.Gdi.GetTextHeight(hdc, s1, s2)
    End Sub
    ''' <summary>
    ''' Takes KHPE.RECT, a different type from this class's RECT, so callers must supply that type
    ''' here.
    ''' </summary>
    Public Shared Function CalcRect(ByVal hdc As IntPtr, ByVal s As String, ByRef r As KHPE.RECT, ByVal nLen As Integer, ByVal flag As Integer) As Integer
        Return KHPENative.Gdi.CalcRect(hdc, s, r.Left, r.Top, r.Right, r.Bottom, nLen, flag)
    End Function
    Public Shared Sub LineX(ByVal hdc As IntPtr, ByVal x1 As Integer, ByVal x2 As Integer, ByVal top As Integer)
        KHPENative.Gdi.LineX(hdc, x1, x2, top)
    End Sub
    Public Shared Sub LineY(ByVal hdc As IntPtr, ByVal y1 As Integer, ByVal y2 As Integer, ByVal left As Integer)
        KHPENative.Gdi.LineY(hdc, y1, y2, left)
    End Sub
    Public Shared Sub LineXY(ByVal hdc As IntPtr, ByVal x1 As Integer, ByVal y1 As Integer, ByVal x2 As Integer, ByVal y2 As Integer)
        KHPENative.Gdi.LineXY(hdc, x1, y1, x2, y2)
    End Sub
    Public Shared Function WriteTextOut(ByVal hdc As IntPtr, ByVal x As Integer, ByVal y As Integer, ByVal Text As String, ByVal nLen As Integer, ByVal uFlag As Integer) As Integer
        Return KHPENative.Gdi.WriteTextOut(hdc, x, y, Text, nLen, uFlag)
    End Function
    Public Shared Function WriteTextOutRect(ByVal hdc As IntPtr, ByVal Text As String, ByRef r As RECT, ByVal nLen As Integer, ByVal uFlag As Integer) As Integer
        Return KHPENative.Gdi.WriteTextOutRect(hdc, Text, r.Left, r.Top, r.Right, r.Bottom, nLen, uFlag)
    End Function
    Public Shared Function PaintPicture(ByVal hdc As IntPtr, ByVal hbm As IntPtr, ByVal x1 As Integer, ByVal y1 As Integer, ByVal x2 As Integer, ByVal y2 As Integer, ByVal x3 As Integer, ByVal y3 As Integer) As Integer
        Return KHPENative.Gdi.PaintPicture(hdc, hbm, x1, y1, x2, y2, x3, y3)
    End Function
    ''' <summary>
    ''' These print calls bind straight to khpe5032.dll instead of going through KHPENative.Gdi;
    ''' their String parameters are marshalled as ANSI.
    ''' </summary>
    Public Declare Function PrintOpen Lib "khpe5032.dll" (ByVal hdc As IntPtr, ByVal Jobname As String, ByVal nFile As String) As Integer
    Public Declare Function PrintNewPage Lib "khpe5032.dll" (ByVal hdc As IntPtr) As Integer
    Public Declare Function PrintEndPage Lib "khpe5032.dll" (ByVal hdc As IntPtr) As Integer
    Public Declare Function PrintEndPrint Lib "khpe5032.dll" (ByVal hdc As IntPtr) As Integer
    Public Declare Function PrintKillDoc Lib "khpe5032.dll" (ByVal hdc As IntPtr) As Integer
    Public Shared Function SetMain() As Integer
        Return KHPENative.Gdi.SetMain()
    End Function
    Public Shared Function SetMain2(ByVal val As Integer, ByVal p1 As Integer) As Integer
        Return KHPENative.Gdi.SetMain2(val, p1)
    End Function
    Public Declare Function mg Lib "khpe5032.dll" (ByVal hwnd As IntPtr, ByVal fromC As Integer, ByVal toC As Integer, ByVal w As Integer, ByVal h As Integer, ByVal direction As Integer) As Integer
    Public Declare Function CallBackInt Lib "khpe5032.dll" (ByVal ptr As IntPtr, ByVal val As Integer) As Integer
    Public Declare Function CallBackChar Lib "khpe5032.dll" (ByVal ptr As IntPtr, ByVal val As String) As Integer
    ''' <summary>
    ''' All three arguments are ByRef and are handed on as they stand, so whether the caller's
    ''' variables change depends on how KHPENative.Gdi.SetApi declares them.
    ''' </summary>
    Public Shared Function SetApi(ByRef f As Integer, ByRef n As Integer, ByRef k As Integer) As Integer
        Return KHPENative.Gdi.SetApi(f, n, k)
    End Function
    Public Shared Function GetValue(ByVal f As Integer) As Integer
        Return KHPENative.Gdi.GetValue(f)
    End Function
    Public Declare Function mf1 Lib "khpe5032.dll" (ByVal strFile As String, ByVal val As Integer) As Integer
    Public Declare Function GetMf Lib "khpe5032.dll" (ByVal strFile As String) As String
    Public Shared Function CheckValue(ByVal Val As Integer) As Integer
        Return KHPENative.Gdi.CheckValue(Val)
    End Function
    Public Shared Function Setxy(ByVal Val1 As Single, ByVal Val2 As Single) As Single
        Return KHPENative.Gdi.Setxy(Val1, Val2)
    End Function
    Public Shared Function GetPdfType() As String
        Return KHPENative.Gdi.GetPdfType()
    End Function
    Public Shared Function GetPdfImg() As String
        Return KHPENative.Gdi.GetPdfImg()
    End Function

    ''' <summary>
    ''' The 32 includes the terminating null, so a face name can hold at most 31 characters.
    ''' </summary>
    Public Const LF_FACESIZE As Short = 32
    Public Const ANSI_CHARSET As Short = 0
    Public Const CLIP_DEFAULT_PRECIS As Short = 0
    Public Const DEFAULT_CHARSET As Short = 1
    Public Const DEFAULT_QUALITY As Short = 0
    Public Const DRAFT_QUALITY As Short = 1
    Public Const PROOF_QUALITY As Short = 2
    Public Const DEFAULT_PITCH As Short = 0
    Public Const FIXED_PITCH As Short = 1
    Public Const VARIABLE_PITCH As Short = 2
    ''' <summary>
    ''' Family values sit in the high bits and combine with a pitch value in the low bits: FF_SWISS
    ''' Or VARIABLE_PITCH is 32 + 2 = 34, and FF_MODERN Or FIXED_PITCH is 49.
    ''' </summary>
    Public Const FF_DECORATIVE As Short = 80 'Old English font
    Public Const FF_DONTCARE As Short = 0 'Don't care or don't know.
    Public Const FF_MODERN As Short = 48      'Fonts with constant stroke width, with or without serifs. Pica, Elite, Courier New are examples.
    Public Const FF_ROMAN As Short = 16      'Fonts with variable stroke width and with serifs. MS Serif is an example.
    Public Const FF_SCRIPT As Short = 64    'Fonts designed to look like handwriting. Script and Cursive are examples.
    Public Const FF_SWISS As Short = 32 'Fonts with variable stroke width and without serifs. MS Sans Serif is an example.
    Public Const OUT_CHARACTER_PRECIS As Short = 2
    Public Const OUT_DEFAULT_PRECIS As Short = 0
    Public Const OUT_DEVICE_PRECIS As Short = 5
    Public Const OUT_OUTLINE_PRECIS As Short = 8
    Public Const OUT_RASTER_PRECIS As Short = 6
    Public Const OUT_STRING_PRECIS As Short = 1
    Public Const OUT_STROKE_PRECIS As Short = 3
    Public Const OUT_TT_PRECIS As Short = 4 ' if a TrueType font is requested of a nominal size, specifies that a TrueType font of any other size should not be substituted.
    Public Const OUT_TT_ONLY_PRECIS As Short = 7 ' only TrueType fonts should be used.

    ''' <summary>
    ''' Index for GetStockObject; stock objects belong to the system and need not be passed to
    ''' DeleteObject.
    ''' </summary>
    Public Const WHITE_PEN As Short = 6
    ''' <summary>
    ''' TA_LEFT and TA_TOP are zero, so they are the defaults and can't be tested with And.
    ''' TA_CENTER (6) shares a bit with TA_RIGHT and TA_BASELINE (24) with TA_BOTTOM, so mask with
    ''' TA_CENTER or TA_BASELINE and compare; TA_CENTER Or TA_BASELINE is 30.
    ''' </summary>
    Public Const TA_BASELINE As Short = 24
    Public Const TA_BOTTOM As Short = 8
    Public Const TA_CENTER As Short = 6
    Public Const TA_LEFT As Short = 0
    Public Const TA_RIGHT As Short = 2
    Public Const TA_TOP As Short = 0
    ''' <summary>
    ''' Combine with Or: DT_CENTER Or DT_VCENTER Or DT_SINGLELINE is &amp;H25, and DT_VCENTER and
    ''' DT_BOTTOM take effect only with DT_SINGLELINE. DT_CALCRECT Or DT_WORDBREAK (&amp;H410)
    ''' measures wrapped text, and DT_NOPREFIX keeps &amp; from marking an underline.
    ''' </summary>
    Public Const DT_BOTTOM As Short = 8
    Public Const DT_CALCRECT As Short = &H400
    Public Const DT_CENTER As Short = &H1
    Public Const DT_EXPANDTABS As Short = &H40
    Public Const DT_EXTERNALLEADING As Short = &H200
    Public Const DT_LEFT As Short = &H0
    Public Const DT_NOPREFIX As Short = &H800
    Public Const DT_RIGHT As Short = &H2
    Public Const DT_SINGLELINE As Short = &H20
    Public Const DT_TABSTOP As Short = &H80
    Public Const DT_TOP As Short = &H0
    Public Const DT_VCENTER As Short = &H4
    Public Const DT_WORDBREAK As Short = &H10

    ''' <summary>
    ''' dwRop values: SRCCOPY copies; SRCAND then SRCPAINT lays an image through a mask; SRCINVERT
    ''' XORs, so applying it twice restores the target; NOTSRCCOPY copies the inverted source;
    ''' DSTINVERT ignores the source.
    ''' </summary>
    Public Const SRCAND As Integer = &H8800C6
    Public Const SRCCOPY As Integer = &HCC0020
    Public Const SRCERASE As Integer = &H440328
    Public Const SRCINVERT As Integer = &H660046
    Public Const SRCPAINT As Integer = &HEE0086
    ''' <summary>
    ''' uType and fuLoad values for LoadImage.
    ''' </summary>
    Public Const IMAGE_BITMAP As Integer = 0
    Public Const LR_LOADFROMFILE As Integer = &H10
    Public Const NOTSRCCOPY As Integer = &H330008
    Public Const DSTINVERT As Integer = &H550009

    'SetStretchBltMode
    Public Const STRETCH_DELETESCANS As Short = 3
    Public Const STRETCH_HALFTONE As Short = 4

    'GetDeviceCaps
    Public Const PHYSICALOFFSETX As Integer = 112
    Public Const PHYSICALOFFSETY As Integer = 113
    ''' <summary>
    ''' HORZRES and VERTRES give the printable area, while PHYSICALWIDTH and PHYSICALHEIGHT give the
    ''' whole sheet: Letter at 600 dpi has PHYSICALWIDTH 5100 (8.5 × 600).
    ''' </summary>
    Public Const HORZRES As Integer = 8  'Windows 95/98/Me, Windows NT 4.0 and later: Width, in pixels, of the screen
    Public Const VERTRES As Integer = 10  'Windows 95/98/Me, Windows NT 4.0 and later: Height, in raster lines, of the screen
    ''' <summary>
    ''' Dots per inch. Points become device units with MulDiv(points, dpi, 72), so 12 pt at 96 dpi
    ''' is 16.
    ''' </summary>
    Public Const LOGPIXELSX As Integer = 88
    Public Const LOGPIXELSY As Integer = 90
    Public Const PHYSICALHEIGHT As Integer = 111
    Public Const PHYSICALWIDTH As Integer = 110
    Public Const ASPECTX As Integer = 40
    Public Const ASPECTY As Integer = 42
    Public Const ASPECTXY As Integer = 44
    ''' <summary>
    ''' Physical size of the display or page in millimetres.
    ''' </summary>
    Public Const HORZSIZE As Integer = 4
    Public Const VERTSIZE As Integer = 6


    ''' <summary>
    ''' GetDeviceCaps returns a bit set for this index, so test single capabilities with And.
    ''' </summary>
    Public Const RASTERCAPS As Integer = 38

    ''' <summary>
    ''' Pen style bits for ExtCreatePen: cosmetic pens are one unit wide, and PS_GEOMETRIC Or
    ''' PS_ENDCAP_FLAT (&amp;H10200) gives a wide pen with square-cut ends.
    ''' </summary>
    Public Const PS_COSMETIC As Integer = &H0

    Public Const PS_ENDCAP_FLAT As Integer = &H200

    Public Const PS_GEOMETRIC As Integer = &H10000


    ''' <summary>
    ''' Colour depth is PLANES times BITSPIXEL from GetDeviceCaps: 1 plane × 32 bits is 32-bit
    ''' colour.
    ''' </summary>
    Public Const PLANES As Short = 14
    Public Const BITSPIXEL As Short = 12

End Class
#End Region
