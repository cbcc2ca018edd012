Public Class frmStart

    ' Count of wrong unlock numbers entered in frmPW; after more than 5 frmPW locks its box.
    Public AnPWFalschEingabe As Integer = 0
    ' Two-digit year from which a maintenance number counts as valid (frmPW compares with it).
    Public PflegeKalenderJahr As Integer = Now.Year - 2000

    Private Sub btFreischalten_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btFreischalten.Click
        frmPW.ShowDialog()
    End Sub

    ' The update's files ship beside the updater; they go into the program folder that 001 keeps in the registry.
    Private Sub btStart_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btStart.Click
        Dim Ziel As String = GetSetting("DALTETECBtNet", "frmMain", "PfadZumBTB", "")
        Dim Eigene As String = IO.Path.GetFileNameWithoutExtension(Application.ExecutablePath)
        If Ziel = "" OrElse Not IO.Directory.Exists(Ziel) Then
            MsgBox("Das Programmverzeichnis des Betriebstagebuchs wurde nicht gefunden.", MsgBoxStyle.Exclamation, "DALTETEC")
            Exit Sub
        End If
        Try
            For Each Datei As String In IO.Directory.GetFiles(Application.StartupPath)
                If Not IO.Path.GetFileName(Datei).StartsWith(Eigene & ".") Then
                    IO.File.Copy(Datei, IO.Path.Combine(Ziel, IO.Path.GetFileName(Datei)), True)
                End If
            Next
            lbStatus.Text = "Die Aktualisierung wurde installiert."
            MsgBox("Die Aktualisierung wurde installiert.", MsgBoxStyle.Information, "DALTETEC")
        Catch ex As Exception
            MsgBox("Die Aktualisierung konnte nicht installiert werden." & vbCrLf & ex.Message, MsgBoxStyle.Exclamation, "DALTETEC")
        End Try
    End Sub
End Class
