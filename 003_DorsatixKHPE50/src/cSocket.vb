' Wraps a blocking TCP socket for talking to a mail server or for a single read from a time
' server, and reports each reply through the LineDate event. Host and Port, plus IsTimeServer
' where needed, are set before Connect. Connect resolves Host, connects and immediately calls
' GetBytes to collect what the server sends unprompted. GetBytes raises LineDate with ASCII text,
' with one character per byte in time-server mode, or with an empty string when nothing arrived.
' SendBytes sends ASCII text followed by LineSeperator. Failures are caught, kept in GetError and
' written with a timestamp to LogFile when one is set.
Imports System.Net
Imports System.Net.Sockets
Imports System.Text
Imports System.Threading

Friend Class cSocket

    Public Event LineDate( _
        ByVal Value As String)

    Private WithEvents mvarSocket As Socket

    Private mvarPort As Integer = 0
    Private mvarIP As String = ""
    Private mvarHost As String = ""
    Private mvarError As String
    ''' <summary>
    ''' Receive buffer, reallocated in GetBytes to one byte more than the count available.
    ''' </summary>
    Private mvarBytes As Byte()
    Private mvarWriteToLog As Boolean
    Private mvarLineSeperator As String
    Private mvarThread As Thread
    Private mvarLogFile As String = ""
    Private mvarIsTimeServer As Boolean = False

    Private mvarBytesReady As Boolean = False

    Public Property IsTimeServer() As Boolean
        Get
            Return mvarIsTimeServer
        End Get
        Set(ByVal Value As Boolean)
            mvarIsTimeServer = Value
        End Set
    End Property

    Public ReadOnly Property Connected() As Boolean
        Get
            ' If reading Connected throws, the property ends without a Return and yields the
            ' default value, False.
            Try
                If (mvarSocket Is Nothing) Then
                    Return False
                End If
                Return mvarSocket.Connected
            Catch ex As Exception
            End Try
        End Get
    End Property

    Public Property LogFile() As String
        <System.Diagnostics.DebuggerHidden()> _
        Get
            Return mvarLogFile
        End Get
        <System.Diagnostics.DebuggerHidden()> _
        Set(ByVal Value As String)
            mvarLogFile = Value
        End Set
    End Property

    Public Property WriteToLog() As Boolean
        <System.Diagnostics.DebuggerHidden()> _
        Get
            Return mvarWriteToLog
        End Get
        <System.Diagnostics.DebuggerHidden()> _
        Set(ByVal Value As Boolean)
            mvarWriteToLog = Value
        End Set
    End Property

    Public Property LineSeperator() As String
        <System.Diagnostics.DebuggerHidden()> _
        Get
            Return mvarLineSeperator
        End Get
        <System.Diagnostics.DebuggerHidden()> _
        Set(ByVal Value As String)
            mvarLineSeperator = Value
        End Set
    End Property

    <System.Diagnostics.DebuggerHidden()> _
    Public Sub New( _
        ByVal Host As String, _
        ByVal Port As Integer)
        MyBase.New()

        Me.Host = Host
        Me.Port = Port

    End Sub

    <System.Diagnostics.DebuggerHidden()> _
    Public Sub New()
        MyBase.New()

    End Sub

    Public Property Port() As Integer
        <System.Diagnostics.DebuggerHidden()> _
        Get
            Return mvarPort
        End Get
        <System.Diagnostics.DebuggerHidden()> _
        Set(ByVal Value As Integer)
            mvarPort = Value
        End Set
    End Property

    Public Property Host() As String
        <System.Diagnostics.DebuggerHidden()> _
        Get
            Return mvarHost
        End Get
        <System.Diagnostics.DebuggerHidden()> _
        Set(ByVal Value As String)
            mvarHost = Value
        End Set
    End Property

    Public Property IP() As String
        <System.Diagnostics.DebuggerHidden()> _
        Get
            Return mvarIP
        End Get
        <System.Diagnostics.DebuggerHidden()> _
        Set(ByVal Value As String)
            mvarIP = Value
        End Set
    End Property

    ' Gibt eine Exception zurück
    Public ReadOnly Property GetError() As String
        <System.Diagnostics.DebuggerHidden()> _
        Get
            ' Holds the message of the latest caught exception; successful calls do not clear it.
            Return mvarError
        End Get
    End Property

    <System.Diagnostics.DebuggerHidden()> _
    Private Sub WriteLogFile(ByVal Value As String)

        Dim lngFile As Integer
        Dim strValue As String

        ' Without a log file name nothing is written. A zero handle from
        ' cFile.OpenFileBinaryGetFreeFile also ends the call; otherwise the handle is closed at
        ' once and the line goes out through cFile.WriteFileStream.
        If (mvarLogFile = "") Then
            Return
        End If
        lngFile = cFile.OpenFileBinaryGetFreeFile(mvarLogFile, True)
        If (lngFile = 0) Then
            Return
        End If
        FileClose(lngFile)

        ' Removing CR LF keeps each entry on one line after its timestamp.
        Value = Value.Replace(vbCr & vbLf, "")

        strValue = Now.ToString() & ": " & Value
        cFile.WriteFileStream(mvarLogFile, strValue, True)

    End Sub

    ' Verbindet ein Socket mit dem Server über den eingestellten Port
    <System.Diagnostics.DebuggerHidden()> _
    Public Sub Connect()

        Dim IP As IPAddress
        Dim objIPHost As IPHostEntry
        Dim objEndPoint As IPEndPoint

        ' Any previous socket is shut down and closed before a new one replaces it.
        Disconnect()

        objIPHost = Nothing
        objEndPoint = Nothing
        Try
            objIPHost = System.Net.Dns.GetHostEntry(Me.Host)
            ' Only the first resolved address is used, with a stream socket of its address family.
            IP = objIPHost.AddressList(0)
            objEndPoint = New IPEndPoint(IP, Me.Port)
            WriteLogFile(objIPHost.HostName)
        Catch ex As Exception
            mvarError = ex.Message
            WriteLogFile(mvarError)
        End Try

        Try
            ' If resolving failed, objEndPoint is Nothing, so a socket is still created with
            ' InterNetwork and its Connect throws; that message is stored and logged like any
            ' other connect failure.
            mvarSocket = New Socket(If(objEndPoint Is Nothing, AddressFamily.InterNetwork, objEndPoint.AddressFamily), _
                SocketType.Stream, ProtocolType.Tcp)
            mvarSocket.Connect(objEndPoint)
            WriteLogFile("Socket connected to " & _
                mvarSocket.RemoteEndPoint.ToString())
        Catch ex As Exception
            mvarError = ex.Message
            WriteLogFile(mvarError)
        End Try

        mvarSocket.ReceiveBufferSize = 81920
        mvarSocket.Blocking = True

        ' Byte abfragen, es könnte ein Firewall eingetragen sein
        GetBytes()

    End Sub

    ' Ein Datenpaket verschicken
    <System.Diagnostics.DebuggerHidden()> _
    Public Function SendBytes(ByVal Value As String) As Integer

        ' Returns the number of bytes sent, or 0 when not connected or when sending fails;
        ' characters outside ASCII are sent as "?".
        If (mvarSocket.Connected = False) Then
            Return 0
        End If

        Dim btBuffer As Byte()
        Try
            ' A LineSeperator that was never set is Nothing and adds nothing to the text.
            btBuffer = System.Text.Encoding.ASCII.GetBytes( _
                Value & Me.LineSeperator)
            If (Me.WriteToLog) Then
                WriteLogFile(Value)
            End If
            Return mvarSocket.Send(btBuffer)
        Catch ex As Exception
            mvarError = ex.Message
            WriteLogFile(mvarError)
            Return 0
        End Try

    End Function

    Public Sub GetBytes()

        Dim lngCount As Integer
        Dim strTimerValue As String
        Dim i As Integer
        Dim strBufferTotal As New StringBuilder()

        mvarBytesReady = False
        ' Even without a connection, LineDate is raised with an empty string, so a waiting
        ' listener gets a definite empty answer.
        If (mvarSocket.Connected = False) Then
            RaiseEvent LineDate("")
            Return
        End If

        ' The fixed two-second wait gives the server time to send; after it, a single Receive
        ' reads only what has arrived by then.
        Thread.Sleep(2000)

        If (mvarSocket.Available > 0) Then
            ' With 4 bytes available, the buffer holds 5 and Receive returns 4; when nothing is
            ' available, lngCount stays 0 and LineDate gets an empty string.
            ReDim mvarBytes(0 To mvarSocket.Available)
            lngCount = mvarSocket.Receive(mvarBytes)
        End If

        If (lngCount > 0) Then

            ' Normaler Verkehr mit Mailserver
            If (mvarIsTimeServer = False) Then

                strBufferTotal.Append(Encoding.ASCII.GetString(mvarBytes, 0, lngCount))
                If (Me.WriteToLog) Then
                    WriteLogFile(strBufferTotal.ToString())
                End If
                RaiseEvent LineDate(strBufferTotal.ToString())

            Else

                ' Time Server
                If (Me.WriteToLog) Then
                    WriteLogFile(Encoding.ASCII.GetString(mvarBytes, 0, lngCount))
                End If
                strTimerValue = ""
                For i = 0 To lngCount - 1
                    ' Chr keeps each byte as one character with its own code, so GetTime can
                    ' rebuild the number with Asc; ASCII decoding would turn bytes above 127 into
                    ' "?".
                    strTimerValue = strTimerValue & Chr(mvarBytes(i))
                Next
                RaiseEvent LineDate(strTimerValue)

            End If

        Else

            RaiseEvent LineDate("")

        End If

    End Sub

    ' Socket verwerfen
    <System.Diagnostics.DebuggerHidden()> _
    Public Sub Disconnect()

        ' Only a connected socket is shut down; any existing socket is then closed. A missing
        ' socket is ignored, and so are errors.
        Try
            If (Not (mvarSocket Is Nothing)) Then
                If (mvarSocket.Connected) Then
                    mvarSocket.Shutdown(SocketShutdown.Both)
                End If
                mvarSocket.Close()
            End If
        Catch ex As Exception
        End Try

    End Sub

End Class
