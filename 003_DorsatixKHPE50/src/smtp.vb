' Sends mail over SMTP through a cSocket: the properties collect server, credentials, sender,
' recipients, subject, body, priority and attachments, and MailSend turns them into one SMTP
' transaction. MailSend_1 first sends the envelope (MAIL FROM, one RCPT TO per recipient, then
' DATA). MailSend then builds the header and base64 body in a StringBuilder and sends it, followed
' by each attachment part, and ends with a lone dot whose 250 reply decides success. Host and
' PortSMTP are copied into the socket as they are set, and server lines arrive through the
' socket's LineDate event into mvarAnswer. MailSend needs an open connection and mvarAnmeldungOK
' set; Disconnect sends QUIT and clears that flag.
Option Strict Off
Option Explicit On

''' <summary>
''' Klasse zu senden von Mails über SMTP
''' </summary>
''' <remarks></remarks>
Partial Public NotInheritable Class SMTP

    'Events that this class might raise

    'Event Definitions

    ''' <summary>
    ''' Mail wurde vollständig gesendet
    ''' </summary>
    ''' <remarks></remarks>
    Public Event MailSendComplete(ByVal sender As System.Object, ByVal Sended As Boolean)
    ''' <summary>
    ''' Declared WithEvents so that mvarSocket_LineDate receives each line the server sends.
    ''' </summary>
    Private WithEvents mvarSocket As New cSocket

    ''' <summary>
    ''' File paths are read back by 1-based index through GetValueName, and each file is read from
    ''' disk only when MailSend runs, not when it is added.
    ''' </summary>
    Private mvarAttachment As New cFileCollection


    ''' <summary>
    ''' Cc addresses go into both the envelope and the Cc header, while Bcc addresses go only into
    ''' the envelope. This is what keeps them out of the message text.
    ''' </summary>
    Private mvarMailToCc As New cFileCollection, mvarMailToBcc As New cFileCollection

    ''' <summary>
    ''' Holds 0 until set, which matches no EmailPriority member, so MailSend's Case Else treats a
    ''' new object as Normal.
    ''' </summary>
    Private mvarPriority As EmailPriority
    Private mvarMailAuth As EmailAuth

    ''' <summary>
    ''' Only mvarPortSmtp is passed to the socket. mvarPortPop is just stored here.
    ''' </summary>
    Private mvarPortPop As Integer, mvarPortSmtp As Integer

    ''' <summary>
    ''' zgl. Password für den Email Account
    ''' </summary>
    ''' <remarks></remarks>
    Private mvarPwd As String = ""
    ''' <summary>
    ''' Hostname des SMTP-Server
    ''' </summary>
    ''' <remarks></remarks>
    Private mvarHost As String = ""
    ''' <summary>
    ''' Account für den Email Account
    ''' </summary>
    ''' <remarks></remarks>
    Private mvarAccount As String = ""
    ''' <summary>
    ''' Antwort von der Gegenstelle!
    ''' </summary>
    ''' <remarks></remarks>
    Private mvarAnswer As String = ""


    ''' <summary>
    ''' Thread-Objekt
    ''' </summary>
    ''' <remarks></remarks>
    Private mvarThread As System.Threading.Thread

    ''' <summary>
    ''' Set anew by each MailSend that has attachments and read by MailSend_GetAttachment1, so it
    ''' must be assigned before any part header is built.
    ''' </summary>
    Private mvarBoundary As String = ""
    Private mvarMailFrom As String = ""
    Private mvarMailTo As String = "", mvarSubject As String = "", mvarMessage As String = ""

    ''' <summary>
    ''' MailSend returns False without sending while this is False, and Disconnect resets it.
    ''' </summary>
    Private mvarAnmeldungOK As Boolean
    ''' <summary>
    ''' Polled by WaitAnswer, which clears it again after each wait.
    ''' </summary>
    Private mvarAnswered As Boolean

    Private mvarLogFile As String = ""
    ''' <summary>
    ''' Dateiname des Logfile
    ''' </summary>
    ''' <remarks></remarks>
    Public Property LogFile() As String
        Get
            Return mvarLogFile
        End Get
        Set(ByVal Value As String)
            mvarLogFile = Value
        End Set
    End Property

    ''' <remarks>Send by connect</remarks>
    Public Enum EmailAuth
        ''' <remarks>Normales Senden</remarks>
        Normal
        ''' <remarks>Erst Empfangen, danach senden</remarks>
        SmtpAfterPop
        ''' <remarks>Sendeuth</remarks>
        MailAuth
    End Enum

    ''' <summary>
    ''' priority of email
    ''' </summary>
    ''' <remarks></remarks>
    Public Enum EmailPriority
        ''' <summary>Low</summary>
        Low = 5
        ''' <summary>Normal</summary>
        Normal = 3
        ''' <summary>High</summary>
        Heigh = 1
    End Enum
    Private Enum EnumMailTo
        ''' <summary>
        ''' MAIL go to
        ''' </summary>
        ''' <remarks></remarks>
        MailTo
        ''' <summary>
        ''' MAIL from
        ''' </summary>
        ''' <remarks></remarks>
        MailFrom
        ''' <summary>
        ''' MAil cc
        ''' </summary>
        ''' <remarks></remarks>
        MailCc
    End Enum

    ''' <summary>
    ''' Hostname des SMTP
    ''' </summary>
    ''' <remarks></remarks>
    Public Property Host() As String
        <System.Diagnostics.DebuggerHidden()> Get
            Return mvarHost
        End Get
        <System.Diagnostics.DebuggerHidden()> Set(ByVal Value As String)
            mvarHost = Value
            ' The socket keeps its own copy of the host, so changes made here take effect on the
            ' next connect.
            mvarSocket.Host() = Value
        End Set
    End Property
    ''' <summary>
    ''' ACCEPT
    ''' </summary>
    ''' <remarks></remarks>
    Public Property Account() As String
        <System.Diagnostics.DebuggerHidden()> Get
            Return mvarAccount
        End Get
        <System.Diagnostics.DebuggerHidden()> Set(ByVal Value As String)
            mvarAccount = Value
        End Set
    End Property

    ''' <summary>
    ''' SMTP
    ''' </summary>
    ''' <remarks></remarks>
    Public Property MailFrom() As String
        <System.Diagnostics.DebuggerHidden()> Get
            Return mvarMailFrom
        End Get
        <System.Diagnostics.DebuggerHidden()> Set(ByVal Value As String)
            mvarMailFrom = Value
        End Set
    End Property

    ''' <summary>
    ''' Empfänger
    ''' </summary>
    ''' <remarks></remarks>
    Public Property MailTo() As String
        <System.Diagnostics.DebuggerHidden()> Get
            Return mvarMailTo
        End Get
        <System.Diagnostics.DebuggerHidden()> Set(ByVal Value As String)
            mvarMailTo = Value
        End Set
    End Property

    ''' <summary>
    ''' Passwort für den SMTP
    ''' </summary>
    ''' <remarks></remarks>
    Public Property Pwd() As String
        <System.Diagnostics.DebuggerHidden()> Get
            Return mvarPwd
        End Get
        <System.Diagnostics.DebuggerHidden()> Set(ByVal Value As String)
            mvarPwd = Value
        End Set
    End Property
    Public Property PortPop() As Integer
        <System.Diagnostics.DebuggerHidden()> Get
            Return mvarPortPop
        End Get
        <System.Diagnostics.DebuggerHidden()> Set(ByVal Value As Integer)
            mvarPortPop = Value
        End Set
    End Property
    ''' <summary>
    ''' Port des mailservers
    ''' </summary>
    ''' <remarks></remarks>
    Public Property PortSMTP() As Integer
        <System.Diagnostics.DebuggerHidden()> Get
            Return mvarPortSmtp
        End Get
        <System.Diagnostics.DebuggerHidden()> Set(ByVal Value As Integer)
            mvarPortSmtp = Value
            ' Assigning the SMTP port also sets the socket port, so this and not PortPop decides
            ' where the socket connects.
            mvarSocket.Port = Value
        End Set
    End Property
    ''' <summary>
    ''' Priorität der Mail
    ''' </summary>
    ''' <remarks></remarks>
    Public Property Priority() As EmailPriority
        <System.Diagnostics.DebuggerHidden()> Get
            Return mvarPriority
        End Get
        <System.Diagnostics.DebuggerHidden()> Set(ByVal Value As EmailPriority)
            mvarPriority = Value
        End Set
    End Property

    ''' <summary>
    ''' Art der Anmeldung für das senden der Mail
    ''' </summary>
    ''' <remarks></remarks>
    Public Property MailAuth() As EmailAuth
        <System.Diagnostics.DebuggerHidden()> Get
            Return mvarMailAuth
        End Get
        <System.Diagnostics.DebuggerHidden()> Set(ByVal Value As EmailAuth)
            mvarMailAuth = Value
        End Set
    End Property

    ''' <summary>
    ''' Verbindung ist vorhanden
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public ReadOnly Property Connected() As Boolean
        <System.Diagnostics.DebuggerHidden()> Get
            Return mvarSocket.Connected
        End Get
    End Property

    ''' <summary>
    ''' FUGT EINE ANHAG DER EMAIL HINZU
    ''' </summary>
    ''' <param name="FileName"></param>
    ''' <remarks></remarks>
    <System.Diagnostics.DebuggerHidden()> Public Sub AddAttachment(ByVal FileName As String)
        ' A path that does not exist is dropped silently, with no error and no return value to
        ' signal it.
        If cFile.FileExist(FileName) = False Then Exit Sub
        mvarAttachment.AddValue(FileName, "", False)
    End Sub

    ''' <summary>
    ''' Mailsubject
    ''' </summary>
    ''' <remarks></remarks>
    Public Property MailSubject() As String
        <System.Diagnostics.DebuggerHidden()> Get
            Return mvarSubject
        End Get
        <System.Diagnostics.DebuggerHidden()> Set(ByVal Value As String)
            mvarSubject = Value
        End Set
    End Property

    ''' <summary>
    ''' Nachricht der Email
    ''' </summary>
    ''' <remarks></remarks>
    Public Property MailMessage() As String
        <System.Diagnostics.DebuggerHidden()> Get
            Return mvarMessage
        End Get
        <System.Diagnostics.DebuggerHidden()> Set(ByVal Value As String)
            mvarMessage = Value
        End Set
    End Property

    ''' <summary>
    ''' €ntf Blind Cc Mail
    ''' </summary>
    ''' <param name="value"></param>
    ''' <remarks></remarks>
    <System.Diagnostics.DebuggerHidden()> Public Sub AddMailToBCc(ByVal value As String)
        ' Bcc entries are used only by MailSend_1 as RCPT TO commands, and AppendMailTo never
        ' writes them.
        mvarMailToBcc.AddValue(value, 0, False)
    End Sub
    ''' <summary>
    ''' €ntf Cc Mail
    ''' </summary>
    ''' <param name="value"></param>
    ''' <remarks></remarks>
    <System.Diagnostics.DebuggerHidden()> Public Sub AddMailToCc(ByVal value As String)
        mvarMailToCc.AddValue(value, 0, False)
    End Sub

    ''' <summary>
    ''' Abmeldung
    ''' </summary>
    ''' <remarks></remarks>
    <System.Diagnostics.DebuggerHidden()> Public Sub Disconnect()
        ' Any exception during QUIT or disconnect is swallowed, so Disconnect never throws.
        Try
            If (Not mvarSocket Is Nothing) Then
                If (mvarSocket.Connected = True) Then
                    Dim RetVal As Integer

                    ' The reply code is stored but not checked, so the socket is closed even if
                    ' QUIT is refused.
                    RetVal = SendCommand("QUIT", True)
                    mvarSocket.Disconnect()
                    mvarAnmeldungOK = False
                End If
            End If
        Catch exp As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Versendet eine Mail
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    <System.Diagnostics.DebuggerHidden()> Public Function MailSend() As Boolean
        Dim intAnswer As Integer

        Dim MIME_Base64 As String
        Dim sPriority As String
        Dim str_Title As String

        ' Without a connection the failure is reported through MailSendComplete before returning.
        If (mvarSocket.Connected = False) Then RaiseEvent MailSendComplete(Me, False) : Exit Function

        ' The enum values 1, 3 and 5 match the X-Priority numbers written. For example, Low (5)
        ' gives "X-Priority: 5 (Lowest)" and "X-MSMail-Priority: LOW".
        Select Case Priority
            Case EmailPriority.Heigh
                sPriority = "X-Priority: 1 (Highest)"
                str_Title = "High"
            Case EmailPriority.Normal
                sPriority = "X-Priority: 3 (Normal)"
                str_Title = "Normal"
            Case EmailPriority.Low
                sPriority = "X-Priority: 5 (Lowest)"
                str_Title = "LOW"
            Case Else
                sPriority = "X-Priority: 3 (Normal)"
                str_Title = "Normal"
        End Select

        sPriority = sPriority & vbCrLf
        sPriority = sPriority & "X-MSMail-Priority: " & str_Title & vbCrLf
        sPriority = sPriority & "X-Mailer: PrintEngine KHPE 5.0, Version:khpe50.000"

        ' These two exits return False without raising MailSendComplete, unlike the other failure
        ' paths.
        If (mvarAnmeldungOK = False) Then Exit Function
        If (mvarSocket.Connected = False) Then Exit Function

        ' If the envelope is refused, RSET clears the half-built transaction on the server before
        ' failure is reported.
        If (MailSend_1() = False) Then SendCommand("RSET", True) : RaiseEvent MailSendComplete(Me, False) : Exit Function


        ' MAIL-TEXT 2007-07-22
        Dim mailmsg As New Text.StringBuilder
        Dim sVbCrLf76 As String, sNumb As String

        ' From and To headers are always written, while the Cc header is added only when Cc
        ' addresses exist.
        AppendMailTo(mailmsg, EnumMailTo.MailFrom)
        AppendMailTo(mailmsg, EnumMailTo.MailTo)
        If (mvarMailToCc.Count > 0) Then AppendMailTo(mailmsg, EnumMailTo.MailCc)

        mailmsg.Append("Subject: " & cMailFunctionen.GetSubject(MailSubject) & vbCrLf)
        mailmsg.Append("Date: " & cMailFunctionen.GetMailTime(Now) & vbCrLf)
        mailmsg.Append("MIME-Version: 1.0" & vbCrLf)
        ' With attachments the message becomes multipart/mixed. The priority lines plus a blank
        ' line end the top-level header, and the body is then sent as the first part under the
        ' boundary.
        If (mvarAttachment.Count > 0) Then
            mvarBoundary = cMailFunctionen.GetBounday
            mailmsg.Append("Content-Type: multipart/mixed;" & vbCrLf)
            mailmsg.Append(vbTab & "boundary=""" & mvarBoundary & """" & vbCrLf)
            mailmsg.Append(sPriority & vbCrLf & vbCrLf)

            mailmsg.Append("This is a multi-part message in MIME format." & vbCrLf & vbCrLf)
            mailmsg.Append("--" & mvarBoundary & vbCrLf)
            mailmsg.Append("Content-Type: text/plain;" & vbCrLf)
            mailmsg.Append(vbTab & "charset=""iso-8859-1""" & vbCrLf)
            mailmsg.Append("Content-Transfer-Encoding: base64" & vbCrLf & vbCrLf)
        Else
            ' Without attachments the body is sent directly as base64 text, and the priority lines
            ' plus a blank line close the header.
            mailmsg.Append("Content-Type: text/plain;" & vbCrLf)
            mailmsg.Append(vbTab & "charset=""iso-8859-1""" & vbCrLf)
            mailmsg.Append("Content-Transfer-Encoding: base64" & vbCrLf)
            mailmsg.Append(sPriority & vbCrLf & vbCrLf)
        End If

        ' The body is base64-encoded and split into CRLF-separated lines by GetVbCrLfString76
        ' before it is appended.
        MIME_Base64 = cFile.Base64(MailMessage, True)
        sVbCrLf76 = cMailFunctionen.GetVbCrLfString76(MIME_Base64)
        mailmsg.Append(sVbCrLf76)

        ' Logging stays off while the message data is sent, and it is switched back on before the
        ' final dot.
        mvarSocket.WriteToLog = False
        SendCommand(mailmsg.ToString, False)
        ' The builder is emptied after each chunk is sent, so no chunk is sent twice.
        mailmsg.Length = 0

        ''' Übertragung vorangegangen
        If (mvarAttachment.Count > 0) Then
            ' Each attachment is sent as its own chunk: a part header from
            ' MailSend_GetAttachment1, then the whole file read into memory and base64-wrapped.
            For intI As Integer = 1 To mvarAttachment.Count
                mailmsg.Append(MailSend_GetAttachment1(mvarAttachment.GetValueName(intI)))
                MIME_Base64 = Convert.ToBase64String(My.Computer.FileSystem.ReadAllBytes(mvarAttachment.GetValueName(intI)))
                sVbCrLf76 = cMailFunctionen.GetVbCrLfString76(MIME_Base64)
                mailmsg.Append(sVbCrLf76)
                SendCommand(mailmsg.ToString, False)
                mailmsg.Length = 0

            Next
            ' The closing delimiter "--boundary--" ends the multipart body and is sent by the next
            ' SendCommand.
            mailmsg.Append(vbCrLf & "--" & mvarBoundary & "--")
        End If
        'Eml Mail in dir schreiben
        SendCommand(mailmsg.ToString, False)
        Try
            ' The text still in the builder at this point is written to email.eml in the temp
            ' folder. Any write error is ignored, so it cannot affect the send.
            cFile.WriteFileStream(System.IO.Path.Combine(System.IO.Path.GetTempPath(), "email.eml"), mailmsg.ToString, False)
        Catch exp As Exception
        End Try
        mailmsg.Length = 0
        ' A line with only a dot ends the DATA section. The server's reply to it is the only one
        ' checked for the message itself.
        mailmsg.Append(".")
        mvarSocket.WriteToLog = True
        intAnswer = SendCommand(mailmsg.ToString, True)
        mailmsg.Length = 0
        ' A reply code of 250 means the server accepted the message. Any other code raises
        ' MailSendComplete with False.
        If (intAnswer = 250) Then RaiseEvent MailSendComplete(Me, True) : Return True

        RaiseEvent MailSendComplete(Me, False)
        Return False

    End Function

    ''' <summary>
    ''' fuegt einen Kopfdatz zur Commandstring hinzu (needed in SendMail)
    ''' </summary>
    ''' <param name="s"></param>
    ''' <param name="Value"></param>
    ''' <remarks></remarks>
    <System.Diagnostics.DebuggerHidden()> Private Sub AppendMailTo(ByRef s As Text.StringBuilder, Value As EnumMailTo)
        Dim RetVal$

        ' Each case writes one header line, and the final CRLF after the Select ends it.
        Select Case Value 'header empfaengliste
            Case EnumMailTo.MailFrom
                s.Append("FROM: ")
                'Name
                RetVal = cMailFunctionen.GetEmailAddressName(MailFrom, Chr(34))
                ' When a display name is found, it is written before the address. Otherwise only
                ' the address is written.
                If (RetVal <> "") Then
                    'E-Mail
                    s.Append(RetVal & " " & cMailFunctionen.GetEmailAddress(MailFrom, True))
                Else
                    s.Append(cMailFunctionen.GetEmailAddress(MailFrom, True))
                End If
            Case EnumMailTo.MailTo
                s.Append("TO: ")
                'Name
                RetVal = cMailFunctionen.GetEmailAddressName(MailTo, Chr(34))
                If (RetVal <> "") Then
                    'E-Mail
                    s.Append(RetVal & " " & cMailFunctionen.GetEmailAddress(MailTo, True))
                Else
                    s.Append(cMailFunctionen.GetEmailAddress(MailTo, True))
                End If
            Case EnumMailTo.MailCc
                s.Append("Cc: ")
                Dim strT$, strK$
                strT = "" : strK = ""
                ' From the second entry on, each address is preceded by a comma, CRLF and tab,
                ' which continues the header on a folded line. Entries a and b give "Cc: a,", then
                ' a line starting with a tab and b.
                For intI% = 1 To mvarMailToCc.Count
                    If (intI > 1) Then strT = "," & vbCrLf : strK = vbTab
                    'Name cut

                    RetVal = cMailFunctionen.GetEmailAddressName(mvarMailToCc.GetValueName(intI), Chr(34))
                    If (RetVal <> "") Then
                        'email
                        s.Append(strT & strK & RetVal & " " & cMailFunctionen.GetEmailAddress(mvarMailToCc.GetValueName(intI), True))
                    Else
                        s.Append(strT & strK & cMailFunctionen.GetEmailAddress(mvarMailToCc.GetValueName(intI), True))
                    End If
                Next
        End Select
        s.Append(vbCrLf)
    End Sub

    ''' <summary>
    ''' Header des Commandos (via MailSend())
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    ''' <example>
    ''' mail from: me@internet.ueberall;
    ''' vbcrlf;rcpt to: Empfaenger;
    ''' vbcrlf;rcpt to: Empfaenger;
    ''' vbcrlf;data vbcrlf Daten..
    ''' </example>
    <System.Diagnostics.DebuggerHidden()> Private Function MailSend_1() As Boolean
        Dim s As New System.Text.StringBuilder, intI As Integer
        '''Übertragungs Header:
        s.Append("MAIL FROM: ")
        s.Append(cMailFunctionen.GetEmailAddress(MailFrom, True))
        ' The reply to MAIL FROM must be 250, or the envelope is abandoned and False is returned.
        If (SendCommand(s.ToString, True) <> 250) Then Exit Function
        s.Length = 0

        s.Append("RCPT TO: ")
        s.Append(cMailFunctionen.GetEmailAddress(MailTo, True))
        ' The primary recipient must also be accepted with 250.
        If (SendCommand(s.ToString, True) <> 250) Then Exit Function
        s.Length = 0

        'cc & bcc most not comparecd with answere 250, because sidelike microsoft
        'sended nothing back even if an unknown address
        For intI = 1 To mvarMailToCc.Count
            ' Replies to Cc and Bcc RCPT TO commands are ignored, so a refused copy address does
            ' not stop the mail.
            s.Append("RCPT TO: ")
            s.Append(cMailFunctionen.GetEmailAddress(mvarMailToCc.GetValueName(intI), True))
            SendCommand(s.ToString, True)
            s.Length = 0
        Next
        For intI = 1 To mvarMailToBcc.Count
            s.Append("RCPT TO: ")
            s.Append(cMailFunctionen.GetEmailAddress(mvarMailToBcc.GetValueName(intI), True))
            SendCommand(s.ToString, True)
            s.Length = 0
        Next
        s.Append("DATA")
        ' 354 is the server's go-ahead for message data. Any other reply makes MailSend send RSET
        ' and report failure.
        If (SendCommand(s.ToString, True) <> 354) Then Exit Function
        s.Length = 0
        Return True
    End Function

    ''' <summary>
    ''' Anhänge an die Email
    ''' </summary>
    ''' <param name="FileName"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    <System.Diagnostics.DebuggerHidden()> Private Function MailSend_GetAttachment1(ByVal FileName As String) As String
        Dim FileNameExt As String, strK As String

        '''2007-11-02 fix: only filename
        FileNameExt = cFile.FileExtension(FileName)
        strK = cFile.ExtractFile(FileName)
        ' The part header starts with the boundary delimiter and ends with a blank line, so the
        ' base64 data that MailSend appends directly follows it.
        Return "--" & mvarBoundary & vbCrLf & _
            "Content-Type: " & cMailFunctionen.GetContentTypeFromRegistry(FileNameExt) & ";" & vbCrLf & _
            vbTab & "name=""" & strK & """" & vbCrLf & _
            "Content-Transfer-Encoding: Base64" & vbCrLf & _
            "Content-Disposition: attachment; " & vbCrLf & _
            vbTab & "filename=""" & strK & """" & vbCrLf & vbCrLf
    End Function
    'auf antwort warten
    Private Sub WaitAnswer()
        Dim startDate As Date
        startDate = Now

        ' Waits at most five seconds, calling DoEvents so that socket events and the UI keep being
        ' processed while it polls.
        Do While Now < startDate.AddSeconds(5)
            System.Windows.Forms.Application.DoEvents()

            If (mvarAnswered = True) Then Exit Do
        Loop
        ' The flag is cleared even after a timeout, so the next wait starts fresh.
        mvarAnswered = False
    End Sub

    'antwort empfangen
    <System.Diagnostics.DebuggerHidden()> Private Sub mvarSocket_LineDate(Value As String) Handles mvarSocket.LineDate
        ' Each received line overwrites the previous one, so only the latest server line is kept.
        mvarAnswer = Value
    End Sub

    <System.Diagnostics.DebuggerHidden()> Public Sub New()
        MyBase.New()
    End Sub
End Class
