' Loads, guards and saves the form's options. Selecting the options tab calls OptionenEinlesen and
' then PWLaden, and a shared flag records whether that load finished without an exception. The
' save button refuses to save while the flag is false; otherwise it saves and closes the form when
' frmBericht's flag is set. Both combo boxes call SBStufeAuslesen when a selection is committed.
Partial Public Class frmErstellen
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Starts True, so saving works before the options tab has ever been selected.
    ''' </summary>
    Private mOptionenEinlesenOk As Boolean = True

    Private Sub Button20_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button20.Click
        If Not mOptionenEinlesenOk Then
            MessageBox.Show("Die Optionen konnten nicht eingelesen werden und werden daher nicht gespeichert.")
            Exit Sub
        End If

        OptionenSpeichern()

        ' The flag is cleared before closing, so it causes only one close.
        If frmBericht.OptionenFensterFlag = True Then
            frmBericht.OptionenFensterFlag = False
            Me.Close()

            Exit Sub
        End If

    End Sub

#Region "Teil 3 - Optionen"


    Private Sub TabControl1_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TabControl1.SelectedIndexChanged

        ' A loading error is shown and blocks saving until the options load again.
        Try
            ' Selecting any other tab leaves the flag as it is.
            If TabControl1.SelectedTab.Name.ToString = "TabOptionen" Then

                OptionenEinlesen()
                PWLaden()
                mOptionenEinlesenOk = True

            End If

        Catch ex As Exception
            ' If OptionenEinlesen throws, PWLaden is not run.
            mOptionenEinlesenOk = False
            MessageBox.Show("Die Optionen konnten nicht eingelesen werden: " & ex.Message)
        End Try

    End Sub

#End Region

    Private Sub ComboBox11_SelectionChangeCommitted(ByVal sender As Object, ByVal e As System.EventArgs) Handles ComboBox11.SelectionChangeCommitted

        SBStufeAuslesen()

    End Sub

    Private Sub ComboBox12_SelectionChangeCommitted(ByVal sender As Object, ByVal e As System.EventArgs) Handles ComboBox12.SelectionChangeCommitted

        SBStufeAuslesen()

    End Sub

End Class
