' The handler of Me.Disposed, releasing what FormClosed releases.
Partial Public Class frmPE
    Private Sub frmPE_Disposed(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Disposed
        If KHPE1 IsNot Nothing Then
            ' If any of these calls throws, the rest on this line are skipped, but the error is
            ' swallowed and KHPE1 is still cleared.
            Try : KHPE1.C_FormUnload() : KHPE1.C_KillDoc() : KHPE1.Dispose() : Catch : End Try
            KHPE1 = Nothing
        End If
        If Cn IsNot Nothing Then
            ' Close errors are ignored too, so Cn is cleared regardless.
            Try : Cn.Close() : Catch : End Try
            Cn = Nothing
        End If
    End Sub
End Class
