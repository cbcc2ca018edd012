''' <summary>
''' Helpers that forms call but no file of 001 holds. The ones another form holds (dbOpenRs, dbOpenRsTBL,
''' DaysInMonth, lvwAddItem: frmAuswertung; GetDecimals, IsFileInUse: frmBerichtW; CryptNG, MakeShortcut,
''' CanWrite: frmErstellen; TestinternetConnection: frmHilfe; IsAppRunning, eActionState: frmPE) are made
''' Shared there and reached once, here.
''' </summary>
Public Module modAllgemein

    Public Function dbOpenRs(ByVal oConn As ADODB.Connection, ByVal sSQL As String, Optional ByVal CursorType As ADODB.CursorTypeEnum = ADODB.CursorTypeEnum.adOpenDynamic, Optional ByVal LockType As ADODB.LockTypeEnum = ADODB.LockTypeEnum.adLockOptimistic, Optional ByVal CursorLocation As ADODB.CursorLocationEnum = ADODB.CursorLocationEnum.adUseClient) As ADODB.Recordset
        Return frmAuswertung.dbOpenRs(oConn, sSQL, CursorType, LockType, CursorLocation)
    End Function
    Public Function dbOpenRsTBL(ByVal oConn As ADODB.Connection, ByVal sSQL As String, Optional ByVal CursorType As ADODB.CursorTypeEnum = ADODB.CursorTypeEnum.adOpenDynamic, Optional ByVal LockType As ADODB.LockTypeEnum = ADODB.LockTypeEnum.adLockOptimistic, Optional ByVal CursorLocation As ADODB.CursorLocationEnum = ADODB.CursorLocationEnum.adUseClient) As ADODB.Recordset
        Return frmAuswertung.dbOpenRsTBL(oConn, sSQL, CursorType, LockType, CursorLocation)
    End Function
    Public Function DaysInMonth(ByVal datum As Date) As Integer
        Return frmAuswertung.DaysInMonth(datum)
    End Function
    Public Sub lvwAddItem(ByVal lvw As ListView, ByVal ParamArray Text() As String)
        frmAuswertung.lvwAddItem(lvw, Text)
    End Sub
    Public Function GetDecimals(ByVal vNumber) As Object
        Return frmBerichtW.GetDecimals(vNumber)
    End Function
    Public Function IsFileInUse(ByVal fullFilePath As String) As Boolean
        Return frmBerichtW.IsFileInUse(fullFilePath)
    End Function
    Public Function CryptNG(ByVal Inp As String, ByVal Mode As Boolean) As String
        Return frmErstellen.CryptNG(Inp, Mode)
    End Function
    Public Function MakeShortcut(File As String, ShortcutFolder As String, Name As String, WorkDirectory As String)
        Return frmErstellen.MakeShortcut(File, ShortcutFolder, Name, WorkDirectory)
    End Function
    Public Function CanWrite(path As String) As Boolean
        Return frmErstellen.CanWrite(path)
    End Function
    Public Function IsAppRunning(ByVal sFilename As String, Optional ByVal bCompareFullPath As Boolean = False, Optional ByVal nAction As eActionState = eActionState.DoNothing) As Boolean
        Return frmPE.IsAppRunning(sFilename, bCompareFullPath, nAction)
    End Function

    ' Font switches for KHPE's sSetFontEasy (bold, underline, italic).
    Public Const fntBold As Byte = 1, fntNotBold As Byte = 0, fntNotUnderline As Byte = 0, fntNotItalic As Byte = 0

    ' True when a form of that name is open (frmMain's child-window checks).
    Public Function FormIsLoaded(ByVal sName As String) As Boolean
        Return Application.OpenForms.Cast(Of Form).Any(Function(f) String.Equals(f.Name, sName, StringComparison.OrdinalIgnoreCase))
    End Function

    ' Exact, case-sensitive match of one command-line argument (as 005/006's ReadProcessArguments).
    Public Function ReadProcessArguments(ByVal Argument As String) As Boolean
        Return Environment.GetCommandLineArgs.Contains(Argument)
    End Function

    ' How often target stands in longstring, overlapping matches counted (as 005/006's CountStrings).
    Public Function CountStrings(ByVal longstring As String, ByVal target As String) As Integer
        Dim pointer = 1, n = 0
        Do While InStr(pointer, longstring, target) <> 0
            pointer = InStr(pointer, longstring, target) + 1 : n += 1
        Loop
        Return n
    End Function

    ' The control as drawn on screen, for the printouts of charts.
    Public Function Screenshot(ByVal c As Control) As Bitmap
        Dim b As New Bitmap(Math.Max(c.Width, 1), Math.Max(c.Height, 1))
        c.DrawToBitmap(b, New Rectangle(0, 0, b.Width, b.Height))
        Return b
    End Function

    ' The plain text of an RTF string (text that is no RTF comes back as it is).
    Public Function ConvertRtfToText(ByVal sRtf As String) As String
        If sRtf Is Nothing OrElse Not sRtf.TrimStart.StartsWith("{\rtf") Then Return sRtf
        Using r As New RichTextBox
            r.Rtf = sRtf
            Return r.Text
        End Using
    End Function

End Module
