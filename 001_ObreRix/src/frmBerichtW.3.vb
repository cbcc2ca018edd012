Partial Public Class frmBerichtW
    Inherits System.Windows.Forms.Form

End Class
