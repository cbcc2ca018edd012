' Renders the control's RTF text onto a printer-derived device context, either recording it into
' an enhanced metafile file or measuring how much text fits on a page and how large the laid-out
' text is. SetPrintPageEventArgs must run first, since it builds the stored PrintPageEventArgs
' whose Graphics supplies the hdc and whose PageBounds give the page size. MakeRtfToEmf, GetRange
' and GetRECT each take the hdc from that Graphics, set margin and page rectangles through API
' helpers, call an API layout routine with the control's handle, then release the hdc and dispose
' the Graphics.
Imports System.Drawing.Printing
Imports System.Windows.Forms

Friend Class RichTextBoxPrintCtrl
    Inherits System.Windows.Forms.RichTextBox
    ''' <summary>
    ''' Created once by SetPrintPageEventArgs and kept for the object's lifetime; a later call with
    ''' other sizes leaves it unchanged.
    ''' </summary>
    Private mvarPrintPageEventArgs As PrintPageEventArgs

    Public Sub New()
        ' Mono turns the text into the control's plain font when the handle is made after the
        ' text is loaded (Me.Handle below): the handle is made first.
        CreateHandle()
    End Sub

    <DebuggerHidden()> _
    Public Sub SetPrintPageEventArgs(ByRef pd As cPrintDocument, ByVal Width As Integer, ByVal Height As Integer)
        If mvarPrintPageEventArgs Is Nothing Then
            Dim ppe As New cPrintPageEventArgs
            mvarPrintPageEventArgs = ppe.GetPrintPageEventArgs(pd, Width, Height, cPrintPageEventArgs.ScalePage.zmm)
            ppe = Nothing
        End If
    End Sub

    Public Function MakeRtfToEmf(ByVal EmfFile As String, ByVal MarginLeft As Integer, ByVal MarginTop As Integer, ByVal MarginRight As Integer, ByVal MarginBottom As Integer, Optional ByVal Start As Integer = 0) As Integer
        Dim charrange As API.CHARRANGE

        ' ganzer Text
        charrange.cpMin = 0
        charrange.cpMax = -1
        ' Width and Height here are the control's own size properties, not page values; when the
        ' check fails no metafile is made and the function returns its default 0.
        If Start > TextLength Or Width < 0 Or Height < 0 Then
            Exit Function
        End If

        Dim PageBounds As API.RECT
        PageBounds.Left = 0
        PageBounds.Top = 0
        ' PageBounds of PrintPageEventArgs is in hundredths of an inch and goes through the twips
        ' helper for the RTF layout rectangles.
        PageBounds.Right = cMath.GetTwipsFrom100Inch(mvarPrintPageEventArgs.PageBounds.Right)
        PageBounds.Bottom = cMath.GetTwipsFrom100Inch(mvarPrintPageEventArgs.PageBounds.Bottom)

        Dim MarginBounds As API.RECT
        MarginBounds.Left = cMath.GetTwipsFrom100Inch(cMath.Get100InchFromMM(MarginLeft))
        MarginBounds.Top = cMath.GetTwipsFrom100Inch(cMath.Get100InchFromMM(MarginTop))
        ' Right and bottom margins are measured inward from the page edge, so their converted size
        ' is subtracted from the page extent; a 20 mm right margin puts the text's right edge 20
        ' mm short of PageBounds.Right.
        MarginBounds.Right = PageBounds.Right - cMath.GetTwipsFrom100Inch(cMath.Get100InchFromMM(MarginRight))
        MarginBounds.Bottom = PageBounds.Bottom - cMath.GetTwipsFrom100Inch(cMath.Get100InchFromMM(MarginBottom))


        Dim rectEMF As API.RECT
        rectEMF.Left = 0
        rectEMF.Top = 0
        ' The metafile frame uses another unit than the layout rectangles: the page size in
        ' millimetres times 100, that is hundredths of a millimetre.
        rectEMF.Right = cMath.GetMMFrom100Inch(mvarPrintPageEventArgs.PageBounds.Right) * 100
        rectEMF.Bottom = cMath.GetMMFrom100Inch(mvarPrintPageEventArgs.PageBounds.Bottom) * 100

        Dim hEMF As New System.IntPtr
        Dim hdc As System.IntPtr = mvarPrintPageEventArgs.Graphics.GetHdc


        ' The metafile is opened against the printer hdc and written to EmfFile; it is closed
        ' before that hdc is released below.
        hEMF = cMetafile.NewMetafileOpen(hdc, EmfFile, rectEMF)

        cMetafile.HintergrundWeiß(hEMF, rectEMF)

        ' Margin and page are set on the metafile handle rather than on hdc, so RtfToEmf lays the
        ' text out into the recorded file.
        API.SetMargin(hEMF, MarginBounds)
        API.SetPage(hEMF, PageBounds)

        Dim rc As Integer
        rc = API.RtfToEmf(hEMF, Me.Handle)
        rc = cMetafile.NewMetafileClose(hEMF)
        ' ReleaseHdc has to come before Dispose, because GDI+ keeps the Graphics locked while its
        ' hdc is handed out.
        mvarPrintPageEventArgs.Graphics.ReleaseHdc(hdc)
        mvarPrintPageEventArgs.Graphics.Dispose()

    End Function

    <DebuggerHidden()> _
    Public Function GetRange(ByVal Width As Integer, ByVal Height As Integer) As Integer
        Dim hdc As System.IntPtr
        hdc = mvarPrintPageEventArgs.Graphics.GetHdc()
        Dim pageBounds As API.RECT
        pageBounds.Left = 0
        pageBounds.Top = 0
        pageBounds.Right = 0
        pageBounds.Bottom = 0

        ' The margins are zeroed before the page size is set, so the counted range uses the whole
        ' page rectangle.
        API.SetMargin(hdc, pageBounds)

        ' A positive Width is divided by 10 before Get100InchFromMM, so 2100 is passed on as 210;
        ' zero or a negative value falls back to the stored PageBounds, and Height is handled the
        ' same way on the next line.
        If Width > 0 Then pageBounds.Right = cMath.GetTwipsFrom100Inch(cMath.Get100InchFromMM(Width / 10)) Else pageBounds.Right = cMath.GetTwipsFrom100Inch(mvarPrintPageEventArgs.PageBounds.Right)
        If Height > 0 Then pageBounds.Bottom = cMath.GetTwipsFrom100Inch(cMath.Get100InchFromMM(Height / 10)) Else pageBounds.Bottom = cMath.GetTwipsFrom100Inch(mvarPrintPageEventArgs.PageBounds.Bottom)


        API.SetPage(hdc, pageBounds)
        GetRange = API.GetRtfCount(hdc, Me.Handle)

        mvarPrintPageEventArgs.Graphics.ReleaseHdc(hdc)
        mvarPrintPageEventArgs.Graphics.Dispose()
    End Function

    <DebuggerHidden()> _
    Public Sub GetRECT(ByRef _Width As Integer, ByRef _Height As Integer)
        Dim hdc As System.IntPtr
        Dim rectStart As Integer
        hdc = mvarPrintPageEventArgs.Graphics.GetHdc()
        Dim pageBounds As API.RECT
        pageBounds.Left = 0
        pageBounds.Top = 0
        pageBounds.Right = 0
        pageBounds.Bottom = 0

        API.SetMargin(hdc, pageBounds)
        pageBounds.Right = cMath.GetTwipsFrom100Inch(mvarPrintPageEventArgs.PageBounds.Right)
        pageBounds.Bottom = cMath.GetTwipsFrom100Inch(mvarPrintPageEventArgs.PageBounds.Bottom)

        API.SetPage(hdc, pageBounds)
        ' Measures the whole text, range 0 to -1, on a full page with zero margins.
        rectStart = API.GetRect(hdc, Me.Handle, 0, -1, _Width, _Height)

        mvarPrintPageEventArgs.Graphics.ReleaseHdc(hdc)
        mvarPrintPageEventArgs.Graphics.Dispose()

        ' The measured sizes are scaled by 10 on the way back to the caller, so a measured 150
        ' returns as 1500.
        _Width *= 10
        _Height *= 10
    End Sub


End Class
