' Parses a raw mail file held as one string: assigning FileName loads the file, splits the header
' at the first blank line and reads the subject, top-level content type, multipart boundary and
' charset from the header lines and their folded continuations. ReadAttachments then cuts the text
' between successive boundary delimiters into parts kept in a 1-based array, each with its content
' type, charset, transfer encoding, disposition, file name and body text. WriteAttachment,
' GetAttachmentName and GetAttachmentIsFile read that array by index, and WriteAttachment decodes
' base64 or quoted-printable bodies before writing. The parsing steps share mvarFileStream,
' mvarBoundary and mvarBoundaryCount, so the boundary and count must be set before ReadAttachments
' runs.
Imports System.IO
Imports System.Text

Friend Class cEmail

    Private mvarFileName As String = ""
    Private mvarMailBody As String = ""
    Private mvarMailHeader As String = ""
    Private mvarMailSubject As String = ""
    Private mvarFileStream As String = ""

    Private mvarBoundary As String = ""
    Private mvarContentType As String = ""
    Private mvarCharSet As String = ""
    Private mvarBoundaryCount As Integer

    ''' <summary>
    ''' Slot 0 is never filled; parts live at indices 1 through the boundary count. Before any file
    ''' is loaded the array has only slot 0, so every index-checked accessor returns False or an
    ''' empty string.
    ''' </summary>
    Private mvarAttachments As Attachment() = New Attachment(0) {}

    ''' <summary>
    ''' One MIME part: FileStream holds its body text still in transfer encoding, FileEncoding the
    ''' raw Content-Transfer-Encoding value, and FileName stays empty when no filename= was found.
    ''' </summary>
    Private Structure Attachment
        Public FileName As String
        Public FileStream As String
        Public FileEncoding As String
        Public FileContentType As String
        Public FileContentTypeCharSet As String
        Public FileContenDisposition As String
    End Structure

    Public Enum GetHeader As Integer
        GetFrom
        GetReply
        GetSubject
        GetDate
        GetContenType
        GetContenTypeCharSet
        GetContentTransferEncoding
        GetContentDisposition
        FileName
    End Enum

    Public Property FileName() As String
        Get
            Return mvarFileName
        End Get
        Set(ByVal Value As String)
            ' For a path that does not exist nothing changes, not even the stored name. Any
            ' exception while parsing is caught, and the fields keep whatever they held or had
            ' been given up to that point.
            If cFile.FileExist(Value) Then
                Dim strBuf As String()
                Dim i As Integer
                Dim i1 As Integer
                Try
                    mvarFileStream = cFile.GetFileStream(Value)
                    mvarFileName = Value

                    ' The header has to be read before the GetValueFromHeader calls below, which
                    ' search mvarMailHeader.
                    ReadMailHeader()
                    ReadMailBody()
                    strBuf = GetValueFromHeader(GetHeader.GetSubject, mvarMailHeader)

                    ' Joins the header value and its continuation line with no separator, so a
                    ' folded subject reads as one string.
                    mvarMailSubject = String.Join("", strBuf, 0, strBuf.Length)

                    strBuf = GetValueFromHeader(GetHeader.GetContenType, mvarMailHeader)
                    ' strBuf(0) is the value on the Content-Type line and strBuf(1) is its folded
                    ' continuation line. The boundary is read from whichever of them holds it. For example,
                    ' "multipart/mixed;" followed by " boundary=""abc""" gives the delimiter
                    ' "--abc". A message with two parts has two opening delimiters plus the
                    ' closing "--abc--", so three matches minus one gives a count of 2.
                    mvarBoundary = ""
                    mvarBoundaryCount = 0
                    If strBuf(0).IndexOf("multipart") > -1 Then
                        For i = 0 To strBuf.Length - 1
                            i1 = InStr(strBuf(i), "boundary=", CompareMethod.Text)
                            If i1 > 0 Then
                                ' i1 is 1-based like Mid, and 9 is the length of "boundary=", so
                                ' Mid starts on the first character of the value.
                                mvarBoundary = Mid(strBuf(i), i1 + 9).Trim
                                mvarBoundary = "--" & Replace(mvarBoundary, """", "")
                                mvarBoundaryCount = cString.GetCountStringInString(mvarFileStream, mvarBoundary) - 1
                            End If
                        Next
                    End If

                    ' Only the Content-Type line itself is tested; multipart/mixed is checked
                    ' first, and any type not listed, such as multipart/related, leaves an empty
                    ' string.
                    If strBuf(0).IndexOf("multipart/mixed") > -1 Then
                        mvarContentType = "multipart/mixed"
                    ElseIf strBuf(0).IndexOf("multipart/alternative") > -1 Then
                        mvarContentType = "multipart/alternative"
                    ElseIf strBuf(0).IndexOf("text/plain") > -1 Then
                        mvarContentType = "text/plain"
                    ElseIf strBuf(0).IndexOf("text/html") > -1 Then
                        mvarContentType = "text/html"
                    Else
                        mvarContentType = ""
                    End If

                    ' Removing "charset=" keeps the rest of the line, so a bare name results only
                    ' when the parameter stands alone: the continuation line ' charset="utf-8"'
                    ' gives utf-8. A later matching line overwrites an earlier one, and
                    ' mvarCharSet keeps its previous value when no line matches.
                    For i = 0 To strBuf.Length - 1
                        i1 = InStr(strBuf(i), "charset=", CompareMethod.Text)
                        If i1 > 0 Then
                            mvarCharSet = Replace(strBuf(i), "charset=", "", , , CompareMethod.Text).Trim
                            If mvarCharSet.StartsWith("""") Then mvarCharSet = mvarCharSet.Substring(1)
                            If mvarCharSet.EndsWith("""") Then mvarCharSet = mvarCharSet.Substring(0, mvarCharSet.Length - 1)
                        End If
                    Next
                    ReadAttachments()
                Catch ex As Exception
                End Try
            End If
        End Set
    End Property

    Public ReadOnly Property MailHeader() As String
        <DebuggerHidden()> Get
            Return mvarMailHeader
        End Get
    End Property

    Public ReadOnly Property MailBody() As String
        <DebuggerHidden()> Get
            Return mvarMailBody
        End Get
    End Property

    Public ReadOnly Property MailAttachmentCount() As Integer
        <DebuggerHidden()> Get
            Return mvarBoundaryCount
        End Get
    End Property

    Public Function WriteAttachment(ByVal Index As Integer, ByVal FileName As String) As Boolean
        ' Valid indices run from 1 to the part count; 0 and anything past the array return False
        ' without writing.
        If Index < 1 Or Index > mvarAttachments.Length - 1 Then Return False
        ' The encoding is compared exactly and case-sensitively; base64 text is decoded to bytes
        ' and turned back into a string for cFile.WriteFileStream, and any other encoding, such as
        ' 7bit, is written as stored.
        If mvarAttachments(Index).FileEncoding = "base64" Then
            Return cFile.WriteFileStream(FileName, cString.GetStringFromBytes(Convert.FromBase64String(mvarAttachments(Index).FileStream)), True)
        ElseIf mvarAttachments(Index).FileEncoding = "quoted-printable" Then
            Return cFile.WriteFileStream(FileName, cMailQuotedCoding.Decode(mvarAttachments(Index).FileStream), True)
        Else
            Return cFile.WriteFileStream(FileName, mvarAttachments(Index).FileStream, True)
        End If
    End Function

    Public Function GetAttachmentName(ByVal Index As Integer) As String
        If Index < 1 Or Index > mvarAttachments.Length - 1 Then Return ""
        Return mvarAttachments(Index).FileName
    End Function

    Public Function GetAttachmentIsFile(ByVal Index As Integer) As Boolean
        If Index < 1 Or Index > mvarAttachments.Length - 1 Then Return False
        ' A part counts as a file when a filename= value was found in its Content-Disposition
        ' header.
        Return Not (mvarAttachments(Index).FileName = "")
    End Function

    <DebuggerHidden()> _
    Private Sub ReadMailHeader()
        ' InStr is 1-based: for "A: b" followed by a blank line it returns 5, and Substring(0, 4)
        ' keeps "A: b" without the separator. With no blank line the header is empty.
        Dim intPosition As Integer = InStr(mvarFileStream, vbCrLf & vbCrLf)
        If intPosition > 0 Then
            mvarMailHeader = mvarFileStream.Substring(0, intPosition - 1)
        Else
            mvarMailHeader = ""
        End If
    End Sub

    Private Sub ReadMailBody()
        Dim intPosition As Integer = InStr(mvarFileStream, vbCrLf & vbCrLf)
        If intPosition > 0 Then
            If mvarBoundary = "" Then
                ' Substring treats the 1-based position as a 0-based start, so the body begins
                ' just after the first CR and keeps the LF, CR, LF of the separator; in the
                ' example above it starts at index 5.
                mvarMailBody = mvarFileStream.Substring(intPosition)
            Else
                mvarMailBody = mvarFileStream.Substring(intPosition)
            End If
        Else
            mvarMailBody = ""
        End If
    End Sub

    Private Sub ReadAttachments()
        Dim i As Integer
        Dim inPos As Integer
        Dim inPosMax As Integer
        Dim strFileHeader As String = ""
        Dim strBuf As String
        Dim strBuf1 As String()
        ' Sizes the array to count plus one so that part i sits at index i; with a count of 0 or
        ' below the loop does not run.
        ReDim mvarAttachments(mvarBoundaryCount)

        For i = 1 To mvarBoundaryCount
            inPos = InStr(mvarFileStream, mvarBoundary, CompareMethod.Text)
            inPos = cString.GetPosStringInString(mvarFileStream, mvarBoundary, i)
            ' With q as the next delimiter's position, inPosMax is q - 1, so the slice below holds
            ' q - inPos - 4 characters and ends four characters short of the next delimiter.
            inPosMax = cString.GetPosStringInString(mvarFileStream, mvarBoundary, i + 1) - 1
            strBuf = mvarFileStream.Substring(inPos - 1, inPosMax - inPos - 3)
            ' Dropping the delimiter and its CRLF leaves the part's own header lines at the front
            ' of strBuf.
            strBuf = Replace(strBuf, mvarBoundary & vbCrLf, "", , , CompareMethod.Text)
            strFileHeader = cString.GetStringUntilFirstChar(strBuf, vbCrLf & vbCrLf, True)
            ' A part with no header text is skipped, and its slot keeps default field values.
            If strFileHeader <> "" Then
                strBuf1 = GetValueFromHeader(GetHeader.GetContenType, strFileHeader)
                mvarAttachments(i).FileContentType = strBuf1(0)
                inPos = InStr(strFileHeader, "charset=", CompareMethod.Text)
                If inPos > 0 Then
                    ' The charset is taken from whichever line of the part's Content-Type
                    ' carries it.
                    mvarAttachments(i).FileContentTypeCharSet = ""
                    For Each strTypeLine As String In strBuf1
                        Dim intCharSet As Integer = InStr(strTypeLine, "charset=", CompareMethod.Text)
                        If intCharSet > 0 Then
                            ' 8 is the length of "charset=", so the value starts right after it
                            ' and runs to the end of that Content-Type line, including any
                            ' parameters that follow.
                            mvarAttachments(i).FileContentTypeCharSet = Mid(strTypeLine, intCharSet + 8).Trim
                        End If
                    Next
                    If mvarAttachments(i).FileContentTypeCharSet.StartsWith("""") Then mvarAttachments(i).FileContentTypeCharSet = mvarAttachments(i).FileContentTypeCharSet.Substring(1)
                    If mvarAttachments(i).FileContentTypeCharSet.EndsWith("""") Then mvarAttachments(i).FileContentTypeCharSet = mvarAttachments(i).FileContentTypeCharSet.Substring(0, mvarAttachments(i).FileContentTypeCharSet.Length - 1)
                End If

                strBuf1 = GetValueFromHeader(GetHeader.GetContentTransferEncoding, strFileHeader)
                ' Only the first line of the header value is kept, for example base64, and
                ' WriteAttachment compares against exactly this text.
                mvarAttachments(i).FileEncoding = strBuf1(0)

                inPos = InStr(strFileHeader, "Content-Disposition:", CompareMethod.Text)
                If inPos > 0 Then
                    strBuf1 = GetValueFromHeader(GetHeader.GetContentDisposition, strFileHeader)
                    mvarAttachments(i).FileContenDisposition = strBuf1(0)
                    ' The file name is read from the Content-Disposition line or its
                    ' continuation line. Surrounding quotes are stripped.
                    mvarAttachments(i).FileName = ""
                    If InStr(String.Join(" ", strBuf1), "filename=", CompareMethod.Text) > 0 Then
                        mvarAttachments(i).FileName = cString.GetStringAfterFirstChar(String.Join(" ", strBuf1), "filename=", True)
                    End If
                    If mvarAttachments(i).FileName.StartsWith("""") Then mvarAttachments(i).FileName = mvarAttachments(i).FileName.Substring(1)
                    If mvarAttachments(i).FileName.EndsWith("""") Then mvarAttachments(i).FileName = mvarAttachments(i).FileName.Substring(0, mvarAttachments(i).FileName.Length - 1)
                Else
                    ' Without a Content-Disposition header the part gets an empty disposition and
                    ' file name, so GetAttachmentIsFile reports False for it.
                    mvarAttachments(i).FileContenDisposition = ""
                    mvarAttachments(i).FileName = ""
                End If
                ' InStr is 1-based and the blank line is four characters long, so Mid from inPos +
                ' 4 starts on the first body character.
                inPos = InStr(strBuf, vbCrLf & vbCrLf, CompareMethod.Text)
                strBuf = Mid(strBuf, inPos + 4)
                mvarAttachments(i).FileStream = strBuf
            End If
        Next
    End Sub

    ''' <summary>
    ''' Searches the whole loaded file, not only the header, from the 0-based intStart and returns
    ''' the text between the space after the name and the next CRLF, trimmed and decoded. For
    ''' "Subject: Hi" plus CRLF at 0, the space is at 8 and the CRLF at 11, giving Substring(9, 2) =
    ''' "Hi". GetContenTypeCharSet and FileName, and a value with no CRLF after it, give an empty
    ''' string.
    ''' </summary>
    Private Function GetValueFromHeader(ByVal ValueType As GetHeader, ByVal intStart As Integer) As String
        Dim strSeperator As String
        Dim intConnectionStart As Integer
        Dim intConnectionEnd As Integer

        Select Case ValueType
            Case GetHeader.GetFrom
                strSeperator = "From: "
            Case GetHeader.GetReply
                strSeperator = "Reply-To: "
            Case GetHeader.GetSubject
                strSeperator = "Subject: "
            Case GetHeader.GetDate
                strSeperator = "Date: "
            Case GetHeader.GetContenType
                strSeperator = "Content-Type: "
            Case GetHeader.GetContentDisposition
                strSeperator = "Content-Disposition: "
            Case GetHeader.GetContentTransferEncoding
                strSeperator = "Content-Transfer-Encoding: "
            Case Else
                Return ""
        End Select
        intConnectionStart = mvarFileStream.IndexOf(strSeperator, intStart)

        If intConnectionStart < 0 Then
            Return ""
        Else
            intConnectionStart = mvarFileStream.IndexOf(" "c, intConnectionStart)
            If intConnectionStart < 0 Then
                Return ""
            End If
        End If
        intConnectionEnd = mvarFileStream.IndexOf(vbCrLf, intConnectionStart)
        If intConnectionEnd > 0 Then
            Return cMailQuotedCoding.Decode(mvarFileStream.Substring(intConnectionStart + 1, intConnectionEnd - intConnectionStart - 1).Trim)
        Else
            Return ""
        End If
    End Function

    ''' <summary>
    ''' Splits Value into CRLF lines and returns the value of the first line that begins with the
    ''' name, plus a folded continuation line if one follows, each decoded. The name must match at
    ''' the line start exactly, including case and the single space, because GetValueEqualAsField
    ''' uses StartsWith.
    ''' </summary>
    Private Function GetValueFromHeader(ByVal ValueType As GetHeader, ByVal Value As String) As String()
        Dim strSeperator As String = ""
        Dim intConnection As Integer
        Dim strBuf As String = ""
        Dim strKey As String()
        Dim i As Integer

        strKey = New String(0) {}

        Select Case ValueType
            Case GetHeader.GetFrom
                strSeperator = "From: "
            Case GetHeader.GetReply
                strSeperator = "Reply-To: "
            Case GetHeader.GetSubject
                strSeperator = "Subject: "
            Case GetHeader.GetDate
                strSeperator = "Date: "
            Case GetHeader.GetContenType
                strSeperator = "Content-Type: "
            Case GetHeader.GetContentDisposition
                strSeperator = "Content-Disposition: "
            Case GetHeader.GetContentTransferEncoding
                strSeperator = "Content-Transfer-Encoding: "
            Case Else
                Return strKey
        End Select

        intConnection = InStr(Value, strSeperator, CompareMethod.Text)
        If intConnection < 0 Then Return strKey

        strKey = Split(Value, vbCrLf)
        strKey = GetValueEqualAsField(strKey, strSeperator)
        For i = 0 To strKey.Length - 1
            strKey(i) = cMailQuotedCoding.Decode(strKey(i))
        Next
        If strKey(0) = "" Then
            Return strKey
        Else
            Return strKey
        End If
    End Function

    ''' <summary>
    ''' Takes the first line starting with Key, removes every occurrence of Key from it and trims.
    ''' If the very next line begins with a space or tab, it becomes a second element with tabs
    ''' removed and trimmed. The loop stops after the first match, so later occurrences and further
    ''' continuation lines are ignored, and with no match the single element stays Nothing.
    ''' </summary>
    Private Function GetValueEqualAsField(ByVal Value() As String, ByVal Key As String) As String()
        Dim i As Integer
        Dim strBuf() As String

        ReDim strBuf(0)
        For i = 0 To Value.Length - 1
            If Value(i).StartsWith(Key) Then
                If strBuf.Length = 1 Then
                    strBuf(0) = Replace(Value(i), Key, "", , , CompareMethod.Binary).Trim
                Else
                    ReDim Preserve strBuf(strBuf.Length)
                    strBuf(strBuf.Length) = Replace(Value(i), Key, "", , , CompareMethod.Binary).Trim
                End If
                If i < Value.Length - 1 Then
                    If Value(i + 1).StartsWith(" ") Or Value(i + 1).StartsWith(vbTab) Then
                        ReDim Preserve strBuf(strBuf.Length)
                        strBuf(strBuf.Length - 1) = Replace(Value(i + 1), vbTab, "", , , CompareMethod.Binary).Trim
                    End If

                End If
                Exit For
            End If
        Next
        Return strBuf
    End Function

    ''' <summary>
    ''' Finds key anywhere in the file, case-sensitively, and returns the decoded text between the
    ''' next pair of double quotes; for key "name=" and name="a.txt" the result is a.txt. A missing
    ''' key or a missing quote gives an empty string.
    ''' </summary>
    Private Function GetValueEqualFromHeader(ByVal key As String) As String
        Dim pos As Integer
        Dim posEnd As Integer
        pos = mvarFileStream.IndexOf(key)
        If pos = -1 Then Return ""
        pos = mvarFileStream.IndexOf(""""c, pos)

        posEnd = mvarFileStream.IndexOf(""""c, pos + 1)

        If pos = -1 OrElse posEnd = -1 Then
            Return ""
        End If
        Return cMailQuotedCoding.Decode(mvarFileStream.Substring(pos + 1, posEnd - pos - 1))
    End Function


End Class
