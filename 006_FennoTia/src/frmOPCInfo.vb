Public Class frmOPCInfo

End Class
