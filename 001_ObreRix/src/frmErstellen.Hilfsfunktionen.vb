Imports ADODB
Imports ADOX
Imports JRO

Partial Public Class frmErstellen
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Opens a recordset on the given connection. CursorLocation is set before Open because ADO
    ''' only accepts it on a closed recordset. The defaults are a dynamic cursor, optimistic locking
    ''' and a client-side cursor.
    ''' </summary>
    Function dbOpenRs(ByVal oConn As ADODB.Connection, ByVal sSQL As String, _
    Optional ByVal CursorType As ADODB.CursorTypeEnum = ADODB.CursorTypeEnum.adOpenDynamic, _
    Optional ByVal LockType As ADODB.LockTypeEnum = ADODB.LockTypeEnum.adLockOptimistic, _
    Optional ByVal CursorLocation As ADODB.CursorLocationEnum = ADODB.CursorLocationEnum.adUseClient) As ADODB.Recordset
        'Diese Funktion öffnet ein Recordset
        Dim rs As ADODB.Recordset
        rs = New ADODB.Recordset
        With rs
            .CursorLocation = CursorLocation
            .Open(sSQL, oConn, CursorType, LockType)
            dbOpenRs = rs
        End With
        ' Only the local reference is dropped here. The caller still holds the open recordset
        ' returned through dbOpenRs.
        rs = Nothing
    End Function
    Function dbOpenRsTBL(ByVal oConn As ADODB.Connection, ByVal sSQL As String, _
    Optional ByVal CursorType As ADODB.CursorTypeEnum = ADODB.CursorTypeEnum.adOpenDynamic, _
    Optional ByVal LockType As ADODB.LockTypeEnum = ADODB.LockTypeEnum.adLockOptimistic, _
    Optional ByVal CursorLocation As ADODB.CursorLocationEnum = ADODB.CursorLocationEnum.adUseClient) As ADODB.Recordset
        'Diese Funktion öffnet ein Recordset mit TableInhalt
        Dim rs As ADODB.Recordset

        ' The text is searched for "select" anywhere, ignoring case. If the word is absent, sSQL
        ' is taken as a table name, so "Anlagen" becomes "SELECT * FROM Anlagen". Text that
        ' contains "select" anywhere, even inside a name, is passed on unchanged.
        If InStr(1, sSQL, "select", CompareMethod.Text) = 0 Then
            sSQL = "SELECT * FROM " & sSQL
        End If
        rs = New ADODB.Recordset
        With rs
            .CursorLocation = CursorLocation
            .Open(sSQL, oConn, CursorType, LockType)
            dbOpenRsTBL = rs
        End With
        rs = Nothing
    End Function
    ''' <summary>
    ''' Writes "&lt;Name&gt;.lnk" into ShortcutFolder through the late-bound WScript.Shell COM
    ''' object. WindowStyle 1 opens a normal window, and the icon is the first one (index 0) in the
    ''' target file.
    ''' </summary>
    Friend Shared Function MakeShortcut(File As String, ShortcutFolder As String, Name As String, WorkDirectory As String)
        Dim oShell
        oShell = CreateObject("WScript.Shell")
        Dim Link
        Link = oShell.CreateShortcut(ShortcutFolder & "\" & Name & ".lnk")
        Link.TargetPath = File
        Link.WindowStyle = 1
        Link.IconLocation = File & ",0"
        Link.WorkingDirectory = WorkDirectory
        Link.Save()
    End Function
    Public Function IstTabelleInDBAdo(ByVal Table As String, ByVal DbCon As ADODB.Connection) As Boolean
        Dim Test As ADODB.Recordset

        ' The WHERE 1=0 query returns no rows but still fails when the table is missing. Under
        ' Resume Next only the error number decides the result. Test stays Nothing after a failed
        ' Execute, so Close is guarded.
        On Error Resume Next
        Test = DbCon.Execute("SELECT * FROM " & Table & " WHERE 1=0")
        IstTabelleInDBAdo = (Err.Number = 0)
        If Not Test Is Nothing Then Test.Close()
        On Error GoTo 0

    End Function

    Public Sub lvwAddItem(ByVal lvw As ListView, ParamArray Text() As String)
        Dim lvi As ListViewItem
        Dim arText() As String

        ' The first string becomes the item text and the rest become subitems, shifted down one
        ' index. For ("A","B","C"), arText is ("B","C"). A call with no strings throws on Text(0).
        lvi = lvw.Items.Add(Text(0))
        If Text.Length > 1 Then
            ReDim arText(0 To Text.Length - 2)
            Array.Copy(sourceArray:=Text, sourceIndex:=1, destinationArray:=arText, destinationIndex:=0, length:=Text.Length - 1)
            lvi.SubItems.AddRange(arText)
        End If
    End Sub
    Public Function dbFieldExists(ByVal Table As String, ByVal FieldName As String, ByVal DbCon As ADODB.Connection) As Boolean
        Dim Test As ADODB.Recordset

        On Error Resume Next
        ' Uses the same probe as IstTabelleInDBAdo but selects only the bracketed field. The
        ' result is False when either the table or the field is missing.
        Test = DbCon.Execute("SELECT [" & FieldName & "] FROM " & Table & " WHERE 1=0")
        dbFieldExists = (Err.Number = 0)
        If Not Test Is Nothing Then Test.Close()
        On Error GoTo 0

    End Function


    ''' <summary>
    ''' Mode True appends a checksum and scrambles the input. Mode False checks the result and gives
    ''' back input plus checksum, or "1111" on any mismatch. The first nine characters, and the
    ''' remainder, of Inp &amp; Sum must convert to numbers, otherwise the multiplication throws.
    ''' </summary>
    Public Shared Function CryptNG(ByVal Inp As String, ByVal Mode As Boolean) As String
        Dim A As String
        Dim C As String
        Dim Sum As Double
        Dim i As Integer
        Dim Où As Integer
        Dim B As String
        Dim c1 As String
        Dim C2 As String
        Dim C3 As String
        Dim c4 As String
        Dim Links As String
        Dim Rechts As String
        Dim LiDingsBums As String

        A = ""
        B = ""
        C = ""
        Links = ""
        Select Case Mode
            Case True
                Où = 0
                Sum = 0
                For i = 1 To Len(Inp)
                    Où = Où + 1
                    C = Mid(Inp, Où, 1)
                    If IsNumeric(C) Then
                        Sum = Sum + CLng(C)
                    End If
                Next
                ' For Inp "123456789" the digit sum is 45, so Sum is 145 and A is "123456789145".
                ' That gives c1 = 370370367 and C2 = 435, and the result is "370370367-435".
                Sum = 100 + Sum
                A = Inp & Sum
                c1 = Strings.Left(A, 9) * 3
                C2 = Strings.Right(A, Len(A) - 9) * 3
                A = c1 & "-" & C2
            Case False
                ' This loop finds the first "-". Without one, Links stays "" and IsNumeric fails,
                ' which gives "1111".
                Où = 1
                Do While Où < Len(Inp) + 1
                    If Mid(Inp, Où, 1) = "-" Then
                        Links = Strings.Left(Inp, Où - 1)
                        Exit Do
                    End If
                    Où = Où + 1
                Loop
                ' Bestandteile bestimmen
                LiDingsBums = Strings.Right(Inp, Len(Inp) - Len(Links) - 1)
                If IsNumeric(Links) And IsNumeric(LiDingsBums) Then
                    ' Integer division by 3 undoes the encoding. "370370367-435" gives "123456789"
                    ' and "145", so A is "123456789145".
                    C3 = Links \ 3
                    c4 = LiDingsBums \ 3
                    A = C3 & c4
                    For i = 1 To Len(A) - 3
                        C = Mid(A, i, 1)
                        Sum = Sum + CLng(C)
                    Next
                    Sum = 100 + Sum
                    ' The digits before the last three are summed again, here 45 + 100 = 145, and
                    ' compared with the last three characters. The check assumes a three-digit
                    ' checksum.
                    If Sum.ToString <> Strings.Right(A, 3) Then A = "1111"
                Else
                    A = "1111"
                End If
        End Select
        CryptNG = A

    End Function

    Public Function Is64BitWin() As Boolean
        ' Any WMI error jumps to Ende with the result still False. If several entries are
        ' returned, the last one decides.
        On Error GoTo Ende
        Dim qEntry As Object
        Dim GetOs = GetObject("winmgmts:\\.\root\CIMV2")
        Dim qTableQuery = GetOs.ExecQuery("SELECT * FROM Win32_ComputerSystem")
        For Each qEntry In qTableQuery
            Is64BitWin = InStr(1, qEntry.SystemType, "64-bit", vbTextCompare) > 0 Or InStr(1, qEntry.SystemType, "x64", vbTextCompare) > 0
        Next
        On Error GoTo 0
Ende:
        qEntry = Nothing
        qTableQuery = Nothing
        GetOs = Nothing
    End Function

    ''' <summary>
    ''' Opening for write while sharing read/write, then closing at once, tests access without
    ''' blocking others. A file that does not exist counts as writable, and any exception gives
    ''' False.
    ''' </summary>
    Public Shared Function CanWrite(path As String) As Boolean

        Try
            Dim fi As System.IO.FileInfo = New System.IO.FileInfo(path)
            If fi.Exists Then
                Using fs As System.IO.FileStream = fi.Open(System.IO.FileMode.Open, System.IO.FileAccess.Write, System.IO.FileShare.ReadWrite)
                End Using
            End If
            Return True
        Catch ex As Exception
            Return False
        End Try

    End Function

    ''' <summary>
    ''' Encrypts the UTF-16 bytes with AES and returns Base64. Key (32 bytes) and IV (16 bytes) come
    ''' from consecutive GetBytes calls on one Rfc2898DeriveBytes, so txtDecrypt must derive them in
    ''' the same order.
    ''' </summary>
    Public Function txtEncrypt(ByVal clearText As String) As String
        Dim EncryptionKey As String = "ENCRYPTION_KEY_PLACEHOLDER"
        Dim clearBytes As Byte() = System.Text.Encoding.Unicode.GetBytes(clearText)
        Using encryptor As System.Security.Cryptography.Aes = System.Security.Cryptography.Aes.Create()


            Dim pdb As New System.Security.Cryptography.Rfc2898DeriveBytes(EncryptionKey, New Byte() {&H0, &H0, &H0, &H0, &H0, &H0, _
             &H0, &H0, &H0, &H0, &H0, &H0, _
             &H0})


            encryptor.Key = pdb.GetBytes(32)
            encryptor.IV = pdb.GetBytes(16)
            Using ms As New System.IO.MemoryStream()
                Using cs As New System.Security.Cryptography.CryptoStream(ms, encryptor.CreateEncryptor(), System.Security.Cryptography.CryptoStreamMode.Write)
                    cs.Write(clearBytes, 0, clearBytes.Length)
                    ' Close flushes the final padded block into ms. Without it, ms.ToArray would
                    ' miss the last block.
                    cs.Close()
                End Using
                clearText = Convert.ToBase64String(ms.ToArray())
            End Using
        End Using
        Return clearText
    End Function

    ''' <summary>
    ''' Reverses txtEncrypt with the same key and IV derivation and reads the bytes back as UTF-16.
    ''' Invalid Base64 throws FormatException, and data that does not decrypt with this key throws a
    ''' CryptographicException when the stream closes.
    ''' </summary>
    Public Function txtDecrypt(ByVal cipherText As String) As String
        Dim EncryptionKey As String = "ENCRYPTION_KEY_PLACEHOLDER"
        Dim cipherBytes As Byte() = Convert.FromBase64String(cipherText)
        Using encryptor As System.Security.Cryptography.Aes = System.Security.Cryptography.Aes.Create()


            Dim pdb As New System.Security.Cryptography.Rfc2898DeriveBytes(EncryptionKey, New Byte() {&H0, &H0, &H0, &H0, &H0, &H0, _
             &H0, &H0, &H0, &H0, &H0, &H0, _
             &H0})

            encryptor.Key = pdb.GetBytes(32)
            encryptor.IV = pdb.GetBytes(16)
            Using ms As New System.IO.MemoryStream()
                Using cs As New System.Security.Cryptography.CryptoStream(ms, encryptor.CreateDecryptor(), System.Security.Cryptography.CryptoStreamMode.Write)
                    cs.Write(cipherBytes, 0, cipherBytes.Length)
                    cs.Close()
                End Using
                cipherText = System.Text.Encoding.Unicode.GetString(ms.ToArray())
            End Using
        End Using
        Return cipherText
    End Function

End Class
