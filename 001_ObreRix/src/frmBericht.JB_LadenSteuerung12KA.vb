' Prepares and shows the report form's grids. A mouse-up on CheckBox3 stores its state in the
' per-user settings store, keyed by the plant chosen on the main form. JB_LadenSteuerung12KA
' clears all grids, fills GridJB and shows or collapses the side panel.
Partial Public Class frmBericht
    Inherits System.Windows.Forms.Form

    Private Sub CheckBox3_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles CheckBox3.MouseUp
        ' Each plant name gets its own value, stored as "True" or "False"; keyboard toggles do not
        ' raise MouseUp and are not saved.
        SaveSetting(appname:="DALTETECBtNet", section:=frmMain.cbMainAnlage.Text, key:="JBWiederLaden", setting:=CStr(CheckBox3.Checked))
    End Sub

    Public Sub JB_LadenSteuerung12KA()

        ' Setup Grid for Show
        GridJB.SelectionType = dalneVia.eSelectionType.Free
        GridJB.SelectionMode = dalneVia.eSelectionMode.MultipleEx
        ' Matches ResumeLayout below, so clearing and filling trigger no intermediate redraws.
        GridJB.SuspendLayout()

        ' Refresh/Clear Grid
        GridJB.Rows.Clear()
        GridJB.Cols.Clear()

        Grid3.Rows.Clear()
        Grid3.Cols.Clear()
        Grid4.Rows.Clear()
        Grid4.Cols.Clear()
        Grid5.Rows.Clear()
        Grid5.Cols.Clear()
        Grid6.Rows.Clear()
        Grid6.Cols.Clear()
        RichTextBox1.Clear()

        PanMoBeErstellen.Visible = False
        SplitContainer2.SplitterDistance = 750

        If Sprache = "e" Then TabControl1.TabPages.Remove(TabPage11)

        'Laden in Grid
        JB_Laden12()

        'Wenn nur 12 Monate Lizenziert sind soll die Offset-Auswahl-Seite nicht angezeigt werden
        If Nur12MonateVersion_Flag = False Then
            SplitContainer2.Panel2Collapsed = False
        Else
            SplitContainer2.Panel2Collapsed = True
        End If

        Try
            ' Any exception is swallowed, so a width failure still lets the grid be shown and
            ' focused.
            JB_SpaltenBreiteEinstellen()
        Catch ex As Exception

        End Try

        ' Resume grid with new data
        GridJB.Dock = DockStyle.Fill
        GridJB.Visible = True


        GridJB.ResumeLayout()
        GridJB.Focus()

    End Sub

End Class
