' Fetches the current time from a time server on TCP port 37 and returns it both as the function's
' string result and through the ByRef date and time arguments. Each call configures the shared
' cSocket and connects. The socket's LineDate event stores the raw reply in lineTimer, and the
' call waits up to five seconds for it. SyncClock then turns the reply bytes into a Date. The
' overload with the fixed host also shifts that Date by one or two hours in SetSummerTime. Each
' call disconnects the socket before returning.
Imports System.Windows.Forms

Friend Class GetTime

    Private Structure SYSTEMTIME
        Dim wYear As Integer
        Dim wMonth As Integer
        Dim wDayOfWeek As Integer
        Dim wDay As Integer
        Dim wHour As Integer
        Dim wMinute As Integer
        Dim wSecond As Integer
        Dim wMilliseconds As Integer
    End Structure

    Private sNTP As String

    Private TimeDelay As Single

    Private data As String
    Private NTPTime As Double
    Private LngTimeFrom1990 As Long

    Dim ST As SYSTEMTIME

    Private Monat As String

    'Ausgabe Zeit und Datum:
    Private UTCDATE As Date

    Private WithEvents mvarSocket As New cSocket()

    ''' <summary>
    ''' Raw reply from the time server, reset to empty before each request; if it is still empty
    ''' afterwards there was no answer, and the fallback branch runs.
    ''' </summary>
    Private lineTimer As String = ""

    Public Function GetTimeDateNTP(ByRef datDay As Date, _
        ByRef datTime As Date) _
        As String

        mvarSocket.Host = "ptbtime1.ptb.de"
        Me.lineTimer = ""
        mvarSocket.Port = 37
        mvarSocket.IsTimeServer = True

        mvarSocket.Connect()
        If (mvarSocket.Connected) Then
            WaitAnswer()
        End If

        If (Me.lineTimer <> "") Then
            SyncClock(Me.lineTimer, datDay)
            SetSummerTime(datDay)
            GetTimeDateNTP = datDay.ToString
            Dim d As Date = datDay
            ' Assigning the strings back to Date variables leaves datDay at midnight of that day
            ' and datTime holding only the time of day.
            datDay = d.ToLongDateString
            datTime = d.ToLongTimeString
        Else
            ' Without a reply, the string result is a fixed zero placeholder and the caller's
            ' datDay is just split into its date and time parts.
            GetTimeDateNTP = "00.00.0000 00:00:00"
            datTime = datDay.ToLongTimeString()
            datDay = datDay.ToLongDateString()
        End If

        If (mvarSocket.Connected) Then
            mvarSocket.Disconnect()
        End If

    End Function

    ''' <summary>
    ''' Same flow against a caller-chosen server but without the summer-time shift; the string
    ''' result joins the long date and the long time.
    ''' </summary>
    Public Function GetTimeDateNTP(ByVal Server As String, _
        ByRef datDay As Date, ByRef datTime As Date) As String

        mvarSocket.Host = Server
        Me.lineTimer = ""
        mvarSocket.Port = 37
        mvarSocket.IsTimeServer = True

        mvarSocket.Connect()
        If (mvarSocket.Connected) Then
            WaitAnswer()
        End If

        If (Me.lineTimer <> "") Then
            SyncClock(Me.lineTimer, datDay)
            Dim d As Date = datDay
            GetTimeDateNTP = CStr(datDay.ToLongDateString & " " & datDay.ToLongTimeString)
            datDay = d.ToLongDateString
            datTime = d.ToLongTimeString
        Else
            GetTimeDateNTP = "00.00.0000 00:00:00"
            datTime = datDay.ToLongTimeString()
            datDay = datDay.ToLongDateString()
        End If

        If (mvarSocket.Connected) Then
            mvarSocket.Disconnect()
        End If

    End Function

    ''' <summary>
    ''' Polls until the LineDate handler has filled lineTimer or five seconds have passed; DoEvents
    ''' keeps the window message loop running meanwhile.
    ''' </summary>
    Private Sub WaitAnswer()

        Dim datTimeFrom As Date = Now()
        Do While (Now() < datTimeFrom.AddSeconds(5))
            Application.DoEvents()
            If (Me.lineTimer <> "") Then
                Exit Do
            End If
        Loop

    End Sub

    ''' <summary>
    ''' Finds the last Sunday of March and of October by counting down from day 31. It then adds one
    ''' hour up to the March Sunday or from the October Sunday on, and two hours in between. If 31
    ''' March is a Sunday, the first loop stops at once with i = 31.
    ''' </summary>
    Private Sub SetSummerTime(ByRef datDate As Date)

        Dim i As Integer

        ' Beginn der Sommerzeit
        For i = 31 To 20 Step -1
            If (Weekday(DateSerial(Year(datDate), 3, i), FirstDayOfWeek.Sunday) = FirstDayOfWeek.Sunday) Then
                Exit For
            End If
        Next
        If (datDate <= DateSerial(Year(datDate), 3, i)) Then
            ' Winterzeit, 1 Stunde dazurechnen
            datDate = DateAdd(DateInterval.Hour, 1, datDate)
        Else

            ' Ende der Sommerzeit
            For i = 31 To 20 Step -1
                If (Weekday(DateSerial(Year(datDate), 10, i), FirstDayOfWeek.Sunday) = FirstDayOfWeek.Sunday) Then
                    Exit For
                End If
            Next
            If (datDate >= DateSerial(Year(datDate), 10, i)) Then
                ' Winterzeit, 1 Stunde dazurechnen
                datDate = DateAdd(DateInterval.Hour, 1, datDate)
            Else
                ' Sommerzeit, 2 Stunden dazurechnen
                datDate = DateAdd(DateInterval.Hour, 2, datDate)
            End If

        End If

    End Sub

    Private Function GetWochentag(ByVal datDate As Date) As String

        Return WeekdayName(Weekday(datDate, FirstDayOfWeek.Monday), False, FirstDayOfWeek.System)

    End Function

    Private Sub SyncClock(ByVal tStr As String, ByRef datDay As Date)

        ' Reads the first three characters and the last one as bytes, most significant first, so
        ' codes 1, 0, 0, 0 give 16777216 seconds; subtracting the constant rebases the count so
        ' DateAdd can start from 1/1/1990.
        NTPTime = Asc(Left(tStr, 1)) * 16777216.0 + Asc(Mid(tStr, 2, 1)) * 65536.0 + Asc(Mid(tStr, 3, 1)) * 256.0 + Asc(Right(tStr, 1))
        LngTimeFrom1990 = NTPTime - 2840140800
        datDay = DateAdd(DateInterval.Second, LngTimeFrom1990 + CInt(TimeDelay), #1/1/1990#)

    End Sub

    Private Sub mvarSocket_LineDate( _
        ByVal Value As String) Handles mvarSocket.LineDate

        Me.lineTimer = Value

    End Sub

End Class
