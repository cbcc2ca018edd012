''' <summary>
''' The answer half of Pop: reads the server's reply to the command just sent and parses it by
''' the request (STAT, LIST, RETR, TOP).
''' </summary>
Partial Public NotInheritable Class Pop
    ''' <summary>Returns 1 when the reply starts with "+OK", otherwise 0.</summary>
    Private Function GetAnswer() As Integer
        Dim all As New System.Text.StringBuilder
        ' LIST, RETR and TOP replies run over several lines and end with a line holding only ".";
        ' all other replies are one line.
        Dim multi As Boolean = (mvarRequest = AskedPOP.List_LIST OrElse mvarRequest = AskedPOP.GetMessage_RETR_Number OrElse mvarRequest = AskedPOP.Subject_TOP)
        For tries As Integer = 1 To 30
            ' mvarAnswer holds only the latest chunk. WaitAnswer runs only when GetBytes has not
            ' already marked an answer.
            mvarAnswered = False
            mvarSocket.GetBytes()
            If Not mvarAnswered Then WaitAnswer()
            all.Append(mvarAnswer)
            Dim s As String = all.ToString
            ' A reply that does not start with "+OK" is treated as complete once three characters
            ' have arrived.
            If s.Length >= 3 AndAlso Not s.StartsWith("+OK", StringComparison.OrdinalIgnoreCase) Then Exit For
            If Not multi AndAlso s.Contains(vbCrLf) Then Exit For
            If multi AndAlso (s.EndsWith(vbCrLf & "." & vbCrLf) OrElse s = "" ) Then Exit For
            ' An empty chunk ends the loop, as do the 30 tries, even if the reply is unfinished.
            If mvarAnswer = "" Then Exit For
        Next
        mvarAnswer = all.ToString
        If mvarAnswer.Length < 3 OrElse Not GetAnswerIsOk() Then Return 0
        ' lines(0) is the status line; data lines start at index 1.
        Dim lines() As String = mvarAnswer.Split(New String() {vbCrLf}, StringSplitOptions.None)
        Select Case mvarRequest
            Case AskedPOP.MailCount_STAT
                Dim p() As String = lines(0).Split(" "c)
                ' "+OK 2 320" gives 2 messages and 320 bytes. Val turns text that is not a number
                ' into 0.
                If p.Length >= 3 Then mvarMessageCount = CInt(Val(p(1))) : mvarMessageBytes = CInt(Val(p(2)))
            Case AskedPOP.List_LIST
                ' Emails(0) stays empty, so the listed messages start at index 1.
                ReDim Emails(0)
                For i As Integer = 1 To lines.Length - 1
                    If lines(i) = "." Then Exit For
                    Dim p() As String = lines(i).Split(" "c)
                    If p.Length >= 2 Then
                        ReDim Preserve Emails(UBound(Emails) + 1)
                        Emails(UBound(Emails)).Number = CInt(Val(p(0)))
                        Emails(UBound(Emails)).Bytes = CInt(Val(p(1)))
                    End If
                Next
            Case AskedPOP.GetMessage_RETR_Number
                Dim body As New System.Text.StringBuilder
                For i As Integer = 1 To lines.Length - 1
                    If lines(i) = "." Then Exit For
                    ' Dot-stuffed lines lose their leading dot, so "..x" is stored as ".x".
                    body.Append(If(lines(i).StartsWith(".."), lines(i).Substring(1), lines(i)) & vbCrLf)
                Next
                If mvarFile <> "" Then IO.File.WriteAllText(mvarFile, body.ToString)
            Case AskedPOP.Subject_TOP
                mvarSubject = ""
                For i As Integer = 1 To lines.Length - 1
                    ' Only the first Subject line is kept, with its "Subject:" prefix. It stays
                    ' empty when there is none.
                    If lines(i).StartsWith("Subject:", StringComparison.OrdinalIgnoreCase) Then mvarSubject = lines(i) : Exit For
                Next
        End Select
        Return 1
    End Function
End Class
