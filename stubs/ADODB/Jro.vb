' Stands in for JRO.JetEngine (Microsoft Jet and Replication Objects, COM) over SQLite.
Namespace Global.JRO
    Public Class JetEngine
        ' Writes a compacted copy of the source database to the destination (which must not exist), by VACUUM INTO.
        Public Sub CompactDatabase(SourceConnection As String, Destconnection As String)
            Dim dst = ADODB.JetSql.ResolvePath(ADODB.JetSql.DataSource(Destconnection))
            Using c = ADODB.JetSql.OpenFile(ADODB.JetSql.DataSource(SourceConnection)), cmd = c.CreateCommand()
                cmd.CommandText = "VACUUM INTO '" & dst.Replace("'", "''") & "'"
                cmd.ExecuteNonQuery()
            End Using
        End Sub
    End Class
End Namespace
