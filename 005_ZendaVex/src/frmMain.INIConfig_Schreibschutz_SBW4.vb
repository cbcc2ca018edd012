Option Strict Off
Option Explicit On


Imports System.Data.SqlClient
Imports ADODB
Imports System.IO
Imports Microsoft.VisualBasic.FileIO
Imports System.Drawing.Drawing2D
Imports System.Math
Imports System.Globalization.CultureInfo

Partial Public Class frmMain

    Inherits System.Windows.Forms.Form

    'INI Datei erstellen
    Private Sub btINIConfig_Click(sender As Object, e As EventArgs) Handles btINIConfig.Click

        ' Declared as String but assigned 0 or 1; with Option Strict Off these become "0" and "1".
        ' The value is written to the ConfigIniDatei_verwenden(1,0) key.
        Dim ZugangSperre As String = ""
        ' vbDefaultButton2 makes No the default, so pressing Enter stores 0. Only Yes and No can
        ' be returned, so every answer other than No stores 1.
        Dim Antwort As Integer = MsgBox("JA - Datenlogger startet künftig MIT 'LoggerConfig.ini'" & vbCrLf & _
       "NEIN - Datenlogger startet OHNE 'LoggerConfig.ini'" & vbCrLf & vbCrLf & "Diese Einstellung können Sie auch direkt in der Konfigurationsdatei anpassen. " _
       & vbCrLf & "[Sicherheit] ConfigIniDatei_verwenden(1,0)", vbYesNo + vbDefaultButton2 + vbQuestion, "Konfigurationsdatei")
        If Antwort = vbNo Then
            ZugangSperre = 0
        Else
            ZugangSperre = 1
        End If
        ' One Try covers the delete and every write. A failure partway shows the error box and
        ' leaves whatever keys were already written.
        Try
            ' Deleting an existing file first means no key from an earlier file survives. The file
            ' is rebuilt solely from the controls' current state.
            Dim DateiIstVorhanden = New FileInfo(INIDatei) 'Test ob Datei bereits vorhanden
            If DateiIstVorhanden.Exists Then
                File.Delete(INIDatei)
            End If

            ' Check boxes are stored through CheckState, whose Unchecked and Checked values are 0
            ' and 1 to match the (1,0) keys. Radio buttons below pass the Boolean Checked to match
            ' the (True,False) keys.
            iniW("Startoptionen", "MonatsberichtBeimStartAuslesen(1,0)", cbLoggerBeimStartAuslesen.CheckState, INIDatei)
            iniW("Startoptionen", "TagesberichtBeimStartAuslesen(1,0)", cbLoggerBeimStartAuslesenTB.CheckState, INIDatei)
            iniW("Startoptionen", "SonderbauwerkBeimStartAuslesen(1,0)", cbLoggerBeimStartAuslesenSB.CheckState, INIDatei)
            iniW("Startoptionen", "BeiStartxTageVorherAuslesen(1,0)", cbBeiStart3TageVorherAuslesen.CheckState, INIDatei)
            ' Decimal.ToString formats with the thread's current culture.
            iniW("Startoptionen", "AnzahlTageVorher(Int)", nudStartTage.Value.ToString, INIDatei)
            iniW("Startoptionen", "LoggerMinimiertStarten(1,0)", cbMinimiertStarten.CheckState, INIDatei)
            iniW("Startoptionen", "LoggerNachAuslesenBeenden(1,0)", cbLoggerNachAuslesenBeenden.CheckState, INIDatei)
            iniW("Startoptionen", "", "", INIDatei)

            iniW("MonatsberichtAusgabe", "ZeitsteuerungEin(1,0)", CBZeitsteuerung.CheckState, INIDatei)
            iniW("MonatsberichtAusgabe", "AlleParameterAuslesen(True,False)", RBAlleParameter.Checked, INIDatei)
            iniW("MonatsberichtAusgabe", "StartZeit_Uhrzeit(True,False)", RBUhrzeit.Checked, INIDatei)
            iniW("MonatsberichtAusgabe", "StartZeit_Uhrzeit_Um(Time_05:00)", MaskedUhrzeit.Text, INIDatei)
            iniW("MonatsberichtAusgabe", "StartZeit_AlleMinuten(True,False)", RBAlleMinuten.Checked, INIDatei)
            iniW("MonatsberichtAusgabe", "StartZeit_AlleMinutenWert(Int_60)", txtMinuten.Text, INIDatei)
            iniW("MonatsberichtAusgabe", "ZyklusstartAbMinute(int)", txtZyklusStartMinuteMB.Text, INIDatei)
            iniW("MonatsberichtAusgabe", "SpeicherdatumIstVortag(1,0)", CBAufVortag.CheckState, INIDatei)
            iniW("MonatsberichtAusgabe", "AusgeleseneDateiInArchivVerschieben(1,0)", cbInArchivMB.CheckState, INIDatei)
            iniW("MonatsberichtAusgabe", "WertImBTBÜberschreiben(1,0)", CBWertÜberschreiben.CheckState, INIDatei)
            iniW("MonatsberichtAusgabe", "", "", INIDatei)

            ' The daily section reuses the monthly section's key names, so the section name alone
            ' separates the two sets of settings.
            iniW("TagesberichtAusgabe", "ZeitsteuerungEin(1,0)", CBZeitsteuerungTB.CheckState, INIDatei)
            iniW("TagesberichtAusgabe", "AlleParameterAuslesen(True,False)", RBAlleParameterTB.Checked, INIDatei)
            iniW("TagesberichtAusgabe", "StartZeit_Uhrzeit(True,False)", RBUhrzeitTB.Checked, INIDatei)
            iniW("TagesberichtAusgabe", "StartZeit_AlleMinuten(True,False)", RBAlleMinutenTB.Checked, INIDatei)
            iniW("TagesberichtAusgabe", "StartZeit_AlleMinutenWert(Int_60)", txtMinutenTB.Text, INIDatei)
            iniW("TagesberichtAusgabe", "StartZeit_Uhrzeit_Um(Time_05:00)", MaskedUhrzeitTB.Text, INIDatei)
            iniW("TagesberichtAusgabe", "ZyklusstartAbMinute(int)", txtZyklusStartMinuteTB.Text, INIDatei)
            iniW("TagesberichtAusgabe", "SpeicherdatumIstVortag(1,0)", CBAufVortagTB.CheckState, INIDatei)
            iniW("TagesberichtAusgabe", "WerteVomVortagUndAktuellenTagLesen(1,0)", cbWerteVortagUndAktutagTB.CheckState, INIDatei)
            iniW("TagesberichtAusgabe", "AusgeleseneDateiInArchivVerschieben(1,0)", cbInArchivTB.CheckState, INIDatei)
            iniW("TagesberichtAusgabe", "WertImBTBÜberschreiben(1,0)", CBWertÜberschreiben.CheckState, INIDatei)
            ' Reads the same check box as WerteVomVortagUndAktuellenTagLesen above, so both keys
            ' always carry the same state.
            iniW("TagesberichtAusgabe", "Vortag&AktuellerTagAuslesen(1,0)", cbWerteVortagUndAktutagTB.CheckState, INIDatei)
            iniW("TagesberichtAusgabe", "AusgeleseneDateiInArchivVerschieben(1,0)", cbInArchivTB.CheckState, INIDatei)
            iniW("TagesberichtAusgabe", "TageswerteInMonatsberichtÜbertragen(1,0)", cbTagInMonat.CheckState, INIDatei)
            iniW("TagesberichtAusgabe", "WertImBTBÜberschreiben(1,0)", cbMBWertÜberschreiben.CheckState, INIDatei)
            iniW("TagesberichtAusgabe", "", "", INIDatei)

            ' Unlike the two sections above, the special-structure section writes no archive or
            ' overwrite keys.
            iniW("SonderbauwerkAusgabe", "ZeitsteuerungEin(1,0)", cbZeitsteuerungSB.CheckState, INIDatei)
            iniW("SonderbauwerkAusgabe", "AlleParameterAuslesen(True,False)", RBAlleParameterSB.Checked, INIDatei)
            iniW("SonderbauwerkAusgabe", "StartZeit_Uhrzeit(True,False)", rbUhrzeitSB.Checked, INIDatei)
            iniW("SonderbauwerkAusgabe", "StartZeit_AlleMinuten(True,False)", rbAlleMinutenSB.Checked, INIDatei)
            iniW("SonderbauwerkAusgabe", "StartZeit_AlleMinutenWert(Int_60)", txtMinutenSB.Text, INIDatei)
            iniW("SonderbauwerkAusgabe", "StartZeit_Uhrzeit_Um(Time_05:00)", MaskedUhrzeitSB.Text, INIDatei)
            iniW("SonderbauwerkAusgabe", "ZyklusstartAbMinute(int)", txtZyklusStartMinuteSB.Text, INIDatei)
            iniW("SonderbauwerkAusgabe", "SpeicherdatumIstVortag(1,0)", cbAufVortagSB.CheckState, INIDatei)
            iniW("SonderbauwerkAusgabe", "", "", INIDatei)

            ' Sicherheit receives the current write-protect box and the dialog answer held in
            ' ZugangSperre.
            iniW("Sicherheit", "SchreibschutzLoggerEinstellungen(1,0)", cbSchreibschutz.CheckState, INIDatei)
            iniW("Sicherheit", "ConfigIniDatei_verwenden(1,0)", ZugangSperre, INIDatei)

            ' Reached only after every write has succeeded.
            MsgBox("Die Konfigurationsdatei wurde im Programmordner des Datenloggers erstellt. " _
                   & vbCrLf & vbCrLf & "(Pfad...\Logger_*Anlage*\LoggerConfig.ini)")

        Catch ex As Exception
            MsgBox("Die Konfigurationsdatei konnte nicht erstellt werden." & vbCrLf & ex.Message, MsgBoxStyle.Critical, "Konfigurationsdatei")
        End Try
    End Sub

    ''' <summary>
    ''' Runs on MouseUp, after the click has already toggled Checked, so the code sees the new
    ''' state. A change made with the keyboard raises no MouseUp and is not stored here.
    ''' </summary>
    Private Sub cbSchreibschutz_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles cbSchreibschutz.MouseUp
        Dim cbDataLoggerSenderIsChecked As Boolean = False
        ' Turning the general protection off also clears the admin protection, so the admin lock
        ' cannot stay on alone. Setting Checked in code raises no MouseUp, so the admin handler's
        ' Bool3 write is not triggered by this.
        If cbSchreibschutz.Checked = False And cbDLSchreibschutzAdmin.Checked = True Then
            cbDLSchreibschutzAdmin.Checked = False
        End If
        ' Called only after both boxes hold their final state.
        Schreibschutzaktivieren()
        Try
            ' The LoggerConfig key is updated only if that file already exists, so this toggle
            ' never creates it. Bool2 is always written, in the section named "Logger_" followed
            ' by AktuBTB.
            Dim DateiIstVorhanden = New FileInfo(INIDatei) 'Prüfe ob Datei bereits vorhanden
            If DateiIstVorhanden.Exists Then
                iniW("Sicherheit", "SchreibschutzLoggerEinstellungen(1,0)", cbSchreibschutz.CheckState, INIDatei)
            End If
            iniW("Logger_" & AktuBTB, "Bool2", cbSchreibschutz.Checked, BTBINIDatei)
        Catch ex As Exception
            MsgBox("Die Einstellung konnte nicht gespeichert werden." & vbCrLf & ex.Message, MsgBoxStyle.Critical, "Datenlogger")
            ' On failure the check box keeps its new state, but neither confirmation message is
            ' shown.
            Exit Sub
        End Try
        If cbSchreibschutz.Checked = True Then
            MsgBox("Schreibschutz wurde aktiviert.")
        Else
            MsgBox("Schreibschutz wurde deaktiviert.")
        End If
    End Sub
    ''' <summary>
    ''' On a mismatch the entry is kept and nothing is revealed. On a match the text is cleared, and
    ''' the INI group, the write-protect box and Label35 are shown.
    ''' </summary>
    Private Sub btAdministrator_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btAdministrator.Click
        If Not tbPWAdminZugang.Text = "ADMIN_PASSWORD_PLACEHOLDER" Then
            Exit Sub
        End If
        tbPWAdminZugang.Clear()
        GroupBoxINI.Visible = True
        cbSchreibschutz.Visible = True
        Label35.Visible = True
    End Sub

    ''' <summary>
    ''' Focus arrives on mouse down, before the click toggles the box, so this records the state
    ''' that MouseUp restores when a change is refused. The record is refreshed only when focus
    ''' arrives again, so repeated clicks while the box keeps focus compare against the state from
    ''' that moment.
    ''' </summary>
    Private Sub cbDLSchreibschutzAdmin_GotFocus(sender As Object, e As EventArgs) Handles cbDLSchreibschutzAdmin.GotFocus
        If Not cbDLSchreibschutzAdmin.Checked = True Then
            cbDLSchreibschutzAdminSTATUS = False
        Else
            cbDLSchreibschutzAdminSTATUS = True
        End If
    End Sub

    ''' <summary>
    ''' ZugangAdmin is reset on each call. While the general protection is on, the change is
    ''' reverted without looking at the password.
    ''' </summary>
    Private Sub cbDLSchreibschutzAdmin_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles cbDLSchreibschutzAdmin.MouseUp
        ZugangAdmin = False
        Dim PasswortEingabe As String = tbAdminPW.Text
        If cbSchreibschutz.Checked = True Then
            cbDLSchreibschutzAdmin.Checked = cbDLSchreibschutzAdminSTATUS 'Zustand darf nicht geändert werden!
            MsgBox("Diese Einstellung ist gesperrt und kann nicht verändert werden !", MsgBoxStyle.Information, "Datenlogger")
        Else
            ' Only rows marked 'Adm' can grant access. 'MP' rows are fetched too, but they fall
            ' into the Else branch below.
            rsPWAdo = dbOpenRs(Cn, "SELECT * FROM tblKA WHERE GDBemerkungen = 'MP' or GDBemerkungen = 'Adm' ", CursorTypeEnum.adOpenDynamic, LockTypeEnum.adLockOptimistic, CursorLocationEnum.adUseClient)
            ' An empty result grants access (the Else below). An 'Adm' row with an empty GdWerte
            ' also grants access, whatever was typed.
            If Not rsPWAdo.EOF Then
                rsPWAdo.MoveFirst()
                Do While Not rsPWAdo.EOF
                    ' Appending "" turns a Null field into an empty string before the comparison.
                    Dim GdBemerkungenBuff As String = CStr(rsPWAdo.Fields("GdBemerkungen").Value & "")
                    Dim GdWerteBuff As String = CStr(rsPWAdo.Fields("GdWerte").Value & "")
                    If GdBemerkungenBuff = "Adm" And GdWerteBuff = PasswortEingabe Then
                        ZugangAdmin = True
                        Exit Do
                    ElseIf GdBemerkungenBuff = "Adm" And GdWerteBuff = "" Then
                        ZugangAdmin = True
                        Exit Do
                    Else
                        ' Each non-matching row sets False. Because a match leaves the loop at
                        ' once, the result is True only if some 'Adm' row matched.
                        ZugangAdmin = False
                    End If
                    rsPWAdo.MoveNext()
                Loop
            Else
                ZugangAdmin = True
            End If

            ' Errors from Close are ignored. Clearing the field keeps it from holding a closed
            ' recordset.
            Try
                rsPWAdo.Close()
                rsPWAdo = Nothing
            Catch ex As Exception
            End Try

            ' On access, Bool3 receives the new Checked state and the password box is cleared. On
            ' refusal, the earlier state is restored and the typed password stays in the box.
            If ZugangAdmin = True Then
                Schreibschutzaktivieren()
                iniW("Logger_" & AktuBTB, "Bool3", cbDLSchreibschutzAdmin.Checked, BTBINIDatei)
                If cbDLSchreibschutzAdmin.Checked = True Then
                    MsgBox("Schreibschutz wurde aktiviert.")
                Else
                    MsgBox("Schreibschutz wurde deaktiviert.")
                End If
                tbAdminPW.Clear()
            Else
                cbDLSchreibschutzAdmin.Checked = cbDLSchreibschutzAdminSTATUS 'Zustand darf nicht geändert werden!
                MsgBox("Passwort falsch!", , "Datenlogger")
            End If
        End If
    End Sub


    Private Sub Label1_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs)


    End Sub
    ''' <summary>
    ''' Accepts only digits and Backspace, so no sign or separator can be typed. Pasting through the
    ''' context menu does not pass through KeyPress.
    ''' </summary>
    Private Sub txSBW4Zeitstempel_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txSBW4Zeitstempel.KeyPress
        Select Case e.KeyChar
            Case ControlChars.Back, "0"c To "9"c 'Ganze Zahlen
            Case Else
                e.Handled = True 'Ungültig
        End Select
    End Sub
    Private Sub txSBW4Nutzwert_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txSBW4Nutzwert.KeyPress
        Select Case e.KeyChar
            Case ControlChars.Back, "0"c To "9"c 'Ganze Zahlen
            Case Else
                e.Handled = True 'Ungültig
        End Select
    End Sub
    Private Sub txSBW4PAR_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txSBW4PAR.KeyPress
        Select Case e.KeyChar
            Case ControlChars.Back, "0"c To "9"c 'Ganze Zahlen
            Case Else
                e.Handled = True 'Ungültig
        End Select
    End Sub
    ''' <summary>
    ''' Allows a comma as decimal separator but not a period. Nothing limits the comma to one
    ''' occurrence.
    ''' </summary>
    Private Sub txSBW4Faktor_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txSBW4Faktor.KeyPress
        Select Case e.KeyChar
            Case ControlChars.Back, "0"c To "9"c, ","c
            Case Else
                e.Handled = True 'Ungültig
        End Select
    End Sub
    Private Sub txSBW4BENullM_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txSBW4BENullM.KeyPress
        Select Case e.KeyChar
            Case ControlChars.Back, "0"c To "9"c, ","c
            Case Else
                e.Handled = True 'Ungültig
        End Select
    End Sub
    Private Sub txSBW4KUm_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txSBW4KUm.KeyPress
        Select Case e.KeyChar
            Case ControlChars.Back, "0"c To "9"c, ","c
            Case Else
                e.Handled = True 'Ungültig
        End Select
    End Sub
    Private Sub txSBW4BUm_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txSBW4BUm.KeyPress
        Select Case e.KeyChar
            Case ControlChars.Back, "0"c To "9"c, ","c
            Case Else
                e.Handled = True 'Ungültig
        End Select
    End Sub

    Private Sub txSBW4KUm_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs)
    End Sub

    Private Sub txSBW4BENullM_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs)

    End Sub

    Private Sub rbM_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rbM.CheckedChanged
        If rbM.Checked Then
            lbmcm1.Text = "m"
        Else
            lbmcm1.Text = "cm"
        End If
    End Sub
    ''' <summary>
    ''' Switches all three unit labels together, unlike rbM, which switches one.
    ''' </summary>
    Private Sub rbMXL_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rbMXL.CheckedChanged
        If rbMXL.Checked Then
            lbmcm1XL.Text = "m"
            lbmcm2XL.Text = "m"
            lbmcm3XL.Text = "m"
        Else
            lbmcm1XL.Text = "cm"
            lbmcm2XL.Text = "cm"
            lbmcm3XL.Text = "cm"
        End If
    End Sub

    ''' <summary>
    ''' Only sets the shared SchleifeExit flag and clears the from-date option. Any running work
    ''' stops only where that flag is read.
    ''' </summary>
    Private Sub btStopSB_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btStopSB.Click
        SchleifeExit = True
        cbAbDatumEinlesenSB.Checked = False
    End Sub

    ''' <summary>
    ''' A non-empty parameter name disables the manual value and the level-parameter fields;
    ''' clearing the name re-enables them. Text consisting only of spaces counts as non-empty.
    ''' </summary>
    Private Sub txSBW4ParNameKU_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txSBW4ParNameKU.TextChanged
        If Not txSBW4ParNameKU.Text = "" Then
            txSBW4KUm.Enabled = False
            txSBW4ParNameKUNiveau.Enabled = False
        Else
            txSBW4KUm.Enabled = True
            txSBW4ParNameKUNiveau.Enabled = True
        End If
    End Sub

    Private Sub txSBW4ParNameBU_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txSBW4ParNameBU.TextChanged
        If Not txSBW4ParNameBU.Text = "" Then
            txSBW4BUm.Enabled = False
            txSBW4ParNameBUNiveau.Enabled = False
        Else
            txSBW4BUm.Enabled = True
            txSBW4ParNameBUNiveau.Enabled = True
        End If
    End Sub
    Private Sub txSBW4ParNameKUXL_TextChanged(sender As Object, e As EventArgs) Handles txSBW4ParNameKUXL.TextChanged
        If Not txSBW4ParNameKUXL.Text = "" Then
            txSBW4KUmXL.Enabled = False
            txSBW4ParNameKUNiveauXL.Enabled = False
        Else
            txSBW4KUmXL.Enabled = True
            txSBW4ParNameKUNiveauXL.Enabled = True
        End If
    End Sub

    Private Sub txSBW4ParNameBUXL_TextChanged(sender As Object, e As EventArgs) Handles txSBW4ParNameBUXL.TextChanged
        If Not txSBW4ParNameBUXL.Text = "" Then
            txSBW4BUmXL.Enabled = False
            txSBW4ParNameBUNiveauXL.Enabled = False
        Else
            txSBW4BUmXL.Enabled = True
            txSBW4ParNameBUNiveauXL.Enabled = True
        End If
    End Sub


    ''' <summary>
    ''' Together with cbImmerXTageRuckwirkend_CheckedChanged, this makes the two options mutually
    ''' exclusive. Unchecking the other box raises its handler with Checked False, so the calls do
    ''' not loop. Unchecking one box leaves the other as it is.
    ''' </summary>
    Private Sub cbAbDatumEinlesen_CheckedChanged(sender As Object, e As EventArgs) Handles cbAbDatumEinlesen.CheckedChanged
        If cbAbDatumEinlesen.Checked Then
            cbImmerXTageRuckwirkend.Checked = False
        End If
    End Sub

    Private Sub tbImmerXTageRuckwirkend_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles tbImmerXTageRuckwirkend.KeyPress
        Select Case e.KeyChar
            Case ControlChars.Back, "0"c To "9"c 'Ganze Zahlen
            Case Else
                e.Handled = True 'Ungültig
        End Select
    End Sub

    ''' <summary>
    ''' An empty box reverts to 2 on leaving, while "0" is kept as typed.
    ''' </summary>
    Private Sub tbImmerXTageRuckwirkend_LostFocus(sender As Object, e As EventArgs) Handles tbImmerXTageRuckwirkend.LostFocus
        If tbImmerXTageRuckwirkend.Text = "" Then
            tbImmerXTageRuckwirkend.Text = "2"
        End If
    End Sub

    Private Sub cbImmerXTageRuckwirkend_CheckedChanged(sender As Object, e As EventArgs) Handles cbImmerXTageRuckwirkend.CheckedChanged
        If cbImmerXTageRuckwirkend.Checked Then
            cbAbDatumEinlesen.Checked = False
        End If
    End Sub
    ''' <summary>
    ''' Setting Value here raises ValueChanged again. Example: with today being the 10th and the
    ''' 12th picked, the value becomes the 10th. The second call then takes the Else branch, raises
    ''' an end date of the 8th to the 10th, and updates the label. A midnight Date converts to text
    ''' without a time part.
    ''' </summary>
    Private Sub DTPAbfrageDatum_ValueChanged(sender As Object, e As EventArgs) Handles DTPAbfrageDatum.ValueChanged
        'Prüfung ob das Abfragedatum größer als das aktuelle Datum ist..
        If DTPAbfrageDatum.Value.Date > Now.Date Then
            DTPAbfrageDatum.Value = Now.Date
        Else
            'Prüfung ob das Abfragedatum größer als das Enddatum ist..
            If DTPAbfrageDatum.Value.Date > DTPAbfrageBisDatum.Value.Date Then
                DTPAbfrageBisDatum.Value = DTPAbfrageDatum.Value.Date
            End If
            cbAbDatumEinlesen.Text = "Datenimport vom  " & DTPAbfrageDatum.Value.Date & "  bis"
        End If
    End Sub

End Class
