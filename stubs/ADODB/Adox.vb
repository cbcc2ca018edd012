' Stands in for ADOX (Microsoft ADO Ext. for DDL and Security, COM): Catalog / CatalogClass / Tables / Table / Columns / Column
' over SQLite. Text columns are created COLLATE NOCASE, so they compare without case as in Jet.
Imports ADODB

Namespace Global.ADOX
    Public Class Catalog
        Private cn As Connection
        Public Property ActiveConnection As Object
            Get
                Return cn
            End Get
            Set(value As Object)
                cn = TryCast(value, Connection)
            End Set
        End Property
        Public ReadOnly Property Tables As Tables
            Get
                Return New Tables(Me)
            End Get
        End Property
        Friend Sub Run(sql As String)
            Using cmd = JetSql.Command(cn, sql) : cmd.ExecuteNonQuery() : End Using
        End Sub
        Friend Function Scalar(sql As String, p As String) As Object
            Using cmd = JetSql.Command(cn, sql)
                cmd.Parameters.AddWithValue("$p", p)
                Return cmd.ExecuteScalar()
            End Using
        End Function
    End Class

    Public Class CatalogClass
        Inherits Catalog
    End Class

    Public Class Tables
        Private ReadOnly cat As Catalog
        Friend Sub New(cat As Catalog)
            Me.cat = cat
        End Sub
        ' The table of that name (any case) in the database; a missing one raises.
        Default Public ReadOnly Property Item(Index As Object) As Table
            Get
                Dim n = cat.Scalar("SELECT name FROM sqlite_master WHERE type = 'table' AND name = $p COLLATE NOCASE", CStr(Index))
                If n Is Nothing Then Throw New ArgumentException("Item cannot be found in the collection corresponding to the requested name or ordinal.")
                Return New Table With {.Name = CStr(n), .ParentCatalog = cat, .Exists = True}
            End Get
        End Property
        ' CREATE TABLE from the columns collected on a new Table.
        Public Sub Append(Item As Object)
            Dim t = CType(Item, Table)
            cat.Run("CREATE TABLE [" & t.Name & "] (" & String.Join(", ", t.Columns.List.Select(Function(c) c.Sql())) & ")")
            t.ParentCatalog = cat : t.Exists = True
        End Sub
    End Class

    Public Class Table
        Public Property Name As String
        Public Property ParentCatalog As Catalog
        Friend Exists As Boolean
        Private cols As Columns
        Public ReadOnly Property Columns As Columns
            Get
                If cols Is Nothing Then cols = New Columns(Me)
                Return cols
            End Get
        End Property
    End Class

    Public Class Columns
        Private ReadOnly tbl As Table
        Friend ReadOnly List As New List(Of Column)
        Friend Sub New(tbl As Table)
            Me.tbl = tbl
        End Sub
        Default Public ReadOnly Property Item(Index As Object) As Column
            Get
                Dim c = List.FirstOrDefault(Function(x) String.Equals(x.Name, CStr(Index), StringComparison.OrdinalIgnoreCase))
                If c Is Nothing AndAlso tbl.Exists AndAlso tbl.ParentCatalog.Scalar("SELECT name FROM pragma_table_info('" & tbl.Name.Replace("'", "''") & "') WHERE name = $p COLLATE NOCASE", CStr(Index)) IsNot Nothing Then c = New Column With {.Name = CStr(Index)}
                If c Is Nothing Then Throw New ArgumentException("Item cannot be found in the collection corresponding to the requested name or ordinal.")
                Return c
            End Get
        End Property
        ' On an existing table: ALTER TABLE ADD COLUMN; on a new one the column waits for Tables.Append.
        ' A Column object brings its own Type and DefinedSize, as in ADOX.
        Public Sub Append(Item As Object, Optional Type As DataTypeEnum = DataTypeEnum.adVarWChar, Optional DefinedSize As Integer = 0)
            Dim c = TryCast(Item, Column)
            If c Is Nothing Then c = New Column With {.Name = CStr(Item), .Type = Type, .DefinedSize = DefinedSize}
            If tbl.Exists Then tbl.ParentCatalog.Run("ALTER TABLE [" & tbl.Name & "] ADD COLUMN " & c.Sql())
            List.Add(c)
        End Sub
        Public Sub Delete(Item As Object)
            If tbl.Exists Then tbl.ParentCatalog.Run("ALTER TABLE [" & tbl.Name & "] DROP COLUMN [" & CStr(Item) & "]")
            List.RemoveAll(Function(x) String.Equals(x.Name, CStr(Item), StringComparison.OrdinalIgnoreCase))
        End Sub
    End Class

    ' CreateObject("ADOX.Column") finds this class by its ProgId (and by its full name).
    <Runtime.InteropServices.ProgId("ADOX.Column")>
    Public Class Column
        Public Property Name As String
        Public Property Type As DataTypeEnum = DataTypeEnum.adVarWChar
        Public Property DefinedSize As Integer
        Public Property ParentCatalog As Catalog
        ' Autoincrement is honoured; Description, Nullable and "Jet OLEDB:Allow Zero Length" are accepted and ignored.
        Public ReadOnly Property Properties As New ADODB.Properties()

        Friend Function Sql() As String
            If CBool(If(Properties("Autoincrement").Value, False)) Then Return "[" & Name & "] INTEGER PRIMARY KEY AUTOINCREMENT"
            Select Case Type
                Case DataTypeEnum.adInteger : Return "[" & Name & "] INTEGER"
                Case DataTypeEnum.adDate : Return "[" & Name & "] DATETIME"
                Case DataTypeEnum.adLongVarWChar : Return "[" & Name & "] TEXT COLLATE NOCASE"
                Case Else : Return "[" & Name & "] VARCHAR(" & If(DefinedSize > 0, DefinedSize, 255) & ") COLLATE NOCASE"
            End Select
        End Function
    End Class
End Namespace
