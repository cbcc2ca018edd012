' Declares four column header fields that become part of the form class when the partial class
' parts are combined.
#Region "Imports"

Imports System.Security
Imports ADODB
Imports Microsoft.Win32

#End Region

Partial Public Class frmModule
    Inherits System.Windows.Forms.Form

#Region "Designer Code für diesen Part"

    ''' <summary>
    ''' WithEvents lets any part of this partial class attach handlers to these headers using
    ''' Handles clauses.
    ''' </summary>
    Dim WithEvents CEinheit As System.Windows.Forms.ColumnHeader
    Dim WithEvents colWstandAbgesenkt As System.Windows.Forms.ColumnHeader
    Dim WithEvents cFilterwiderstand As System.Windows.Forms.ColumnHeader
    Dim WithEvents cAWiderstand As System.Windows.Forms.ColumnHeader

#End Region

End Class
