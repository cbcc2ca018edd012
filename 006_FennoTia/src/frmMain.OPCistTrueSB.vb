' The handlers of the special structure's OPC trigger controls, moved out of frmMain.Datenlogger_Config_Import.vb so that 005,
' which links frmMain.Datenlogger_Config_Import.vb and has no OPC trigger, compiles that file as it is.
Partial Public Class frmMain

    '
    ' - DOKU: die OPCistTrueSBFlag ist dazu da, dass die Sofortübernahme nicht sofort feuert, sondern erst nach Ablauf eines Timers.

    Private Sub cbOPCistTrueSB_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cbOPCistTrueSB.SelectedIndexChanged

    End Sub



    Private Sub cbOPCistTrueSB_SelectionChangeCommitted(sender As Object, e As EventArgs) Handles cbOPCistTrueSB.SelectionChangeCommitted

        ' An empty selection switches back to the time-based trigger; any other choice selects the
        ' parameter trigger.
        If cbOPCistTrueSB.Text = "" Then
            rbOPCistTrueSB.Checked = False
            rbUhrzeitSB.Checked = True
        Else
            rbOPCistTrueSB.Checked = True

            rsBtAdo = dbOpenRs(Cn, "SELECT DBNr, Parameter FROM tblBt ", ADODB.CursorTypeEnum.adOpenDynamic, ADODB.LockTypeEnum.adLockOptimistic, ADODB.CursorLocationEnum.adUseClient)

            ' MoveFirst is only called on a non-empty recordset; on an empty one it would raise an
            ' error.
            If rsBtAdo.EOF = False Then
                rsBtAdo.MoveFirst()
            End If
            ' If no tblBt record has this Parameter, the label keeps whatever DBNr it showed
            ' before.
            rsBtAdo.Find("Parameter = '" & cbOPCistTrueSB.Text & "'")
            If rsBtAdo.EOF = False Then

                lbOPCistTrueDBNrSB.Text = rsBtAdo.Fields("DBNr").Value & ""

            End If
        End If

    End Sub

    Private Sub txOPCistTrueDelaySB_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txOPCistTrueDelaySB.KeyPress

        ' Only the digits 0 to 9 and Backspace are accepted; every other key is dropped.
        Select Case Asc(e.KeyChar)
            Case 48 To 57, 8
                ' 48=0ext, 57=9ext, 8=BackSpace
            Case Else
                e.Handled = True
        End Select

    End Sub

    Private Sub txOPCistTrueDelaySB_LostFocus(sender As Object, e As EventArgs) Handles txOPCistTrueDelaySB.LostFocus

        ' An empty delay is replaced by 60 when the box loses focus.
        If txOPCistTrueDelaySB.Text = "" Then
            txOPCistTrueDelaySB.Text = "60"
        End If

    End Sub

End Class
