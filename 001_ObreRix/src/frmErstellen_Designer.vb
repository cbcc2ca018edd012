' Declares two public Label controls on the form, with WithEvents allowing Handles-clause event
' handlers.
Partial Class frmErstellen
    Inherits System.Windows.Forms.Form

    Public WithEvents Label4 As System.Windows.Forms.Label
    Public WithEvents Label120 As System.Windows.Forms.Label
End Class
