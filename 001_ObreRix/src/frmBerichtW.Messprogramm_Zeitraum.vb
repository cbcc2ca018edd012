' Collects event handlers for the report form: Button24 to Button28 and the custom-range button
' each store a period code in the shared field MessprogZR and then call Messprogramm, so the code
' is set before that routine runs. The custom-range path also corrects and saves the date pickers
' first. Other handlers do several jobs: they clear a grid and one of three lists by combo
' selection, highlight the checked report radio button, filter typed keys and default a factor
' field by the language flag Sprache, open the options form trimmed to fewer tabs, and bring up
' the AbGEK panel.
Partial Public Class frmBerichtW
    Inherits System.Windows.Forms.Form

#Region "Allgemeine Deklarationen"

#End Region

    REM------ Ablauf des Messprogramms öffnen
    Private Sub Button24_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button24.Click
        ' Button24 to Button28 map in order to the codes "Q1" to "Q4" and "Jahr", each assigned
        ' just before the shared Messprogramm call.
        MessprogZR = "Q1"
        Call Messprogramm()
    End Sub

    Private Sub Button25_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button25.Click
        MessprogZR = "Q2"
        Call Messprogramm()
    End Sub

    Private Sub Button26_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button26.Click
        MessprogZR = "Q3"
        Call Messprogramm()
    End Sub

    Private Sub Button27_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button27.Click
        MessprogZR = "Q4"
        Call Messprogramm()
    End Sub

    Private Sub Button28_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button28.Click
        MessprogZR = "Jahr"
        Call Messprogramm()
    End Sub

    Private Sub btnBeliebigerZeitraum_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnBeliebigerZeitraum.Click
        MessprogZR = "Beliebig"

        ' A start date later than the end date is pulled back to the end. For example, Von 10
        ' March and Bis 5 March both become 5 March, so the range is never inverted.
        If dtpMessP_Von.Value > dtpMessP_Bis.Value Then
            dtpMessP_Von.Value = dtpMessP_Bis.Value
        End If

        ' SaveSetting stores both dates under application "DALTETECBtNet", section "frmBericht".
        ' ToString uses the current culture's date format, so reading the values back assumes the
        ' same culture.
        SaveSetting("DALTETECBtNet", "frmBericht", "MessprogrammVon", dtpMessP_Von.Value.ToString)
        SaveSetting("DALTETECBtNet", "frmBericht", "MessprogrammBis", dtpMessP_Bis.Value.ToString)

        Call Messprogramm()

    End Sub

    Private Sub ComboBox1_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ComboBox1.SelectedIndexChanged

        ' The grid is emptied for every selection, including index 0. Only indices 1 to 3 also
        ' clear one of the Bay lists.
        GridAmt3.Rows.Clear()
        GridAmt3.Cols.Clear()

        ' Any exception raised while clearing a list is caught and ignored, so a selection change
        ' never raises one.
        Try
            If ComboBox1.SelectedIndex = 1 Then
                ArrDaBayListeCSB.Clear()
            ElseIf ComboBox1.SelectedIndex = 2 Then
                ArrDaBayListeNges.Clear()
            ElseIf ComboBox1.SelectedIndex = 3 Then
                ArrDaBayListePges.Clear()
            End If
        Catch ex As Exception

        End Try

    End Sub
    ''' <summary>
    ''' All eleven report radio buttons are reset to white first. The ElseIf chain then colours only
    ''' the first checked one sky blue, and if none is checked, all stay white.
    ''' </summary>
    Private Sub WeitereRBeinfärben()
        rbFWBericht.ForeColor = Color.White
        rbFWBerichtGM.ForeColor = Color.White
        rbLeistungsvergleich.ForeColor = Color.White
        rbEHBogen1.ForeColor = Color.White
        rbEHBogen2.ForeColor = Color.White
        rbAmlicheMsg.ForeColor = Color.White
        rbAbGEK.ForeColor = Color.White
        rbEHBogen31.ForeColor = Color.White
        rbEHBogen32.ForeColor = Color.White
        rbMessprogramm.ForeColor = Color.White
        rbEKVO.ForeColor = Color.White


        If rbFWBericht.Checked Then
            rbFWBericht.ForeColor = Color.SkyBlue
        ElseIf rbFWBerichtGM.Checked Then
            rbFWBerichtGM.ForeColor = Color.SkyBlue

        ElseIf rbLeistungsvergleich.Checked Then
            rbLeistungsvergleich.ForeColor = Color.SkyBlue

        ElseIf rbEHBogen1.Checked Then
            rbEHBogen1.ForeColor = Color.SkyBlue

        ElseIf rbEHBogen2.Checked Then
            rbEHBogen2.ForeColor = Color.SkyBlue

        ElseIf rbAmlicheMsg.Checked Then
            rbAmlicheMsg.ForeColor = Color.SkyBlue

        ElseIf rbAbGEK.Checked Then
            rbAbGEK.ForeColor = Color.SkyBlue

        ElseIf rbEHBogen31.Checked Then
            rbEHBogen31.ForeColor = Color.SkyBlue

        ElseIf rbEHBogen32.Checked Then
            rbEHBogen32.ForeColor = Color.SkyBlue

        ElseIf rbMessprogramm.Checked Then
            rbMessprogramm.ForeColor = Color.SkyBlue

        ElseIf rbEKVO.Checked Then
            rbEKVO.ForeColor = Color.SkyBlue

        End If
    End Sub

    REM Optionenform (WB) starten und ansteuerung der Seite 'Tagesberichte'
    Private Sub Button34_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)

        If Sprache = "e" Then
            MsgBox("The module 'settings' is now open.  " & Chr(13) & Chr(10) & _
                   "Please select there first the parameter from the left list, " & Chr(13) & Chr(10) & _
                   "and then select the desired FILTER in section 'daily reports'.")
        Else
            MsgBox("Es wird nun das Modul 'Einstellungen' geladen.  " & Chr(13) & Chr(10) & _
                   "Bitte wählen Sie dort zuerst den Parameter aus der linken Liste aus, " & Chr(13) & Chr(10) & _
                   "und anschließend den gewünschten FILTER im Bereich 'Tagesberichte'.")
        End If

        ' Close followed by Show gives a freshly loaded form, so the tab removals below start from
        ' the full tab set.
        Call frmErstellen.Close()
        Call frmErstellen.Show()
        ' The form stays hidden while its tabs are trimmed and is kept TopMost so it appears above
        ' this form once shown.
        frmErstellen.Visible = False
        frmErstellen.Width = 800
        frmErstellen.TopMost = True
        ' Tabs are removed from index 4 down to 1 so the remaining indices do not shift. Removing
        ' index 1 first would move tab 2 to index 1 and remove the wrong pages. Tab 0 remains.
        Call frmErstellen.TabControl1.TabPages.RemoveAt(4)
        Call frmErstellen.TabControl1.TabPages.RemoveAt(3)
        Call frmErstellen.TabControl1.TabPages.RemoveAt(2)
        Call frmErstellen.TabControl1.TabPages.RemoveAt(1)

        Call frmErstellen.TabControl2.SelectTab(2)

        Call Me.Refresh()


        frmErstellen.Visible = True
        ' The flag is set on frmBericht, not on this form.
        frmBericht.OptionenFensterFlag = True
        frmErstellen.TopMost = False

    End Sub

    ''' <summary>
    ''' GroupBox13 and CheckBox12 are shown alternately by the checkbox state. In English mode
    ''' GroupBox13 is hidden regardless of that state.
    ''' </summary>
    Private Sub cbLV2013_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cbLV2013.CheckedChanged
        If cbLV2013.Checked = False Then
            GroupBox13.Visible = False
            CheckBox12.Visible = True
        Else
            GroupBox13.Visible = True
            CheckBox12.Visible = False
        End If

        If Sprache = "e" Then
            GroupBox13.Visible = False
        End If
    End Sub

    ''' <summary>
    ''' Text that is empty, non-numeric or zero is replaced with 1.5, written with the decimal
    ''' separator of the active language. For example, "0,0" becomes "1,5" in German. Negative
    ''' numbers are kept.
    ''' </summary>
    Private Sub txZulaufBiologieFaktor_LostFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txZulaufBiologieFaktor.LostFocus
        If Sprache = "e" Then
            If IsNumeric(txZulaufBiologieFaktor.Text) = False Then
                txZulaufBiologieFaktor.Text = "1.5"
            ElseIf CDbl(txZulaufBiologieFaktor.Text) = 0 Then
                txZulaufBiologieFaktor.Text = "1.5"
            End If
        Else
            If IsNumeric(txZulaufBiologieFaktor.Text) = False Then
                txZulaufBiologieFaktor.Text = "1,5"
            ElseIf CDbl(txZulaufBiologieFaktor.Text) = 0 Then
                txZulaufBiologieFaktor.Text = "1,5"
            End If
        End If
    End Sub

    REM-------------------------------------------------
    Private Sub TBGridAmt_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles tbGridAmt.KeyPress

        Dim Komma As Char
        Dim Punkt As Char

        REM Sprache == englisch
        If Sprache = "e" Then

            ' Only backspace, the digits and the language's decimal separator get through; every
            ' other key is marked Handled and not entered. Text pasted into the box is not
            ' filtered here.
            Select Case e.KeyChar

                Case ChrW(System.Windows.Forms.Keys.Back), "."c, "0"c To "9"c

                REM tu nichts

                Case Else
                    e.Handled = True

            End Select


        Else
            REM Sprache == deutsch
            Select Case e.KeyChar

                Case ChrW(System.Windows.Forms.Keys.Back), ","c, "0"c To "9"c
                REM Abfangend der Zeichen auf 0-9 , ne sonstige Zeichen
                Case Else
                    e.Handled = True

            End Select

        End If


    End Sub

    REM-------------------------------------------------
    REM  Bereich 'Wöchentliche Messungen und Messwerte für Bay.'
    Private Sub RB12KAJB_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)

    End Sub

    REM-------------------------------------------------
    REM  'Berichte aufrufen
    Private Sub cbBerichte_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)

    End Sub

    Private Sub rbAbGEK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rbAbGEK.Click
        ' Click also fires when the button is already checked. The Checked test limits the work to
        ' the checked state.
        If rbAbGEK.Checked = True Then
            Call Weitere_Ladensteuerung()
            Call WeitereRBeinfärben()
            PanAbGEK.Visible = True
            PanAbGEK.Dock = DockStyle.Fill
            PanAbGEK.Visible = True
            PanAbGEK.BringToFront()
            Call AbGEK()
            ' frmMain.DSF is set to "AbGEK" or "AbGEK2", depending on which type radio button is
            ' checked at the moment of the click.
            If rbAbGEKTyp1.Checked = True Then
                frmMain.DSF = "AbGEK"
            Else
                frmMain.DSF = "AbGEK2"
            End If
        End If
    End Sub


End Class
