''' <summary>
''' Small WinForms helpers: pump the message queue, and check by Name whether an open form exists
''' (False when none matches).
''' </summary>
Friend Class cFunktionen

    Public Shared Sub DoEvents()
        System.Windows.Forms.Application.DoEvents()
    End Sub

    Public Shared Function IsFormLoad(ByVal strForm As String) As Boolean
        For Each Form As System.Windows.Forms.Form In System.Windows.Forms.Application.OpenForms
            If Form.Name = strForm Then
                Return True
            End If
        Next
    End Function
End Class
