Option Strict Off
Option Explicit On

''' <summary>
''' Klasse für den POP3 Mailserver
''' </summary>
''' <remarks></remarks>
Partial Public NotInheritable Class Pop

    ''' <summary>
    ''' Commands this class sends; SendCommand maps each one to its POP3 verb and stores it in
    ''' mvarRequest before sending.
    ''' </summary>
    Private Enum AskedPOP
        ''' <summary>
        ''' Anmeldung 1
        ''' </summary>
        ''' <remarks></remarks>
        User_USER
        ''' <summary>
        ''' Anmeldung 2
        ''' </summary>
        ''' <remarks></remarks>
        Pass_PASS

        ''' <summary>
        ''' Anzahl der Mails
        ''' </summary>
        ''' <remarks></remarks>
        MailCount_STAT
        ''' <summary>
        ''' liste abrufen
        ''' </summary>
        ''' <remarks></remarks>
        List_LIST
        ''' <summary>
        ''' Mail empfangen
        ''' </summary>
        ''' <remarks></remarks>
        GetMessage_RETR_Number
        ''' <summary>
        ''' MAIL LÖSCHEN
        ''' </summary>
        ''' <remarks></remarks>
        DelMessage_DELE_Number
        ''' <summary>
        ''' mail subject abrufen
        ''' </summary>
        ''' <remarks></remarks>
        Subject_TOP

        Quit_QUIT
    End Enum

    ''' <summary>
    ''' One entry per message on the server. Number is the server's message number, while the
    ''' entry's index in Emails is what getnr returns.
    ''' </summary>
    Private Structure Email
        ''' <summary>
        ''' Nummer der Mail 
        ''' </summary>
        ''' <remarks></remarks>
        Dim Number As Integer
        ''' <summary>
        ''' Größe in Byte
        ''' </summary>
        ''' <remarks></remarks>
        Dim Bytes As Integer
        ''' <summary>
        ''' wird gelöscht
        ''' </summary>
        ''' <remarks></remarks>
        Dim IsDeleted As Boolean
    End Structure


    ''' <summary>
    ''' Slot 0 is never used for a message. Lookups start at index 1, so a position of 0 can mean
    ''' "not found".
    ''' </summary>
    Private Emails(0) As Email
    ''' <summary>
    ''' Parameter für die die Mail
    ''' </summary>
    ''' <remarks></remarks>
    Private mvarPort As Integer
    ''' <summary>
    ''' zgl. PAssword für den Mail server
    ''' </summary>
    ''' <remarks></remarks>
    Private mvarPwd As String = ""
    ''' <summary>
    ''' Hostname des Mailserver
    ''' </summary>
    ''' <remarks></remarks>
    Private mvarHost As String = ""
    ''' <summary>
    ''' account für die Mail
    ''' </summary> 
    ''' <remarks></remarks>
    Private mvarAccount As String = ""
    ''' <summary>
    ''' Antwort von der Gegenstelle!
    ''' </summary>
    ''' <remarks></remarks>
    Private mvarAnswer As String = ""

    Private mvarHash5 As String

    ''' <summary>
    ''' gefragte Aktionen
    ''' </summary>
    ''' <remarks></remarks>
    Private mvarRequest As AskedPOP

    ''' <summary>
    ''' betrachtung als erste Auswertung der Pakete?
    ''' </summary>
    ''' <remarks></remarks>
    Private mvarFirstLine As Integer

    ''' <summary>
    ''' Anzahl zu empfangener Mails
    ''' </summary>
    ''' <remarks></remarks>
    Private mvarMessageCount As Integer
    ''' <summary>
    ''' Gesamtgroesse zu empfangener Mails
    ''' </summary>
    ''' <remarks></remarks>
    Private mvarMessageLines As String
    ''' <summary>
    ''' Gesamtgroesse zu empfangener Mails 
    ''' </summary>
    ''' <remarks></remarks>
    Private mvarMessageBytes As Integer

    ''' <summary>
    ''' Thread-Objekt
    ''' </summary>
    ''' <remarks></remarks>
    Private mvarThread As System.Threading.Thread

    Private mvarSubject As String
    ''' <summary>
    ''' Flag, ob die Antwort vorliegt
    ''' </summary>
    ''' <remarks></remarks>
    Private mvarAnswered As Boolean
    ''' <summary>
    ''' Dateiname der Email in der Empfangenden Mail
    ''' </summary>
    ''' <remarks></remarks>
    Private mvarFile As String

    Private WithEvents mvarSocket As New cSocket()


    ''' <summary>
    ''' Mail wird empfangen
    ''' </summary>
    ''' <remarks></remarks>
    Public Event MailSendComplete(ByVal Sender As Object, ByVal e As System.EventArgs)

    ''' <summary>
    ''' Any exception from GetTime is swallowed, and the result is then an empty string.
    ''' </summary>
    Public Function GetTime(ByRef datDay As Date, ByRef datTime As Date) As String
        Try
            Dim d As New GetTime
            GetTime = d.GetTimeDateNTP(datDay, datTime)
        Catch ex As Exception
            GetTime = ""
        End Try
    End Function
    Public Function GetTime(Server As String, ByRef datDay As Date, ByRef datTime As Date) As String
        Try
            Dim d As New GetTime
            GetTime = d.GetTimeDateNTP(Server, datDay, datTime)
        Catch ex As Exception
            GetTime = ""
        End Try
    End Function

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

    ''' <summary>
    ''' Verbindung ist vorhanden
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public ReadOnly Property Connected() As Boolean
        Get
            Return mvarSocket.Connected
        End Get
    End Property
    ''' <summary>
    ''' Anzahl zu empfangender Mails
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public ReadOnly Property MessageCount() As Integer
        <System.Diagnostics.DebuggerHidden()> Get
            Return mvarMessageCount
        End Get
    End Property

    ''' <summary>
    ''' HostName des Mailservers
    ''' </summary>
    ''' <remarks></remarks>
    Public Property Host() As String
        <System.Diagnostics.DebuggerHidden()> Get
            Return mvarHost
        End Get
        <System.Diagnostics.DebuggerHidden()> Set(ByVal Value As String)
            mvarHost = Value
            mvarSocket.Host() = Value
        End Set
    End Property

    ''' <summary>
    ''' Account für die Anmeldung im Mailserver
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
    ''' Passwort für den Mailserver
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

    ''' <summary>
    ''' Port des Mailservers
    ''' </summary>
    ''' <remarks></remarks>
    Public Property Port() As Integer
        <System.Diagnostics.DebuggerHidden()> Get
            Return mvarPort
        End Get
        <System.Diagnostics.DebuggerHidden()> Set(ByVal Value As Integer)
            mvarPort = Value
            mvarSocket.Port() = Value
        End Set
    End Property

    ''' <summary>
    ''' Anmeldung &Uuml;ber UDP als Verbindung
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    <System.Diagnostics.DebuggerHidden()> Public Function Connect() As Boolean

        'Verbindung
        If (mvarSocket.Connected) Then Disconnect()
        ' Port, Host and Account must all be set before any socket is opened. Pwd may be empty.
        If (Port = 0) Then Connect = False : Exit Function
        If (Host = "") Then Connect = False : Exit Function
        If (Account = "") Then Connect = False : Exit Function

        ' The log file name is copied into the socket only here, so a later change to LogFile
        ' takes effect on the next Connect.
        mvarSocket.LogFile = mvarLogFile
        mvarSocket.Connect()


        ' POP3 replies end in CRLF, so lines are split on that separator.
        mvarSocket.LineSeperator = vbCrLf
        mvarRequest = AskedPOP.User_USER
        If (mvarSocket.Connected = False) Then Connect = False : Exit Function
        ' USER must be accepted before PASS is sent. If either step fails, the socket is closed so
        ' no half-signed-in session stays open.
        If (SendCommand(Account, AskedPOP.User_USER) <> 1) Then mvarSocket.Disconnect() : Connect = False : Exit Function
        If (SendCommand(Pwd, AskedPOP.Pass_PASS) <> 1) Then mvarSocket.Disconnect() : Connect = False : Exit Function
        Connect = mvarSocket.Connected
    End Function

    ''' <summary>
    ''' Abmeldung
    ''' </summary>
    ''' <remarks></remarks>
    <System.Diagnostics.DebuggerHidden()> Public Sub Disconnect()
        'Verbindung
        If (mvarSocket.Connected = False) Then Exit Sub
        mvarRequest = AskedPOP.User_USER
        ' QUIT is sent before the socket closes. Under POP3, messages marked by DELE are removed
        ' only when the session ends with QUIT.
        SendCommand("", AskedPOP.Quit_QUIT)
        mvarSocket.Disconnect()
    End Sub

    ''' <summary>
    ''' Liste mit Mails abrufen
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    <System.Diagnostics.DebuggerHidden()> Private Function SetMailList() As Long

        ' Returns 0 when there is no connection or LIST fails, and 1 otherwise.
        If (mvarSocket.Connected = False) Then Exit Function

        mvarMessageCount = 0
        mvarMessageBytes = 0

        ' The list is cleared before LIST, so entries from an earlier listing never mix with the
        ' new one.
        Erase Emails
        ReDim Emails(0)
        If (SendCommand("", Pop.AskedPOP.List_LIST) = 0) Then Exit Function
        SetMailList = 1
    End Function
    ''' <summary>
    ''' Returns the array position of the message whose server number is lngId, or 0 when none
    ''' matches.
    ''' </summary>
    Private Function getnr(lngId As Integer) As Integer
        Dim intI As Integer
        For intI = 1 To Emails.Length - 1 Step 1
            If IsNumeric(Emails(intI).Number) Then
                If (Emails(intI).Number = lngId) Then
                    Return intI
                End If
            End If
        Next
    End Function
    ''' <summary>
    ''' Email löschen
    ''' </summary>
    ''' <param name="ID">id of email to delete</param>
    ''' <returns></returns>
    ''' <remarks>
    ''' Command: DELE #
    ''' </remarks>
    <System.Diagnostics.DebuggerHidden()> Public Function DelMessage(ID As Integer) As Long
        'Keine Verbindung exisitert
        If (mvarSocket.Connected = False) Then Exit Function
        Dim Pos As Integer
        Pos = GetNr(ID)
        If (Pos = 0) Then DelMessage = 0 : Exit Function
        ' A message already marked is not sent a second DELE, and MessageCount is not lowered
        ' twice.
        If (Emails(Pos).IsDeleted = True) Then DelMessage = 0 : Exit Function
        If (SendCommand(ID.ToString(), AskedPOP.DelMessage_DELE_Number) = 1) Then
            Emails(Pos).IsDeleted = True
            ' MessageCount drops at once, although the server removes the message only after QUIT.
            mvarMessageCount = mvarMessageCount - 1
            ' True stored in a Long gives -1, so success returns -1 and failure returns 0. Callers
            ' should test for a value other than 0.
            DelMessage = True                   'loeschen erfolgreicherledigt
        Else
            DelMessage = 0                      'Mail konnte nicht geloescht werden...
        End If
    End Function

    ''' <summary>
    ''' Mail laden
    ''' </summary>
    ''' <param name="ID">Position der Mail im Array</param>
    ''' <param name="FileName">Dateiname in der die Mail geschrieben wird</param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    <System.Diagnostics.DebuggerHidden()> Public Function GetMail(ID As Integer, FileName As String) As Boolean

        'Keine Verbindung exisitert
        Dim Pos As Integer

        If (mvarSocket.Connected = False) Then
            Exit Function
        End If

        Pos = GetNr(ID)
        If (Pos = 0) Then
            Exit Function
        End If

        ' The target file name must be stored before RETR is sent.
        mvarFile = FileName
        mvarSocket.WriteToLog = False
        If (SendCommand(ID.ToString, AskedPOP.GetMessage_RETR_Number) = 0) Then
            Exit Function
        End If
        mvarSocket.WriteToLog = True

        ' Raised only when RETR was answered successfully.
        RaiseEvent MailSendComplete(Me, New EventArgs)
        GetMail = True


    End Function

    ''' <summary>
    ''' Infos neu abrufen
    ''' </summary>
    ''' <remarks></remarks>
    <System.Diagnostics.DebuggerHidden()> Public Sub Refresh()

        'Keine Verbindung exisitert
        If (mvarSocket.Connected = False) Then Exit Sub
        SetMailList()

    End Sub

    ''' <summary>
    ''' Anzahl zu empfangener Mails
    ''' </summary>
    ''' <param name="KBytes">Größe in KByte der größe;</param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    ''' <example>
    ''' Dim Pop As New KHP50.POP
    ''' dim kb as long
    ''' Pop.GetMailcount(kb)
    ''' </example>
    ''' <remarks>Command: STAT</remarks>
    <System.Diagnostics.DebuggerHidden()> Public Function GetMailCount(ByRef KBytes As Long) As Integer

        'Keine Verbindung exisitert
        If (mvarSocket.Connected = False) Then Exit Function
        ' The STAT result is not checked. Both outputs come from the fields as they stand after
        ' the reply.
        SendCommand("", AskedPOP.MailCount_STAT)
        ' When not connected, the function returns 0 and KBytes keeps the value the caller passed
        ' in.
        KBytes = mvarMessageBytes
        GetMailCount = mvarMessageCount
    End Function

    ''' <summary>
    ''' Größe einer Mail abrufen
    ''' </summary>
    ''' <param name="Id">id der Mail</param>
    ''' <returns></returns>
    ''' <remarks>Keine Abfrage möglich, wenn die Mail noch nicht runtergeladen worden ist</remarks>
    <System.Diagnostics.DebuggerHidden()> Public Function GetMailKByte(ByVal Id As Integer) As Integer
        'Keine Verbindung exisitert
        Dim Pos As Integer

        If (mvarSocket.Connected = False) Then Exit Function

        Pos = GetNr(Id)
        For i As Integer = 1 To UBound(Emails)
            If IsNumeric(Emails(i).Number) Then
                If (Emails(i).Number = Id) Then
                    ' The division gives a Double, which is rounded to even when stored as an
                    ' Integer. For example, 1536 bytes gives 1.5 and so 2, while 2560 bytes gives
                    ' 2.5 and so 2.
                    GetMailKByte = Emails(i).Bytes / 1024
                    Exit Function
                End If
            End If
        Next
    End Function

    ''' <summary>
    ''' Subject einer Mail abrufen
    ''' </summary>
    ''' <param name="Id">Position der Mail im Array</param>
    ''' <returns></returns>
    ''' <remarks>Keine Abfrage möglich, wenn die Mail noch nicht runtergeladen worden ist</remarks>
    <System.Diagnostics.DebuggerHidden()> Public Function GetMailSubject(Id As Integer) As String
        'Keine Verbindung exisitert
        Dim Pos As Integer, RetVal As String = ""

        If (mvarSocket.Connected = False) Then GetMailSubject = "" : Exit Function
        Pos = GetNr(Id)
        If (Pos = 0) Then GetMailSubject = "" : Exit Function

        ' "TOP n 0" asks for the headers and zero body lines, which is enough to read the subject.
        If (SendCommand(Id.ToString & " 0", Pop.AskedPOP.Subject_TOP) = 1) Then
            RetVal = cString.GetStringAfterFirstChar(mvarSubject, "Subject:", True)
            ' Only the first line of the Subject header is kept, so any folded continuation lines
            ' are left out.
            RetVal = cString.GetStringUntilFirstChar(RetVal, vbCrLf, True)
        Else
            GetMailSubject = ""
            Exit Function
        End If
        GetMailSubject = cMailQuotedCoding.Decode(Replace(RetVal, vbCrLf, ""))
    End Function

    'analysieren, ob Antwort ok ist
    <System.Diagnostics.DebuggerHidden()> Private Function SendCommand(Value As String, Answer As AskedPOP) As Integer
        'Keine Verbindung exisitert
        If (mvarSocket.Connected = False) Then Exit Function
        ' Logging is turned back on for every command. Within this method only PASS and RETR turn
        ' it off, so neither the password nor a retrieved message is written to the log.
        mvarSocket.WriteToLog = True
        Try
            ' Per-command reply state is reset here, before the command is sent.
            mvarFirstLine = 0
            mvarRequest = Answer
            Select Case Answer
                Case AskedPOP.User_USER
                    'muss ausgefuellt sein
                    Value = "USER " & Value
                Case AskedPOP.Pass_PASS
                    mvarSocket.WriteToLog = False
                    Value = "PASS " & Value
                Case AskedPOP.MailCount_STAT
                    Value = "STAT " & Value
                Case AskedPOP.List_LIST
                    Value = "LIST " & Value
                Case AskedPOP.GetMessage_RETR_Number
                    mvarSocket.WriteToLog = False
                    Value = "RETR " & Value
                Case AskedPOP.DelMessage_DELE_Number
                    'muss ausgefuellt sein
                    Value = "DELE " & Value
                Case AskedPOP.Quit_QUIT
                    ' QUIT takes no argument, so Value is ignored.
                    Value = "QUIT"
                Case AskedPOP.Subject_TOP
                    Value = "TOP " & Value
            End Select
            ' The old answer is cleared before sending, so a reply left over from the previous
            ' command cannot be taken for this one.
            mvarAnswered = False
            mvarAnswer = ""
            mvarSocket.SendBytes(Value)

            SendCommand = GetAnswer()
        Catch exp As Exception
            ' Any exception while sending or waiting counts as a failed command (0).
            SendCommand = 0
        End Try
    End Function
    'auf antwort warten
    Private Sub WaitAnswer()
        Dim startDate As Date
        startDate = Now

        ' Waits at most 5 seconds and ends the same way whether or not an answer came. Callers
        ' must check the answer itself.
        Do While Now < startDate.AddSeconds(5)
            ' DoEvents runs queued window messages and their handlers while waiting, so UI code
            ' can re-enter this object during a command.
            System.Windows.Forms.Application.DoEvents()

            If (mvarAnswered = True) Then Exit Do
        Loop


    End Sub
    'anwort ok??
    <System.Diagnostics.DebuggerHidden()> Private Function GetAnswerIsOk() As Boolean
        ' POP3 success replies start with "+OK" and failures with "-ERR". A reply shorter than
        ' three characters makes Substring throw.
        Return (mvarAnswer.Substring(0, 3).ToUpper = "+OK")
    End Function
    'antwort empfangen
    <System.Diagnostics.DebuggerHidden()> Private Sub mvarSocket_LineDate(Value As String) Handles mvarSocket.LineDate
        ' Each received line replaces the answer, so only the latest line is kept.
        mvarAnswer = Value
        mvarAnswered = True
    End Sub
    <System.Diagnostics.DebuggerHidden()> Public Sub New()
        MyBase.New()
    End Sub
End Class
