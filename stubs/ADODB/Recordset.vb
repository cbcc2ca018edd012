' Stands in for ADODB.Recordset / Fields / Field (Microsoft ActiveX Data Objects, COM) over SQLite:
' a client cursor that reads all rows at Open and writes each change back at once (immediate update).
Namespace Global.ADODB
    Public Class Recordset
        Friend Class Row
            Public Values() As Object
            Public RowId As Long
            Public IsNew, Deleted As Boolean
            Public Changed As New HashSet(Of Integer)
        End Class
        ' The rows, shared with clones.
        Friend Class Data
            Public Cn As Connection, Table As String, Names() As String, Decl() As String
            Public Rows As New List(Of Row), Edit As Row
        End Class

        Private d As Data
        Private pos As Integer
        ''' <summary>
        ''' The default here is a client cursor, and nothing in the stub reads this property. ADO's
        ''' Recordset defaults CursorLocation to adUseServer.
        ''' </summary>
        Public Property CursorLocation As CursorLocationEnum = CursorLocationEnum.adUseClient

        ' Source: a SELECT or a bare table name. A single-table SELECT without DISTINCT/GROUP BY/JOIN is updatable.
        Public Sub Open(Source As Object, ActiveConnection As Object, Optional CursorType As CursorTypeEnum = CursorTypeEnum.adOpenDynamic,
                        Optional LockType As LockTypeEnum = LockTypeEnum.adLockOptimistic, Optional Options As Integer = CommandTypeEnum.adCmdUnspecified)
            ' CursorType, LockType and Options are ignored. A recordset opened with adLockReadOnly
            ' can still be updated whenever the SQL is a plain single-table SELECT, whereas ADO
            ' refuses changes under a read-only lock.
            Dim cn = TryCast(ActiveConnection, Connection)
            Dim sql = CStr(Source).Trim()
            If Not Regex.IsMatch(sql, "^select\b", RegexOptions.IgnoreCase) Then sql = "SELECT * FROM [" & sql.Trim("["c, "]"c) & "]"
            sql = JetSql.Translate(sql)
            Dim nd As New Data With {.Cn = cn}
            Dim m = Regex.Match(sql, "^select\s+(?!distinct\b)(.*?)\s+from\s+(\[[^\]]+\]|[^\s,;()\[]+)(?<rest>.*)$", RegexOptions.IgnoreCase Or RegexOptions.Singleline)
            If m.Success AndAlso Not Regex.IsMatch(m.Groups("rest").Value, "^\s*,|\bjoin\b|\bgroup\s+by\b|\bunion\b", RegexOptions.IgnoreCase) Then
                nd.Table = m.Groups(2).Value.Trim("["c, "]"c)
                Try
                    Read(nd, Regex.Replace(sql, "^select\s+", "SELECT _rowid_ AS [__rowid], ", RegexOptions.IgnoreCase))
                Catch ex As SqliteException When ex.Message.Contains("_rowid_")
                    nd.Table = Nothing   ' a view: read-only
                End Try
            End If
            If nd.Table Is Nothing Then Read(nd, sql)
            d = nd : pos = 0
        End Sub

        Private Shared Sub Read(nd As Data, sql As String)
            Using cmd = JetSql.Command(nd.Cn, sql), r = cmd.ExecuteReader()
                Dim off = If(nd.Table Is Nothing, 0, 1), n = r.FieldCount - off
                ReDim nd.Names(n - 1) : ReDim nd.Decl(n - 1)
                For i = 0 To n - 1
                    nd.Names(i) = r.GetName(i + off)
                    Try : nd.Decl(i) = (r.GetDataTypeName(i + off) & "").ToUpperInvariant() : Catch : nd.Decl(i) = "" : End Try
                Next
                While r.Read()
                    Dim row As New Row With {.RowId = If(off = 1, r.GetInt64(0), 0)}
                    ReDim row.Values(n - 1)
                    For i = 0 To n - 1 : row.Values(i) = JetSql.FromDb(r.GetValue(i + off), nd.Decl(i)) : Next
                    nd.Rows.Add(row)
                End While
            End Using
        End Sub

        Private ReadOnly Property OpenData As Data
            Get
                If d Is Nothing Then Throw New InvalidOperationException("Operation is not allowed when the object is closed.")
                Return d
            End Get
        End Property

        ' A pending edit or AddNew is discarded, as when ADO's recordset is released.
        Public Sub Close()
            ' Here a pending edit or new row is dropped without being saved. ADO's Close raises an
            ' error while an edit is in progress in immediate update mode.
            OpenData.Edit = Nothing : d = Nothing
        End Sub

        Public Function Clone(Optional LockType As LockTypeEnum = LockTypeEnum.adLockUnspecified) As Recordset
            ' LockType is ignored, so a clone asked for with adLockReadOnly stays updatable. In
            ' ADO such a clone is read-only.
            Return New Recordset With {.d = OpenData, .pos = pos}
        End Function

        Public ReadOnly Property Fields As Fields
            Get
                Return New Fields(Me)
            End Get
        End Property
        ' rs("x") is rs.Fields("x").
        Default Public ReadOnly Property Item(Index As Object) As Field
            Get
                Return Fields(Index)
            End Get
        End Property

        Public ReadOnly Property EOF As Boolean
            Get
                Return pos >= OpenData.Rows.Count
            End Get
        End Property
        Public ReadOnly Property BOF As Boolean
            Get
                Return pos < 0 OrElse OpenData.Rows.Count = 0
            End Get
        End Property
        Public ReadOnly Property RecordCount As Integer
            Get
                Return OpenData.Rows.Where(Function(r) Not r.Deleted).Count()
            End Get
        End Property

        Private Function Live(i As Integer, stp As Integer) As Integer
            While i >= 0 AndAlso i < d.Rows.Count AndAlso d.Rows(i).Deleted : i += stp : End While
            Return Math.Max(-1, Math.Min(i, d.Rows.Count))
        End Function
        Private Shared Function NoCurrent() As Exception
            Return New InvalidOperationException("Either BOF or EOF is True, or the current record has been deleted. Requested operation requires a current record.")
        End Function

        Public Sub MoveFirst()
            Commit() : If RecordCount = 0 Then Throw NoCurrent()
            pos = Live(0, 1)
        End Sub
        Public Sub MoveLast()
            Commit() : If RecordCount = 0 Then Throw NoCurrent()
            pos = Live(d.Rows.Count - 1, -1)
        End Sub
        Public Sub MoveNext()
            Commit() : If EOF Then Throw NoCurrent()
            pos = Live(pos + 1, 1)
        End Sub
        Public Sub MovePrevious()
            Commit() : If BOF Then Throw NoCurrent()
            pos = Live(pos - 1, -1)
        End Sub
        ''' <summary>
        ''' Start is ignored, so moves always count from the current row. ADO can count from a
        ''' bookmark given here.
        ''' </summary>
        Public Sub Move(NumRecords As Integer, Optional Start As Object = Nothing)
            Commit()
            For k = 1 To Math.Abs(NumRecords) : pos = Live(pos + Math.Sign(NumRecords), Math.Sign(NumRecords)) : Next
        End Sub

        ' Criteria: Field op 'value' with op = <> < > <= >= LIKE; text compares without case. No match ends at EOF (BOF backwards).
        Public Sub Find(Criteria As String, Optional SkipRecords As Integer = 0, Optional SearchDirection As SearchDirectionEnum = SearchDirectionEnum.adSearchForward, Optional Start As Object = Nothing)
            Commit()
            Dim m = Regex.Match(Criteria, "^\s*\[?(?<f>[^\]=<>!]+?)\]?\s*(?<op><>|<=|>=|=|<|>|\blike\b)\s*(?<v>.*?)\s*$", RegexOptions.IgnoreCase Or RegexOptions.Singleline)
            If Not m.Success Then Throw New ArgumentException("Find criteria not understood: " & Criteria)
            Dim idx = IndexOf(m.Groups("f").Value.Trim()), op = m.Groups("op").Value.ToUpperInvariant(), v = m.Groups("v").Value
            If v.StartsWith("'") OrElse v.StartsWith("#") Then v = v.Substring(1, v.Length - If(v.Length > 1 AndAlso v.EndsWith(v(0)), 2, 1)).Replace("''", "'")
            Dim stp = If(CInt(SearchDirection) = -1, -1, 1)
            ' Start is ignored, so the search always begins at the current row plus SkipRecords.
            ' ADO can begin at a bookmark instead.
            Dim i = Math.Max(pos, 0) + SkipRecords * stp
            While i >= 0 AndAlso i < d.Rows.Count
                If Not d.Rows(i).Deleted AndAlso Matches(d.Rows(i).Values(idx), op, v) Then pos = i : Return
                i += stp
            End While
            pos = If(stp = -1, -1, d.Rows.Count)
        End Sub

        Private Shared Function Matches(val As Object, op As String, v As String) As Boolean
            If val Is Nothing OrElse TypeOf val Is DBNull Then Return False
            Dim s = CStr(val)
            If op = "LIKE" Then
                Dim pat = String.Concat(v.Select(Function(x) If(x = "*"c OrElse x = "%"c, ".*", If(x = "_"c, ".", Regex.Escape(x.ToString())))))
                Return Regex.IsMatch(s, "^" & pat & "$", RegexOptions.IgnoreCase Or RegexOptions.Singleline)
            End If
            Dim b As Double, c As Integer
            If Not TypeOf val Is String AndAlso Not TypeOf val Is Date AndAlso Double.TryParse(v, Globalization.NumberStyles.Float, Globalization.CultureInfo.InvariantCulture, b) Then
                c = CDbl(val).CompareTo(b)
            Else
                c = String.Compare(s, v, StringComparison.CurrentCultureIgnoreCase)
            End If
            Select Case op
                Case "=" : Return c = 0
                Case "<>" : Return c <> 0
                Case "<" : Return c < 0
                Case ">" : Return c > 0
                Case "<=" : Return c <= 0
                Case Else : Return c >= 0
            End Select
        End Function

        ''' <summary>
        ''' FieldList and Values are ignored, and the new row stays all DBNull until its fields are
        ''' set. ADO assigns them and saves the row at once.
        ''' </summary>
        Public Sub AddNew(Optional FieldList As Object = Nothing, Optional Values As Object = Nothing)
            Commit()
            CheckUpdatable()
            Dim row As New Row With {.IsNew = True}
            ReDim row.Values(d.Names.Length - 1)
            For i = 0 To row.Values.Length - 1 : row.Values(i) = DBNull.Value : Next
            d.Rows.Add(row) : pos = d.Rows.Count - 1 : d.Edit = row
        End Sub

        Public Sub Update(Optional Fields As Object = Nothing, Optional Values As Object = Nothing)
            ' Only a single field name or ordinal with a single value is handled. ADO also accepts
            ' arrays of names and values, which IndexOf rejects here with ArgumentException.
            If Fields IsNot Nothing AndAlso Not TypeOf Fields Is Reflection.Missing Then Me.Fields(Fields).Value = Values
            Commit()
        End Sub

        Public Sub Delete(Optional AffectRecords As AffectEnum = AffectEnum.adAffectCurrent)
            Dim row = Current()
            If d.Edit Is row Then d.Edit = Nothing
            If Not row.IsNew Then
                Using cmd = JetSql.Command(d.Cn, "DELETE FROM [" & d.Table & "] WHERE _rowid_ = " & row.RowId) : cmd.ExecuteNonQuery() : End Using
            End If
            row.Deleted = True
        End Sub

        ' Drops the pending edit: a new row goes, an edited row takes its stored values again.
        Public Sub CancelUpdate()
            Dim row = OpenData.Edit
            If row Is Nothing Then Return
            If row.IsNew Then d.Rows.Remove(row) : pos = Math.Min(pos, d.Rows.Count) Else ReRead(row)
            row.Changed.Clear() : d.Edit = Nothing
        End Sub
        Public ReadOnly Property EditMode As EditModeEnum
            Get
                If OpenData.Edit Is Nothing Then Return EditModeEnum.adEditNone
                Return If(d.Edit.IsNew, EditModeEnum.adEditAdd, EditModeEnum.adEditInProgress)
            End Get
        End Property
        Public ReadOnly Property State As ObjectStateEnum
            Get
                Return If(d Is Nothing, ObjectStateEnum.adStateClosed, ObjectStateEnum.adStateOpen)
            End Get
        End Property

        ' Writes the pending edit or new row: on Update, on any move, Find or AddNew.
        Private Sub Commit()
            Dim row = OpenData.Edit
            If row Is Nothing OrElse row.Deleted Then d.Edit = Nothing : Return
            Dim ch = row.Changed.OrderBy(Function(i) i).ToList()
            Using cmd = JetSql.Command(d.Cn, "")
                For k = 0 To ch.Count - 1 : cmd.Parameters.AddWithValue("$p" & k, row.Values(ch(k))) : Next
                If row.IsNew Then
                    cmd.CommandText = If(ch.Count = 0, "INSERT INTO [" & d.Table & "] DEFAULT VALUES",
                        "INSERT INTO [" & d.Table & "] (" & String.Join(", ", ch.Select(Function(i) "[" & d.Names(i) & "]")) & ") VALUES (" &
                        String.Join(", ", ch.Select(Function(i, k) "$p" & k)) & ")") & "; SELECT last_insert_rowid();"
                    row.RowId = CLng(cmd.ExecuteScalar())
                    ReRead(row)
                ElseIf ch.Count > 0 Then
                    cmd.CommandText = "UPDATE [" & d.Table & "] SET " & String.Join(", ", ch.Select(Function(i, k) "[" & d.Names(i) & "] = $p" & k)) & " WHERE _rowid_ = " & row.RowId
                    cmd.ExecuteNonQuery()
                End If
            End Using
            row.IsNew = False : row.Changed.Clear() : d.Edit = Nothing
        End Sub

        ' A new row gets its AutoIncrement ID and defaults from the table.
        Private Sub ReRead(row As Row)
            Using cmd = JetSql.Command(d.Cn, "SELECT * FROM [" & d.Table & "] WHERE _rowid_ = " & row.RowId), r = cmd.ExecuteReader()
                If Not r.Read() Then Return
                For j = 0 To r.FieldCount - 1
                    Dim i = Array.FindIndex(d.Names, Function(n) String.Equals(n, r.GetName(j), StringComparison.OrdinalIgnoreCase))
                    If i >= 0 Then row.Values(i) = JetSql.FromDb(r.GetValue(j), d.Decl(i))
                Next
            End Using
        End Sub

        Private Sub CheckUpdatable()
            If OpenData.Table Is Nothing Then Throw New NotSupportedException("Current Recordset does not support updating. This may be a limitation of the provider, or of the selected locktype.")
        End Sub

        Private Function Current() As Row
            If EOF OrElse BOF OrElse d.Rows(pos).Deleted Then Throw NoCurrent()
            Return d.Rows(pos)
        End Function

        Friend Function IndexOf(Index As Object) As Integer
            Dim names = OpenData.Names
            If TypeOf Index Is String Then
                Dim s = CStr(Index).Trim("["c, "]"c)
                Dim i = Array.FindIndex(names, Function(n) String.Equals(n, s, StringComparison.OrdinalIgnoreCase))
                If i >= 0 Then Return i
            ElseIf Index IsNot Nothing AndAlso IsNumeric(Index) AndAlso CInt(Index) >= 0 AndAlso CInt(Index) < names.Length Then
                Return CInt(Index)
            End If
            Throw New ArgumentException("Item cannot be found in the collection corresponding to the requested name or ordinal.")
        End Function

        Friend Function FieldCount() As Integer
            Return OpenData.Names.Length
        End Function
        Friend Function GetValue(i As Integer) As Object
            Return Current().Values(i)
        End Function
        Friend Sub SetValue(i As Integer, v As Object)
            Dim row = Current()
            CheckUpdatable()
            If d.Edit IsNot Nothing AndAlso d.Edit IsNot row Then Commit()
            row.Values(i) = JetSql.ToDb(v, d.Decl(i)) : row.Changed.Add(i) : d.Edit = row
        End Sub
    End Class

    Public Class Fields
        Private ReadOnly rs As Recordset
        Friend Sub New(rs As Recordset)
            Me.rs = rs
        End Sub
        ' By name (any case), by ordinal, and through the bang form Fields!Name.
        Default Public ReadOnly Property Item(Index As Object) As Field
            Get
                Return New Field(rs, rs.IndexOf(Index))
            End Get
        End Property
        Public ReadOnly Property Count As Integer
            Get
                Return rs.FieldCount()
            End Get
        End Property
    End Class

    Public Class Field
        Private ReadOnly rs As Recordset, idx As Integer
        Friend Sub New(rs As Recordset, idx As Integer)
            Me.rs = rs : Me.idx = idx
        End Sub
        ' Null comes back as DBNull.
        Public Property Value As Object
            Get
                Return rs.GetValue(idx)
            End Get
            Set(v As Object)
                rs.SetValue(idx, v)
            End Set
        End Property
    End Class
End Namespace
