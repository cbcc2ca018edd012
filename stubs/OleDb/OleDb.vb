' Stand-in for System.Data.OleDb with the Jet/ACE providers (OleDbConnection, OleDbCommand,
' OleDbDataReader), which Mono does not implement: only the members the loggers call. An Access
' file (.mdb/.accdb) is an SQLite file here (read through Microsoft.Data.Sqlite); an Excel file
' (.xls/.xlsx, "Extended Properties=Excel ...") is read through NPOI, with "SELECT * FROM [Sheet$]"
' or "[Sheet$A1:B2]" and HDR=Yes/No as the providers take them.
' The types live in the top-level namespace OleDb, so the code's "OleDb.OleDbConnection" (reached
' through Imports System.Data) binds here; the same names in the global namespace (OleDbGlobal.vb)
' catch the bare "OleDbConnection" of files that import System.Data.OleDb.
Imports System.Data
Imports System.Data.Common
Imports System.IO
Imports System.Text.RegularExpressions
Imports Microsoft.Data.Sqlite
Imports NPOI.SS.UserModel
Imports NPOI.SS.Util

Namespace OleDb

    Public Class OleDbConnection
        Implements IDisposable

        Public Property ConnectionString As String = ""
        Friend Sqlite As SqliteConnection
        Friend ExcelBook As IWorkbook
        Friend HasHeader As Boolean = True

        Public Sub New()
        End Sub

        Public Sub New(connectionString As String)
            Me.ConnectionString = connectionString
        End Sub

        Public Sub Open()
            Dim b As New DbConnectionStringBuilder() With {.ConnectionString = ConnectionString}
            Dim source = If(b.ContainsKey("Data Source"), CStr(b("Data Source")), "").Trim().Trim("'"c)
            If Path.DirectorySeparatorChar <> "\"c AndAlso Not File.Exists(source) Then source = source.Replace("\"c, Path.DirectorySeparatorChar)
            ' A missing file raises FileNotFoundException here, while the Jet/ACE providers report
            ' it as an OleDbException.
            If Not File.Exists(source) Then Throw New FileNotFoundException("File not found: " & source, source)
            Dim ext = If(b.ContainsKey("Extended Properties"), CStr(b("Extended Properties")), "")
            If ext.IndexOf("Excel", StringComparison.OrdinalIgnoreCase) >= 0 Then
                HasHeader = Not Regex.IsMatch(ext, "HDR\s*=\s*No", RegexOptions.IgnoreCase)
                Using fs As New FileStream(source, FileMode.Open, FileAccess.Read, FileShare.ReadWrite)
                    ExcelBook = WorkbookFactory.Create(fs)
                End Using
            Else
                ' The database is opened read-only here, while the Jet/ACE providers open an
                ' Access file for writing unless the connection string asks otherwise.
                Sqlite = New SqliteConnection("Data Source=" & source & ";Mode=ReadOnly;Pooling=False")
                Sqlite.Open()
            End If
        End Sub

        Public Sub Close()
            Sqlite?.Dispose()
            Sqlite = Nothing
            ExcelBook = Nothing
        End Sub

        Public Sub Dispose() Implements IDisposable.Dispose
            Close()
        End Sub
    End Class

    Public Class OleDbCommand
        Implements IDisposable

        Private ReadOnly text As String
        Private ReadOnly conn As OleDbConnection

        Public Sub New(cmdText As String, connection As OleDbConnection)
            text = cmdText
            conn = connection
        End Sub

        ' First column of the first row; Nothing when there is no row, DBNull for an empty value.
        Public Function ExecuteScalar() As Object
            Dim r = ExecuteReader()
            Return If(r.Read(), r.GetValue(0), Nothing)
        End Function

        Public Function ExecuteReader() As OleDbDataReader
            Return ExecuteReader(CommandBehavior.Default)
        End Function

        Public Function ExecuteReader(behavior As CommandBehavior) As OleDbDataReader
            If conn Is Nothing OrElse (conn.Sqlite Is Nothing AndAlso conn.ExcelBook Is Nothing) Then Throw New InvalidOperationException("The connection is not open.")
            ' The whole result is read into a DataTable before the reader is returned, while the
            ' real providers fetch rows as Read advances.
            Dim table = If(conn.ExcelBook IsNot Nothing, ReadSheet(), ReadSql())
            Return New Global.OleDbDataReader(table, If((behavior And CommandBehavior.CloseConnection) <> 0, conn, Nothing))
        End Function

        Private Function ReadSql() As DataTable
            Dim t As New DataTable()
            Using c = conn.Sqlite.CreateCommand()
                c.CommandText = text
                Using r = c.ExecuteReader()
                    For i = 0 To r.FieldCount - 1
                        t.Columns.Add(UniqueName(t, r.GetName(i)), GetType(Object))
                    Next
                    While r.Read()
                        Dim vals(r.FieldCount - 1) As Object
                        r.GetValues(vals)
                        t.Rows.Add(vals)
                    End While
                End Using
            End Using
            Return t
        End Function

        ' "SELECT * FROM [Name$]" (the used area) or "[Name$B2:C5]"; a doubled "]]" stands for "]".
        Private Function ReadSheet() As DataTable
            ' Only the FROM part at the end is looked at. A column list is ignored and all columns
            ' come back, and a WHERE or ORDER BY after the bracket is refused, while the Excel
            ' provider runs such SQL over the sheet.
            Dim m = Regex.Match(text, "from\s*\[(.*)\$([A-Za-z]+\d+(?::[A-Za-z]+\d+)?)?\]\s*$", RegexOptions.IgnoreCase Or RegexOptions.Singleline)
            If Not m.Success Then Throw New NotSupportedException("Only SELECT * FROM [Sheet$] is supported: " & text)
            Dim sheet = conn.ExcelBook.GetSheet(m.Groups(1).Value.Replace("]]", "]"))
            If sheet Is Nothing Then Throw New ArgumentException("'" & m.Groups(1).Value & "$' is not a valid name.")
            Dim r0 = 0, c0 = 0, r1 = sheet.LastRowNum, c1 = -1
            If m.Groups(2).Success Then
                Dim parts = m.Groups(2).Value.Split(":"c)
                Dim a = New CellReference(parts(0)), z = New CellReference(parts(parts.Length - 1))
                r0 = a.Row : c0 = a.Col : r1 = z.Row : c1 = z.Col
            Else
                r0 = Math.Max(0, sheet.FirstRowNum)
                For i = r0 To r1
                    Dim row = sheet.GetRow(i)
                    If row IsNot Nothing Then c1 = Math.Max(c1, row.LastCellNum - 1)
                Next
            End If
            Dim t As New DataTable()
            For c = c0 To c1
                Dim name = "F" & (c - c0 + 1)
                If conn.HasHeader Then
                    Dim h = CellValue(sheet, r0, c)
                    If h IsNot DBNull.Value Then name = Convert.ToString(h)
                End If
                t.Columns.Add(UniqueName(t, name), GetType(Object))
            Next
            For i = If(conn.HasHeader, r0 + 1, r0) To r1
                Dim vals(c1 - c0) As Object
                For c = c0 To c1
                    vals(c - c0) = CellValue(sheet, i, c)
                Next
                t.Rows.Add(vals)
            Next
            Return t
        End Function

        Private Shared Function UniqueName(t As DataTable, name As String) As String
            Dim n = name, k = 1
            While t.Columns.Contains(n)
                n = name & k
                k += 1
            End While
            Return n
        End Function

        ' Numbers as Double, date cells as Date, text as String, empty cells as DBNull.
        Private Shared Function CellValue(sheet As ISheet, r As Integer, c As Integer) As Object
            Dim cell = sheet.GetRow(r)?.GetCell(c)
            If cell Is Nothing Then Return DBNull.Value
            Dim t = If(cell.CellType = CellType.Formula, cell.CachedFormulaResultType, cell.CellType)
            Select Case t
                Case CellType.Numeric
                    If DateUtil.IsCellDateFormatted(cell) Then Return cell.DateCellValue
                    Return cell.NumericCellValue
                Case CellType.String
                    Return If(cell.StringCellValue = "", CObj(DBNull.Value), cell.StringCellValue)
                Case CellType.Boolean
                    Return cell.BooleanCellValue
            End Select
            Return DBNull.Value
        End Function

        Public Sub Dispose() Implements IDisposable.Dispose
        End Sub
    End Class

    Public Class OleDbDataReader
        Implements IDisposable

        Private ReadOnly table As DataTable
        Private ReadOnly closeConn As OleDbConnection
        Private pos As Integer = -1

        Friend Sub New(table As DataTable, closeConnection As OleDbConnection)
            Me.table = table
            closeConn = closeConnection
        End Sub

        Public Function Read() As Boolean
            pos += 1
            Return pos < table.Rows.Count
        End Function

        Public Function GetValue(ordinal As Integer) As Object
            Return table.Rows(pos)(ordinal)
        End Function

        Default Public ReadOnly Property Item(ordinal As Integer) As Object
            Get
                Return GetValue(ordinal)
            End Get
        End Property

        ' The columns of the result, with the schema columns the callers read.
        Public Function GetSchemaTable() As DataTable
            Dim s As New DataTable("SchemaTable")
            s.Columns.Add("ColumnName", GetType(String))
            s.Columns.Add("ColumnOrdinal", GetType(Integer))
            s.Columns.Add("ColumnSize", GetType(Integer))
            s.Columns.Add("DataType", GetType(Type))
            s.Columns.Add("AllowDBNull", GetType(Boolean))
            s.Columns.Add("IsAutoIncrement", GetType(Boolean))
            s.Columns.Add("IsReadOnly", GetType(Boolean))
            s.Columns.Add("IsUnique", GetType(Boolean))
            For Each col As DataColumn In table.Columns
                Dim types = table.Rows.Cast(Of DataRow)().Select(Function(r) r(col)).Where(Function(v) v IsNot DBNull.Value).Select(Function(v) v.GetType()).Distinct().ToList()
                ' DataType is guessed from the row values (String when they are mixed or all
                ' empty) and ColumnSize is fixed at 255, while an Access provider reports each
                ' column's declared type and size.
                Dim dt = If(types.Count = 1, types(0), GetType(String))
                s.Rows.Add(col.ColumnName, col.Ordinal, 255, dt, True, False, False, False)
            Next
            Return s
        End Function

        Public Sub Close()
            closeConn?.Close()
        End Sub

        Public Sub Dispose() Implements IDisposable.Dispose
            Close()
        End Sub
    End Class

End Namespace
