' Stand-in for System.Data.OleDb (see OleDb.vb): the same three types in the global namespace, so
' that the bare names of a file with "Imports System.Data.OleDb" bind here (VB looks in the global
' namespace before the imports). The objects made are of these types, so they fit both names.

Public Class OleDbConnection
    Inherits OleDb.OleDbConnection

    Public Sub New()
    End Sub

    Public Sub New(connectionString As String)
        MyBase.New(connectionString)
    End Sub
End Class

Public Class OleDbCommand
    Inherits OleDb.OleDbCommand

    Public Sub New(cmdText As String, connection As OleDb.OleDbConnection)
        MyBase.New(cmdText, connection)
    End Sub
End Class

Public Class OleDbDataReader
    Inherits OleDb.OleDbDataReader

    Friend Sub New(table As System.Data.DataTable, closeConnection As OleDb.OleDbConnection)
        MyBase.New(table, closeConnection)
    End Sub
End Class
