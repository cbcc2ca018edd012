' Stands in for ADODB.Connection / ConnectionClass / Properties / Property (Microsoft ActiveX Data Objects, COM)
' over SQLite (Microsoft.Data.Sqlite): a Jet/ACE database file (.mdb) is an SQLite file here.
Imports System.Text

Namespace Global.ADODB
    Public Class Connection
        Public Property Provider As String = ""
        Public Property CursorLocation As CursorLocationEnum = CursorLocationEnum.adUseClient
        Public ReadOnly Property Properties As New Properties()
        Friend Db As SqliteConnection

        ' Open() takes Provider and Properties("Data Source"); Open(connStr) takes them from the string.
        Public Sub Open(Optional ConnectionString As String = "")
            Dim cs = JetSql.ParseConnStr(ConnectionString)
            Dim v As String = Nothing
            If cs.TryGetValue("Provider", v) Then Provider = v
            If cs.TryGetValue("Data Source", v) Then Properties("Data Source").Value = v
            JetSql.CheckProvider(Provider)
            Db = JetSql.OpenFile(CStr(Properties("Data Source").Value & ""))
        End Sub

        Public Sub Close()
            If Db Is Nothing Then Throw New InvalidOperationException("Operation is not allowed when the object is closed.")
            Db.Dispose() : Db = Nothing
        End Sub

        ' DROP TABLE etc. run as they are; a SELECT is only stepped once, so a missing table or field raises.
        Public Function Execute(CommandText As String) As Recordset
            Using cmd = JetSql.Command(Me, JetSql.Translate(CommandText))
                If Regex.IsMatch(CommandText, "^\s*select\b", RegexOptions.IgnoreCase) Then
                    Using r = cmd.ExecuteReader() : r.Read() : End Using
                Else
                    cmd.ExecuteNonQuery()
                End If
            End Using
            Return Nothing
        End Function
    End Class

    Public Class ConnectionClass
        Inherits Connection
    End Class

    Public Class Properties
        Private ReadOnly items As New Dictionary(Of String, [Property])(StringComparer.OrdinalIgnoreCase)
        ' Any name is accepted (Data Source, Autoincrement, Nullable, Description, Jet OLEDB:Allow Zero Length).
        Default Public ReadOnly Property Item(Index As Object) As [Property]
            Get
                Dim p As [Property] = Nothing
                If Not items.TryGetValue(CStr(Index), p) Then p = New [Property]() : items(CStr(Index)) = p
                Return p
            End Get
        End Property
    End Class

    Public Class [Property]
        Public Property Value As Object
    End Class

    ' The Jet-to-SQLite glue shared by ADODB, ADOX and JRO.
    Friend NotInheritable Class JetSql
        Friend Shared Function ParseConnStr(s As String) As Dictionary(Of String, String)
            Dim d As New Dictionary(Of String, String)(StringComparer.OrdinalIgnoreCase)
            For Each m As Match In Regex.Matches(s & "", "\s*([^=;]+?)\s*=\s*('[^']*'|""[^""]*""|[^;]*)\s*(;|$)")
                Dim v = m.Groups(2).Value.Trim()
                If v.Length >= 2 AndAlso (v(0) = "'"c OrElse v(0) = """"c) AndAlso v(v.Length - 1) = v(0) Then v = v.Substring(1, v.Length - 2)
                d(m.Groups(1).Value.Trim()) = v
            Next
            Return d
        End Function

        Friend Shared Sub CheckProvider(p As String)
            If p <> "" AndAlso p.IndexOf("Jet", StringComparison.OrdinalIgnoreCase) < 0 AndAlso p.IndexOf("ACE.OLEDB", StringComparison.OrdinalIgnoreCase) < 0 Then
                Throw New NotSupportedException("The database provider '" & p & "' is not available on this platform; only Microsoft Jet/ACE databases can be opened here.")
            End If
        End Sub

        Friend Shared Function DataSource(connStr As String) As String
            Dim cs = ParseConnStr(connStr), v As String = Nothing
            If cs.TryGetValue("Provider", v) Then CheckProvider(v)
            If Not cs.TryGetValue("Data Source", v) Then Throw New ArgumentException("No Data Source in '" & connStr & "'.")
            Return v
        End Function

        ' Mode=ReadWrite: a missing file is an error, as in Jet; no pooling, so the file is closed with the connection.
        Friend Shared Function OpenFile(path As String) As SqliteConnection
            Dim b As New SqliteConnectionStringBuilder With {.DataSource = ResolvePath(path), .Mode = SqliteOpenMode.ReadWrite, .Pooling = False, .DefaultTimeout = 30}
            Dim c As New SqliteConnection(b.ToString())
            c.Open()
            Return c
        End Function

        ' Windows path to a real path: \ becomes /, and each segment is matched without regard to case
        ' (MONO_IOMAP does not reach the native sqlite3_open).
        Friend Shared Function ResolvePath(p As String) As String
            p = (p & "").Trim().Replace("\"c, "/"c)
            If p = "" Then Throw New ArgumentException("No Data Source given.")
            Dim parts = IO.Path.GetFullPath(p).Split("/"c)
            Dim cur = "/"
            For Each s In parts.Where(Function(x) x <> "")
                Dim hit As String = Nothing
                If Directory.Exists(cur) Then
                    Dim names = Directory.GetFileSystemEntries(cur).Select(Function(e) IO.Path.GetFileName(e)).ToList()
                    hit = If(names.FirstOrDefault(Function(n) n = s), names.FirstOrDefault(Function(n) String.Equals(n, s, StringComparison.OrdinalIgnoreCase)))
                End If
                cur = IO.Path.Combine(cur, If(hit, s))
            Next
            Return cur
        End Function

        Friend Shared Function Command(cn As Connection, sql As String) As SqliteCommand
            If cn Is Nothing OrElse cn.Db Is Nothing Then Throw New InvalidOperationException("Operation is not allowed when the object is closed.")
            Dim cmd = cn.Db.CreateCommand()
            cmd.CommandText = sql
            Return cmd
        End Function

        ' Jet's & (outside quotes and brackets) becomes ||; a table name that starts with a digit gets brackets.
        Friend Shared Function Translate(sql As String) As String
            Dim sb As New StringBuilder(), q As Char = ChrW(0)
            For Each ch In sql
                If q <> ChrW(0) Then
                    sb.Append(ch) : If ch = q Then q = ChrW(0)
                ElseIf ch = "'"c OrElse ch = """"c OrElse ch = "["c Then
                    sb.Append(ch) : q = If(ch = "["c, "]"c, ch)
                ElseIf ch = "&"c Then
                    sb.Append("||")
                Else
                    sb.Append(ch)
                End If
            Next
            Return Regex.Replace(sb.ToString(), "(\bFROM\s+)([0-9][^\s\[\],;()]*)", "$1[$2]", RegexOptions.IgnoreCase)
        End Function

        ' Read: integers as Integer where they fit (Jet's Long), DATETIME text as Date (read as Jet reads
        ' date text: in the user's culture, so the reports' dd.MM.yyyy keeps its day and month).
        Friend Shared Function FromDb(v As Object, decl As String) As Object
            If TypeOf v Is Long AndAlso CLng(v) >= Integer.MinValue AndAlso CLng(v) <= Integer.MaxValue Then Return CInt(v)
            Dim dt As Date
            If TypeOf v Is String AndAlso (decl.Contains("DATE") OrElse decl.Contains("TIME")) AndAlso
               Date.TryParse(CStr(v), Globalization.CultureInfo.CurrentCulture, Globalization.DateTimeStyles.None, dt) Then Return dt
            Return v
        End Function

        ' Write: Nothing is Null; anything into a text column goes through CStr (True becomes "True").
        Friend Shared Function ToDb(v As Object, decl As String) As Object
            If v Is Nothing OrElse TypeOf v Is DBNull Then Return DBNull.Value
            If TypeOf v Is String Then Return v
            If decl = "" OrElse decl.Contains("CHAR") OrElse decl.Contains("TEXT") OrElse decl.Contains("CLOB") Then Return CStr(v)
            Return v
        End Function
    End Class
End Namespace
