''' <summary>
''' Forwards page, font, table, text, line, shape and picture calls to a cKhrFile writer, one method
''' per drawing operation, mostly unchanged. The constructor keeps the caller's structure and writer
''' objects and opens the output file, so every later call writes into that file. Before forwarding,
''' the two font setters default an empty font name, sSetFont reduces large escapements, and
''' pPicture numbers pictures with its own running counter.
''' </summary>
Friend Class cKhrWrite
    Private mvarStructure As cStructure
    ''' <summary>
    ''' The caller's writer object; this class and the caller both act on the same output through
    ''' it.
    ''' </summary>
    Private mvarKhrFile As cKhrFile
    ''' <summary>
    ''' Counts pictures sent through this instance: the first gets 0, the second 1, and so on.
    ''' </summary>
    Private mvarPictureCount As Integer = 0

    Sub New(ByVal FileNew As String, ByVal Save As Boolean, ByRef s As cStructure, ByRef KhrFile As cKhrFile)
        mvarStructure = s
        mvarKhrFile = KhrFile
        ' The file is opened here, so it already exists before any other method on this instance
        ' can run.
        mvarKhrFile.NewFileW(FileNew)
    End Sub

    ''' <summary>
    ''' DebuggerHidden keeps the debugger from stepping into this thin wrapper; EndPrint lacks it
    ''' and can be stepped into.
    ''' </summary>
    <DebuggerHidden()>
    Sub EndPage()
        mvarKhrFile.EndPageW()
    End Sub

    <DebuggerHidden()>
    Sub NewPage()
        mvarKhrFile.NewPageW()
    End Sub

    Sub EndPrint()
        mvarKhrFile.EndPrintW()
    End Sub

    <DebuggerHidden()>
    Sub sSetFontEasy(ByVal FontName As String, ByVal Size As Integer, Optional ByVal Bold As Byte = 0, Optional ByVal Italic As Byte = 0, Optional ByVal Underline As Byte = 0)
        ' In VB a Nothing string also equals "", so a missing name falls back to ARIAL as well.
        If FontName = "" Then FontName = "ARIAL"
        mvarKhrFile.sSetFontEasyW(FontName, Size, Bold, Italic, Underline)
    End Sub

    <DebuggerHidden()>
    Sub sSetFont(ByVal FontName As String, ByVal Height As Integer, ByVal Escapement As Integer, ByVal Weight As Integer, ByVal Italic As Integer, ByVal Underline As Integer, ByVal StrikeOut As Integer)
        If FontName = "" Then FontName = "ARIAL"
        ' Subtracts 3600 at most once: 4500 becomes 900, but 7300 becomes 3700, and negative
        ' values pass unchanged.
        If Escapement >= 3600 Then Escapement = Escapement - 3600
        mvarKhrFile.sSetFontW(FontName, Height, Escapement, Weight, Italic, Underline, StrikeOut)
    End Sub

    <DebuggerHidden()>
    Sub pTableStart()
        mvarKhrFile.pTableStartW()
    End Sub

    <DebuggerHidden()>
    Sub pTableEnd()
        mvarKhrFile.pTableEndW()
    End Sub

    <DebuggerHidden()>
    Sub pTableNewRow()
        ' A new table row maps to the writer's NewLine call.
        mvarKhrFile.pTableNewLineW()
    End Sub

    <DebuggerHidden()>
    Sub pDrawPageNumber(ByVal Text As String, ByVal X As Integer, ByVal Y As Integer, ByVal Format As Integer)
        mvarKhrFile.pDrawPageNumber(Text, X, Y, Format)
    End Sub

    <DebuggerHidden()>
    Sub pTextOut(ByVal Text As String, ByVal X As Integer, ByVal Y As Integer, ByVal Format As Integer)
        mvarKhrFile.pTextOutW(Text, X, Y, Format)
    End Sub

    <DebuggerHidden()>
    Sub pDrawText(ByVal Text As String, ByVal Left As Integer, ByVal Top As Integer, ByVal Right As Integer, ByVal Bottom As Integer, ByVal Format As Integer)
        mvarKhrFile.pDrawTextW(Text, Left, Top, Right, Bottom, Format)
    End Sub

    <DebuggerHidden()>
    Sub pLineX(ByVal Style As Integer, ByVal Width As Integer, ByVal Color As Integer, ByVal Top As Integer, ByVal X1 As Integer, ByVal X2 As Integer)
        mvarKhrFile.pLineXW(Style, Width, Color, Top, X1, X2)
    End Sub

    <DebuggerHidden()>
    Sub pLineY(ByVal Style As Integer, ByVal Width As Integer, ByVal Color As Integer, ByVal Left As Integer, ByVal Y1 As Integer, ByVal Y2 As Integer)
        mvarKhrFile.pLineYW(Style, Width, Color, Left, Y1, Y2)
    End Sub

    <DebuggerHidden()>
    Sub pLineXY(ByVal Style As Integer, ByVal Width As Integer, ByVal Color As Integer, ByVal X1 As Integer, ByVal Y1 As Integer, ByVal X2 As Integer, ByVal Y2 As Integer)
        mvarKhrFile.pLineXYW(Style, Width, Color, X1, Y1, X2, Y2)
    End Sub

    <DebuggerHidden()>
    Sub pLineXYPreview(ByVal Style As Integer, ByVal Width As Integer, ByVal Color As Integer, ByVal X1 As Integer, ByVal Y1 As Integer, ByVal X2 As Integer, ByVal Y2 As Integer)
        mvarKhrFile.pLineXYPreviewW(Style, Width, Color, X1, Y1, X2, Y2)
    End Sub

    <DebuggerHidden()>
    Sub pEllipse(ByVal xLeft As Integer, ByVal xTop As Integer, ByVal xRight As Integer, ByVal xBottom As Integer, ByVal Color As Integer, ByVal ColorLine As Integer)
        mvarKhrFile.pEllipseW(xLeft, xTop, xRight, xBottom, Color, ColorLine)
    End Sub

    <DebuggerHidden()>
    Sub pRectangle(ByVal rLeft As Integer, ByVal rTop As Integer, ByVal rRight As Integer, ByVal rBottom As Integer, ByVal Color As Integer, ByVal ColorLine As Integer)
        mvarKhrFile.pRectangleW(rLeft, rTop, rRight, rBottom, Color, ColorLine)
    End Sub

    <DebuggerHidden()>
    Sub sSetFontColor(ByVal Color As Integer)
        mvarKhrFile.sSetFontColorW(Color)
    End Sub

    <DebuggerHidden()>
    Sub pPicture(ByVal File As String, ByVal Index As Integer, ByVal X As Integer, ByVal Y As Integer, ByVal maxWidth As Integer, ByVal maxHeight As Integer, ByVal Align As Integer, ByVal Delete As Boolean)
        ' The running counter is passed in the index position in place of the caller's Index
        ' value.
        mvarKhrFile.pPictureW(File, mvarPictureCount, X, Y, maxWidth, maxHeight, Align, Delete)
        ' The count rises only after pPictureW returns, so an exception there leaves the next
        ' picture's number unchanged.
        mvarPictureCount += 1
    End Sub
End Class
