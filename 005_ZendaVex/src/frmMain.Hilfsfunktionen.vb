' Collects general helper routines for the main form: a WOW64 check, conversion of date strings
' between cultures, finding and acting on running processes by file name, opening ADODB
' recordsets, date and string utilities, ListView selection and a file-lock test. The helpers do
' not depend on each other and keep no shared fields. The only shared state they touch is the
' current thread's culture, which ConvertDateTimeToCulture switches for the length of one call and
' then restores. The controls at the top are declared WithEvents so that Handles clauses can bind
' their events.
Imports System.Runtime.InteropServices
Imports System.Data.OleDb
Imports System.Globalization
Imports System.IO
Imports System.Threading
Imports VB = Microsoft.VisualBasic
Imports ADODB

Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

    Friend WithEvents Label151 As System.Windows.Forms.Label
    Friend WithEvents txSBW4FaktorXL As System.Windows.Forms.TextBox
    Friend WithEvents Label152 As System.Windows.Forms.Label
    Friend WithEvents txSBW4ParNameHöhenstandXL As System.Windows.Forms.TextBox
    Friend WithEvents Label153 As System.Windows.Forms.Label
    Friend WithEvents ProgressBarSB As System.Windows.Forms.ProgressBar
    Friend WithEvents btStopSB As System.Windows.Forms.Button
    Friend WithEvents ckDatumUSFormat As System.Windows.Forms.CheckBox
    Friend WithEvents Label36 As System.Windows.Forms.Label
    Friend WithEvents Label129 As System.Windows.Forms.Label
    Friend WithEvents txSBW4BUm As System.Windows.Forms.TextBox
    Friend WithEvents txSBW4ParNameBUNiveau As System.Windows.Forms.TextBox
    Friend WithEvents lbmcm3 As System.Windows.Forms.Label
    Friend WithEvents txSBW4KUm As System.Windows.Forms.TextBox
    Friend WithEvents Label127 As System.Windows.Forms.Label
    Friend WithEvents txSBW4ParNameKUNiveau As System.Windows.Forms.TextBox
    Friend WithEvents lbmcm2 As System.Windows.Forms.Label
    Friend WithEvents Label105 As System.Windows.Forms.Label
    Friend WithEvents Label142 As System.Windows.Forms.Label
    Friend WithEvents Label141 As System.Windows.Forms.Label
    Friend WithEvents Label154 As System.Windows.Forms.Label
    Friend WithEvents txSBW4ParNameBUNiveauXL As System.Windows.Forms.TextBox
    Friend WithEvents txSBW4ParNameKUNiveauXL As System.Windows.Forms.TextBox
    Friend WithEvents Label157 As System.Windows.Forms.Label
    Friend WithEvents Label158 As System.Windows.Forms.Label
    Friend WithEvents Label155 As System.Windows.Forms.Label
    Friend WithEvents Label156 As System.Windows.Forms.Label
    Friend WithEvents Label159 As System.Windows.Forms.Label
    Friend WithEvents lbCSV4_123 As System.Windows.Forms.Label
    Friend WithEvents pbcsv4_V3 As System.Windows.Forms.PictureBox
    Friend WithEvents pbcsv4_V2 As System.Windows.Forms.PictureBox
    Friend WithEvents pbcsv4_V1 As System.Windows.Forms.PictureBox
    Friend WithEvents pbCSV4_V23 As System.Windows.Forms.PictureBox
    Friend WithEvents cbImmerXTageRuckwirkend As System.Windows.Forms.CheckBox
    Friend WithEvents tbImmerXTageRuckwirkend As System.Windows.Forms.TextBox
    Friend WithEvents Label160 As System.Windows.Forms.Label
    Friend WithEvents cbLoggerKeinHinweisBeimBeenden As System.Windows.Forms.CheckBox
    Friend WithEvents Label162 As System.Windows.Forms.Label
    Friend WithEvents Label161 As System.Windows.Forms.Label
    Friend WithEvents cb1000erPunkt As System.Windows.Forms.CheckBox

