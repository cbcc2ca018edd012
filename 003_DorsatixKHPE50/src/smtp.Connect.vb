''' <summary>
''' The session half of SMTP: the log-on (EHLO/HELO, AUTH LOGIN, SMTP after POP) and
''' SendCommand, which returns the server's three-digit reply code.
''' </summary>
Partial Public NotInheritable Class SMTP
    ''' <summary>Connects to Host:PortSMTP and logs on as MailAuth says. True when signed in.</summary>
    Public Function Connect() As Boolean
        mvarAnmeldungOK = False
        Try
            If mvarMailAuth = EmailAuth.SmtpAfterPop Then
                Dim p As New Pop
                p.Host = mvarHost : p.Account = mvarAccount : p.Pwd = mvarPwd
                If mvarPortPop > 0 Then p.Port = mvarPortPop
                If p.Connect() Then p.Disconnect()
            End If
            mvarSocket.Connect()
            If Not mvarSocket.Connected Then Return False
            mvarAnswered = False : mvarAnswer = ""
            mvarSocket.GetBytes()
            If Not mvarAnswer.StartsWith("220") Then Return False
            Dim helo As String = "EHLO " & Environment.MachineName
            If SendCommand(helo, True) <> 250 Then
                If SendCommand("HELO " & Environment.MachineName, True) <> 250 Then Return False
            End If
            If mvarMailAuth = EmailAuth.MailAuth Then
                If SendCommand("AUTH LOGIN", True) <> 334 Then Return False
                If SendCommand(Convert.ToBase64String(System.Text.Encoding.ASCII.GetBytes(mvarAccount)), True) <> 334 Then Return False
                If SendCommand(Convert.ToBase64String(System.Text.Encoding.ASCII.GetBytes(mvarPwd)), True) <> 235 Then Return False
            End If
            mvarAnmeldungOK = True
            Return True
        Catch ex As Exception
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Sends Text plus CRLF. With Wait the reply is read and its code returned (e.g. 250);
    ''' without Wait, or on an error, 0.
    ''' </summary>
    Private Function SendCommand(ByVal Text As String, ByVal Wait As Boolean) As Integer
        Try
            mvarAnswered = False
            mvarAnswer = ""
            mvarSocket.SendBytes(Text)
            If Not Wait Then Return 0
            mvarSocket.GetBytes()
            If Not mvarAnswered Then WaitAnswer()
            Dim lines() As String = mvarAnswer.TrimEnd(ControlChars.Cr, ControlChars.Lf).Split(New String() {vbCrLf}, StringSplitOptions.None)
            Dim last As String = lines(lines.Length - 1)
            If last.Length >= 3 AndAlso IsNumeric(last.Substring(0, 3)) Then Return CInt(last.Substring(0, 3))
            Return 0
        Catch ex As Exception
            Return 0
        End Try
    End Function
End Class