#Region "Allgemeine Instanzvariablen"
    ''' <summary>
    ''' Returns True only when IsWow64Process succeeds and reports the current process as running
    ''' under WOW64. OS versions below 5.1 return False without making the call, and so does a
    ''' failed call, instead of returning an unset retVal.
    ''' </summary>
    Public Shared Function InternalCheckIsWow64() As Boolean
        If ((Environment.OSVersion.Version.Major = 5) AndAlso (Environment.OSVersion.Version.Minor >= 1)) OrElse (Environment.OSVersion.Version.Major >= 6) Then
            ' Using disposes the Process object once its handle has been queried.
            Using p As Process = Process.GetCurrentProcess()
                Dim retVal As Boolean
                If Not IsWow64Process(p.Handle, retVal) Then
                    Return False
                End If
                Return retVal
            End Using
        Else
            Return False
        End If
    End Function
    ''' <summary>
    ''' Parses the text with the input culture and returns it in the output culture's default
    ''' pattern, for example "31.12.2020 13:05" from "de-DE" to "en-US" gives "12/31/2020 1:05:00
    ''' PM". Text that cannot be parsed throws a FormatException to the caller, and the Finally
    ''' block still restores the culture.
    ''' </summary>
    Friend Function ConvertDateTimeToCulture(sDateTime As String, NameInputCulture As String, NameOutputCulture As String) As String
        Dim input As DateTime
        Dim inputFormat As New System.Globalization.CultureInfo(NameInputCulture)
        Dim outputFormat As CultureInfo = CultureInfo.CreateSpecificCulture(NameOutputCulture)
        Dim aktExecutionFormat As CultureInfo = System.Globalization.CultureInfo.CurrentCulture
        Try
        System.Threading.Thread.CurrentThread.CurrentCulture = inputFormat
        input = DateTime.Parse(sDateTime, inputFormat, DateTimeStyles.NoCurrentDateDefault) 'Falls die Eingabe kein Datum enthält, Eingabe 1.1.0001 
        ' ToString() without arguments formats with the current culture, so this switch is what
        ' makes the result follow NameOutputCulture.
        System.Threading.Thread.CurrentThread.CurrentCulture = outputFormat
        ConvertDateTimeToCulture = input.ToString()
        Finally
        System.Threading.Thread.CurrentThread.CurrentCulture = aktExecutionFormat 'wieder zurücksetzen ohne diese Zeile läuft das Logger nur bist zum nächsten Datumswechsel
        End Try
    End Function
    ''' <summary>
    ''' Walks all processes and compares each main-module path, lowercased, with sFilename. The
    ''' first match gets nAction and returns True. If that action throws, the function returns False
    ''' at once and no further processes are checked. If nothing matches, the unassigned result
    ''' stays False.
    ''' </summary>
    Public Function IsAppRunning(sFilename As String, Optional ByVal bCompareFullPath As Boolean = False, Optional ByVal nAction As eActionState = eActionState.DoNothing) As Boolean
        Dim bRunning As Boolean
        For Each ps As Process In Process.GetProcesses()
            ' Reading MainModule can throw for processes whose modules cannot be inspected, and
            ' the empty Catch below skips those processes.
            Try
                'Get name of other instance
                Dim RemoteProcessFileName As String = ps.MainModule.FileName.ToLower()
                If bCompareFullPath Then
                    bRunning = RemoteProcessFileName = sFilename.ToLower
                Else
                    ' Matches any path containing a backslash followed by the name, so
                    ' "logger.exe" finds "c:\tools\logger.exe" no matter which folder it is in.
                    bRunning = RemoteProcessFileName.IndexOf("\" + sFilename.ToLower) > 0
                End If
                'Test if matched name or not   
                If bRunning Then
                    Try
                        If nAction = eActionState.DoActivate Then
                            ' AppActivate looks for the window by its title, so a process with an
                            ' empty main window title can throw here.
                            AppActivate(ps.MainWindowTitle)

                        ElseIf nAction = eActionState.DoClose Then
                            ps.CloseMainWindow()

                        ElseIf nAction = eActionState.DoKill Then
                            ps.Kill()
                        End If

                        IsAppRunning = True
                        Exit Function
                    Catch ex As Exception
                        IsAppRunning = False
                        Exit Function
                    End Try
                End If

            Catch ex As Exception
            End Try
        Next
    End Function
    ''' <summary>
    ''' True when Argument equals one whole command-line element. The comparison is case-sensitive,
    ''' and element 0 is the program path.
    ''' </summary>
    Private Shared Function ReadProcessArguments(ByVal Argument As String) As Boolean
        Dim CmdLine() As String = System.Environment.GetCommandLineArgs

        If CmdLine.Contains(Argument) Then
            Return True
        End If
        Return False
    End Function
    ''Default parameters are supported.
    Public Function dbOpenRs(oConn As ADODB.Connection, sSQL As String, Optional ByVal CursorType As ADODB.CursorTypeEnum = ADODB.CursorTypeEnum.adOpenDynamic, Optional ByVal LockType As ADODB.LockTypeEnum = ADODB.LockTypeEnum.adLockOptimistic, Optional ByVal CursorLocation As ADODB.CursorLocationEnum = ADODB.CursorLocationEnum.adUseClient) As ADODB.Recordset
        ' CursorLocation is set before Open because ADO only accepts it on a closed recordset. The
        ' caller owns the returned recordset and has to close it.
        Dim rs As New ADODB.Recordset
        With rs
            .CursorLocation = CursorLocation
            .Open(sSQL, oConn, CursorType, LockType)
        End With
        Return rs
    End Function
    Public Function dbOpenRsTBL(oConn As ADODB.Connection, sSQL As String, Optional ByVal CursorType As ADODB.CursorTypeEnum = ADODB.CursorTypeEnum.adOpenDynamic, Optional ByVal LockType As ADODB.LockTypeEnum = ADODB.LockTypeEnum.adLockOptimistic, Optional ByVal CursorLocation As ADODB.CursorLocationEnum = ADODB.CursorLocationEnum.adUseClient) As ADODB.Recordset
        ' When "select" appears nowhere in the text (case-insensitive), the text is taken as a
        ' table name, so "Messwerte" becomes "SELECT * FROM Messwerte".
        If InStr(1, sSQL, "select", CompareMethod.Text) = 0 Then 'keinen SQL Ausdruck erhalten, daher Statement erzeugen
            sSQL = "SELECT * FROM " & sSQL
        End If
        Dim rs As New ADODB.Recordset
        With rs
            .CursorLocation = CursorLocation
            .Open(sSQL, oConn, CursorType, LockType)

        End With
        Return rs
    End Function
    Private Function DaysInMonth(ByVal datum As Date) As Integer
        ' Day 0 of the next month rolls back to the last day of this month. For 15 Feb 2024,
        ' DateSerial(2024, 3, 0) is 29 Feb 2024, and "dd" yields "29", which becomes 29. Month 13
        ' rolls over into January, so December gives 31.
        Return Format(DateSerial(Year(datum), Month(datum) + 1, 0), "dd")
    End Function
    ''' <summary>
    ''' Zaehlt wie oft ein String innerhalb eines Strings vorhanden ist
    ''' </summary>
    Public Function CountStrings(ByVal longstring As String, ByVal target As String) As Integer
        Dim pointer As Integer
        Dim targetCount As Integer

        ' InStr is 1-based and returns 0 when nothing is found, so the search starts at 1.
        pointer = 1

        Do While InStr(pointer, longstring, target) <> 0
            ' Moving only one character past the start of each match counts overlapping hits: "aa"
            ' in "aaaa" counts 3.
            pointer = InStr(pointer, longstring, target) + 1
            targetCount = targetCount + 1
        Loop

        Return targetCount


    End Function
    Public Sub LV_SelectFocus(ByVal ListView As ListView, ByVal Index As Integer, Optional ByVal RemoveSelection As Boolean = True)
        With ListView
            ' The index is clamped into range. On an empty list it ends up at -1, so only the
            ' optional clearing happens.
            If Index < 0 Then Index = 0
            If Index > .Items.Count - 1 Then Index = .Items.Count - 1
            If RemoveSelection Then
                .SelectedItems.Clear()
            End If

            ' This guard is what keeps an empty list from being indexed.
            If Index >= 0 AndAlso Index < ListView.Items.Count Then
                With .Items(Index)
                    .Selected = True
                    .EnsureVisible()
                    .Focused = True
                End With
            End If
        End With
    End Sub
    ''' <summary>
    ''' Opening for read/write with FileShare.None fails while another handle is open. Any exception
    ''' counts as in use, including a missing file or denied access.
    ''' </summary>
    Public Function ISFileInUse(ByVal fullFilePath As String) As Boolean 'True = File wird benutzt
        Try
            Dim FileStream As New FileStream(fullFilePath, FileMode.Open, FileAccess.ReadWrite, FileShare.None)
            FileStream.Close()
            ISFileInUse = False
        Catch ex As Exception
            ISFileInUse = True
        End Try
    End Function

    ''' <summary>
    ''' Prueft, ob der String eine reine Zeitangabe ohne Datum ist
    ''' </summary>
    Public Function isTime(ByVal zuPruefenderString As String) As Boolean
        Dim Token As Char
        Dim i As Integer
        Dim Result As Boolean
        Result = False
        i = 0
        ' Text that IsDate rejects leaves the unassigned result as False.
        If IsDate(zuPruefenderString) = False Then
            ' Wenn keine Zeitangabe wird abgebrochen
            Exit Function
        End If
        For Each Token In zuPruefenderString
            If Token = ":" Then
                i = i + 1    ' Anzahl der Trennzeichen zaehlen
            End If
        Next Token
        ' Sorts the text by length and colon count: "13:05:00" (8 characters, 2 colons) is True,
        ' "31.12.2020 13:05" (16 characters) is False, and a 9-character text with a colon falls
        ' to Else and is False.
        If Len(zuPruefenderString) >= 10 And i > 0 Then  'Datum & Zeit
            Result = False   ' Datumsangabe und/oder keine Zeitangabe
        ElseIf Len(zuPruefenderString) <= 8 And i > 0 Then  ' Zeit
            Result = True
        ElseIf Len(zuPruefenderString) >= 8 And i = 0 Then  ' Nur Datum
            Result = False
        Else
            Result = False
        End If
        isTime = Result
    End Function
    ''' <summary>
    ''' The first space-separated token sets the day. Each following token that parses as a TimeSpan
    ''' adds that time of day to the current day. A token that only parses as a date switches the
    ''' day. "2021-02-01 08:00 12:30 2021-02-02 09:15" gives three values, two on the first day and
    ''' one on the second. Parsing uses the current culture.
    ''' </summary>
    Private Function Dates(s As String) As List(Of DateTime)
        Dim parts As String() = s.Split(" "c)
        Dim values As New List(Of DateTime)
        Dim day As Date = DateTime.Parse(parts(0)).Date
        For i As Integer = 1 To parts.Count() - 1
            Dim t As TimeSpan
            Dim d As Date
            If TimeSpan.TryParse(parts(i), t) Then
                values.Add(day.Add(t))
            ElseIf DateTime.TryParse(parts(i), d) Then
                day = d.Date
            Else
                ' Any other token stops the whole parse, and so does an empty token from two
                ' spaces in a row.
                Throw New ArgumentException("invalif input")
            End If
        Next
        Return values
    End Function
    'Returns the text after the first character of the first startchar up to the last endchar.
    Public Shared Function Middle(ByVal str As String, ByVal startchar As String, ByVal endchar As String) As String
        Dim startIndex As String
        startIndex = (str.IndexOf(startchar)) + 1
        Dim endIndex As Integer
        endIndex = str.LastIndexOf(endchar)
        ' For "[abc]" with "[" and "]", start is 1 and the last "]" is at 4, so Substring(1, 3)
        ' returns "abc". A missing startchar starts at 0. An endchar located before the start
        ' gives a negative length, and Substring throws.
        Return str.Substring(CInt(startIndex), CInt(endIndex - CDbl(startIndex)))
    End Function
#End Region

End Class
