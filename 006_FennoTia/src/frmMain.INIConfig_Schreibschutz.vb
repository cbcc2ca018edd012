Imports System.IO
Imports Microsoft.Win32
Imports ADODB


Imports OpcLabs.BaseLib
Imports OpcLabs.BaseLib.Com
Imports OpcLabs.EasyOpc
Imports OpcLabs.EasyOpc.DataAccess
Imports OpcLabs.EasyOpc.DataAccess.Generic

Imports System.Runtime.InteropServices


Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

    Public Enum eActionState As Integer
        DoNothing = 0
        DoActivate = 1
        DoClose = 2
        DoKill = 3
    End Enum

    ''' <summary>
    ''' Rebuilds the INI file from the current form state. The user first picks whether the logger
    ''' should start with it. The old file is then deleted, each report section's keys are written,
    ''' and the Sicherheit section is written last. The user's answer is kept in benutzenIniStr, so
    ''' the flag is written only at the end.
    ''' </summary>
    Private Sub btINIConfig_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btINIConfig.Click
        Dim files As String = ""
        Dim benutzen As Boolean
        ' benutzen is True when the user answers No, which is also the default button because of
        ' DefaultButton2. So a plain Enter press means the logger will start without the INI file.
        benutzen = MsgBox("JA - Datenlogger startet künftig MIT 'LoggerConfig.ini'" & vbCrLf & "NEIN - Datenlogger startet OHNE 'LoggerConfig.ini'" & vbCrLf & vbCrLf & "Diese Einstellung können Sie auch direkt in der Konfigurationsdatei anpassen. " & vbCrLf & "[Sicherheit] ConfigIniDatei_verwenden(1,0)", MsgBoxStyle.YesNo + MsgBoxStyle.Question + MsgBoxStyle.DefaultButton2, "Konfigurationsdatei") = MsgBoxResult.No

        Dim benutzenIniStr As String

        ' The integer is converted to a string here, so No stores "0" and Yes stores "1" in
        ' ConfigIniDatei_verwenden.
        If benutzen = True Then
            benutzenIniStr = 0
        Else
            benutzenIniStr = 1
        End If

        Try
            ' benutzen is reused below as the exists flag. Its earlier meaning has already been
            ' captured in benutzenIniStr.
            Dim fiBackup As FileInfo = New FileInfo(INIDatei)

            '---Gegebenenfalls Datei löschen
            benutzen = fiBackup.Exists
            ' Deleting first means the file holds only the keys written below, not entries left
            ' from an earlier layout.
            If benutzen = True Then
                File.Delete(INIDatei)
            End If

            ' Write values to the ini-file.
            INI.iniW("Startoptionen", "MonatsberichtBeimStartAuslesen(1,0)", CStr(cbLoggerBeimStartAuslesen.CheckState), INIDatei)
            ' CStr of a CheckState gives its numeric value: 1 for checked, 0 for unchecked and 2
            ' for indeterminate. This matches the "(1,0)" hint in the key name.
            INI.iniW("Startoptionen", "TagesberichtBeimStartAuslesen(1,0)", CStr(cbLoggerBeimStartAuslesenTB.CheckState), INIDatei)
            INI.iniW("Startoptionen", "SonderbauwerkBeimStartAuslesen(1,0)", CStr(cbLoggerBeimStartAuslesenSB.CheckState), INIDatei)
            INI.iniW("Startoptionen", "BeiStartxTageVorherAuslesen(1,0)", CStr(cbBeiStart3TageVorherAuslesen.CheckState), INIDatei)
            INI.iniW("Startoptionen", "AnzahlTageVorher(Int)", nudStartTage.Value.ToString, INIDatei)
            INI.iniW("Startoptionen", "LoggerMinimiertStarten(1,0)", CStr(cbMinimiertStarten.CheckState), INIDatei)
            INI.iniW("Startoptionen", "LoggerNachAuslesenBeenden(1,0)", CStr(cbLoggerNachAuslesenBeenden.CheckState), INIDatei)
            INI.iniW("Startoptionen", "", "", INIDatei)
            INI.iniW("MonatsberichtAusgabe", "ZeitsteuerungEin(1,0)", CStr(CBZeitsteuerung.CheckState), INIDatei)
            ' A Boolean passed to the string parameter is written as "True" or "False", as the
            ' "(True,False)" key names expect. The radio buttons use this form, not the 1/0
            ' digits.
            INI.iniW("MonatsberichtAusgabe", "AlleParameterAuslesen(True,False)", RBAlleParameter.Checked, INIDatei)
            INI.iniW("MonatsberichtAusgabe", "StartZeit_Uhrzeit(True,False)", RBUhrzeit.Checked, INIDatei)
            ' The masked text is written as shown, so an incomplete mask is stored as it is.
            INI.iniW("MonatsberichtAusgabe", "StartZeit_Uhrzeit_Um(Time_05:00)", MaskedUhrzeit.Text, INIDatei)
            INI.iniW("MonatsberichtAusgabe", "StartZeit_AlleMinuten(True,False)", RBAlleMinuten.Checked, INIDatei)
            INI.iniW("MonatsberichtAusgabe", "StartZeit_AlleMinutenWert(Int_60)", txtMinuten.Text, INIDatei)
            INI.iniW("MonatsberichtAusgabe", "ZyklusstartAbMinute(int)", txtZyklusStartMinuteMB.Text, INIDatei)
            INI.iniW("MonatsberichtAusgabe", "SpeicherdatumIstVortag(1,0)", CStr(CBAufVortag.CheckState), INIDatei)
            INI.iniW("MonatsberichtAusgabe", "AusgeleseneDateiInArchivVerschieben(1,0)", CStr(cbInArchivMB.CheckState), INIDatei)
            INI.iniW("MonatsberichtAusgabe", "WertImBTBÜberschreiben(1,0)", CStr(CBWertÜberschreiben.CheckState), INIDatei)
            INI.iniW("MonatsberichtAusgabe", "", "", INIDatei)

            INI.iniW("TagesberichtAusgabe", "ZeitsteuerungEin(1,0)", CStr(CBZeitsteuerungTB.CheckState), INIDatei)
            INI.iniW("TagesberichtAusgabe", "AlleParameterAuslesen(True,False)", RBAlleParameterTB.Checked, INIDatei)
            INI.iniW("TagesberichtAusgabe", "StartZeit_Uhrzeit(True,False)", RBUhrzeitTB.Checked, INIDatei)
            INI.iniW("TagesberichtAusgabe", "StartZeit_AlleMinuten(True,False)", RBAlleMinutenTB.Checked, INIDatei)
            INI.iniW("TagesberichtAusgabe", "StartZeit_AlleMinutenWert(Int_60)", txtMinutenTB.Text, INIDatei)
            INI.iniW("TagesberichtAusgabe", "StartZeit_Uhrzeit_Um(Time_05:00)", MaskedUhrzeitTB.Text, INIDatei)
            INI.iniW("TagesberichtAusgabe", "ZyklusstartAbMinute(int)", txtZyklusStartMinuteTB.Text, INIDatei)
            INI.iniW("TagesberichtAusgabe", "SpeicherdatumIstVortag(1,0)", CStr(CBAufVortagTB.CheckState), INIDatei)
            INI.iniW("TagesberichtAusgabe", "WerteVomVortagUndAktuellenTagLesen(1,0)", CStr(cbWerteVortagUndAktutagTB.CheckState), INIDatei)
            INI.iniW("TagesberichtAusgabe", "AusgeleseneDateiInArchivVerschieben(1,0)", CStr(cbInArchivTB.CheckState), INIDatei)
            INI.iniW("TagesberichtAusgabe", "WertImBTBÜberschreiben(1,0)", CStr(CBWertÜberschreiben.CheckState), INIDatei)
            INI.iniW("TagesberichtAusgabe", "Vortag&AktuellerTagAuslesen(1,0)", CStr(cbWerteVortagUndAktutagTB.CheckState), INIDatei)
            INI.iniW("TagesberichtAusgabe", "AusgeleseneDateiInArchivVerschieben(1,0)", CStr(cbInArchivTB.CheckState), INIDatei)
            INI.iniW("TagesberichtAusgabe", "TageswerteInMonatsberichtÜbertragen(1,0)", CStr(cbTagInMonat.CheckState), INIDatei)
            ' InTBSpeichern reads cbMBWertÜberschreiben, not CBWertÜberschreiben, when it decides
            ' whether to replace stored values. This write uses the box that the storing code
            ' actually consults.
            INI.iniW("TagesberichtAusgabe", "WertImBTBÜberschreiben(1,0)", CStr(cbMBWertÜberschreiben.CheckState), INIDatei)

            INI.iniW("TagesberichtAusgabe", "", "", INIDatei)


            INI.iniW("SonderbauwerkAusgabe", "ZeitsteuerungEin(1,0)", CStr(cbZeitsteuerungSB.CheckState), INIDatei)
            INI.iniW("SonderbauwerkAusgabe", "AlleParameterAuslesen(True,False)", RBAlleParameterSB.Checked, INIDatei)
            INI.iniW("SonderbauwerkAusgabe", "StartZeit_Uhrzeit(True,False)", rbUhrzeitSB.Checked, INIDatei)
            INI.iniW("SonderbauwerkAusgabe", "StartZeit_AlleMinuten(True,False)", rbAlleMinutenSB.Checked, INIDatei)
            INI.iniW("SonderbauwerkAusgabe", "StartZeit_AlleMinutenWert(Int_60)", txtMinutenSB.Text, INIDatei)
            INI.iniW("SonderbauwerkAusgabe", "StartZeit_Uhrzeit_Um(Time_05:00)", MaskedUhrzeitSB.Text, INIDatei)
            INI.iniW("SonderbauwerkAusgabe", "ZyklusstartAbMinute(int)", txtZyklusStartMinuteSB.Text, INIDatei)
            INI.iniW("SonderbauwerkAusgabe", "SpeicherdatumIstVortag(1,0)", CStr(cbAufVortagSB.CheckState), INIDatei)


            INI.iniW("SonderbauwerkAusgabe", "", "", INIDatei)

            INI.iniW("Sicherheit", "SchreibschutzLoggerEinstellungen(1,0)", CStr(cbSchreibschutz.CheckState), INIDatei)
            ' This is written after all other sections, with the answer from the first dialog.
            INI.iniW("Sicherheit", "ConfigIniDatei_verwenden(1,0)", benutzenIniStr, INIDatei)

            MsgBox("Die Konfigurationsdatei wurde im Programmordner des Datenloggers erstellt. " & vbCrLf & vbCrLf & "(Pfad...\Logger_*Anlage*\LoggerConfig.ini)")

        Catch ex As Exception
            ' Any failure from the delete or from one of the writes stops all remaining writes. It
            ' is reported with the exception's own message.
            MsgBox("Die Konfigurationsdatei konnte nicht erstellt werden:" & vbCrLf & ex.Message, MsgBoxStyle.Critical, "Konfigurationsdatei")
        End Try

    End Sub

    ''' <summary>
    ''' MouseUp runs after the click has already toggled Checked, so every test here sees the new
    ''' state. Turning the main protection off also clears the admin protection box. The new state
    ''' is stored in the INI file, only if it exists, and in My.Settings.Bool2.
    ''' </summary>
    Private Sub cbSchreibschutz_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles cbSchreibschutz.MouseUp
        Dim antwort As Boolean = False

        If cbSchreibschutz.Checked = False And cbDLSchreibschutzAdmin.Checked = True Then
            cbDLSchreibschutzAdmin.Checked = False
        End If

        ' This runs after the admin box has been adjusted, so it sees both boxes in their final
        ' state.
        Schreibschutzaktivieren()

        Try
            Dim fi As FileInfo = New FileInfo(INIDatei)
            antwort = fi.Exists
            If antwort = True Then
                INI.iniW("Sicherheit", "SchreibschutzLoggerEinstellungen(1,0)", CStr(cbSchreibschutz.CheckState), INIDatei)
            End If
            ' CBool(CUInt(...)) maps Unchecked (0) to False and both Checked and Indeterminate to
            ' True. Errors from the INI write or this line are swallowed, so the confirmation
            ' message still appears.
            My.Settings.Bool2 = CBool(CUInt(cbSchreibschutz.CheckState))
        Catch ex As Exception

        End Try

        If cbSchreibschutz.Checked = True Then
            MsgBox("Schreibschutz wurde aktiviert.")
        Else
            cbDLSchreibschutzAdmin.Checked = False
            MsgBox("Schreibschutz wurde deaktiviert.")
        End If

    End Sub


    ''' <summary>
    ''' Only an exact match of the entered text with the fixed code reveals the INI group, the
    ''' protection box and its label. A wrong entry does nothing and gives no message.
    ''' </summary>
    Private Sub btAdministrator_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btAdministrator.Click

        If tbPWAdminZugang.Text <> "24816" Then Exit Sub
        tbPWAdminZugang.Clear()

        GroupBoxINI.Visible = True
        cbSchreibschutz.Visible = True
        Label108.Visible = True

    End Sub

    ''' <summary>
    ''' Records the checked state before a click changes it. The MouseUp handler can then restore
    ''' that state when it refuses the change. This relies on focus arriving before MouseUp.
    ''' </summary>
    Private Sub cbDLSchreibschutzAdmin_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles cbDLSchreibschutzAdmin.GotFocus
        If cbDLSchreibschutzAdmin.Checked = True Then
            cbDLSchreibschutzAdminSTATUS = True
        Else
            cbDLSchreibschutzAdminSTATUS = False
        End If
    End Sub

    ''' <summary>
    ''' Changes the admin protection only when the main protection is off and the password check
    ''' passes. Otherwise the box is reset to the state saved on GotFocus.
    ''' </summary>
    Private Sub cbDLSchreibschutzAdmin_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles cbDLSchreibschutzAdmin.MouseUp

        ZugangAdmin = False

        Dim pw_zugang As String = tbAdminPW.Text

        Dim schreiben As String    'Adm
        Dim sPW As String

        If cbSchreibschutz.Checked = True Then
            cbDLSchreibschutzAdmin.Checked = cbDLSchreibschutzAdminSTATUS
            MsgBox("Diese Einstellung ist gesperrt und kann nicht verändert werden !", MsgBoxStyle.Information, "Datenlogger")
        Else

            ' The query selects the rows marked MP or Adm from tblKA on the shared connection Cn.
            ' Only Adm rows can grant access; MP rows are read but never match.
            rsPWAdo = dbOpenRs(Cn, "SELECT * FROM tblKA WHERE GDBemerkungen = 'MP' or GDBemerkungen = 'Adm' ", CursorTypeEnum.adOpenDynamic, LockTypeEnum.adLockOptimistic, CursorLocationEnum.adUseClient)
            If rsPWAdo.EOF = False Then

                rsPWAdo.MoveFirst()
                Do Until rsPWAdo.EOF = True

                    ' Appending "" turns a null field into an empty string. An Adm row with an
                    ' empty GdWerte therefore matches an empty password box.
                    schreiben = rsPWAdo.Fields.Item("GdBemerkungen").Value & ""
                    sPW = rsPWAdo.Fields.Item("GdWerte").Value & ""

                    ' The entered text must equal the stored GdWerte exactly. The first matching
                    ' Adm row ends the scan.
                    If schreiben = "Adm" And sPW = pw_zugang Then
                        ZugangAdmin = True
                        Exit Do
                    End If
                    rsPWAdo.MoveNext()

                Loop
            Else
                ' When no MP or Adm rows exist at all, access is granted without any password.
                ZugangAdmin = True
            End If
            rsPWAdo.Close()

            If ZugangAdmin = True Then
                Schreibschutzaktivieren()

                ' Uses the same CheckState-to-Boolean mapping as Bool2.
                My.Settings.Bool3 = CBool(CUInt(cbDLSchreibschutzAdmin.CheckState))

                If cbDLSchreibschutzAdmin.Checked = True Then
                    MsgBox("Schreibschutz wurde aktiviert.")
                Else
                    MsgBox("Schreibschutz wurde deaktiviert.")
                End If

                ' The password box is cleared only after success. After a wrong password its text
                ' remains.
                tbAdminPW.Clear()

            Else
                cbDLSchreibschutzAdmin.Checked = cbDLSchreibschutzAdminSTATUS
                MsgBox("Passwort falsch!", MsgBoxStyle.OkOnly, "Datenlogger")
            End If

        End If

    End Sub

    ''' <summary>
    ''' Toggles the OPC access-path list and its label together and swaps the button caption. The
    ''' list is emptied each time it is shown.
    ''' </summary>
    Private Sub btInfoZeigen_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btInfoZeigen.Click
        If cbOPCFehler.Visible = True Then
            cbOPCFehler.Visible = False
            lbOPCFehler.Visible = False
            btInfoZeigen.Text = "Info Zugriffspfad"
        Else
            cbOPCFehler.Visible = True
            lbOPCFehler.Visible = True
            btInfoZeigen.Text = "Info ausblenden"
            cbOPCFehler.Items.Clear()
        End If
    End Sub

    Private Sub cbOPCAutostart_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cbOPCAutostart.CheckedChanged
    End Sub

    Private Sub DLWindowsAutostart_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DLWindowsAutostart.CheckedChanged
        ' The two autostart options exclude each other. Checking this box unchecks the registry
        ' box, whose handler then removes the Run entry.
        If DLWindowsAutostart.Checked = True Then cbDLWindowsAutostartPerRegistry.Checked = False
    End Sub

    ''' <summary>
    ''' Autostart through the current user's Run key. The value name is "Logger_" plus AktuBTB2, so
    ''' each AktuBTB2 value gets its own entry. The value data is the program directory joined with
    ''' the assembly name.
    ''' </summary>
    Private Sub cbDLWindowsAutostartPerRegistry_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cbDLWindowsAutostartPerRegistry.CheckedChanged
        If cbDLWindowsAutostartPerRegistry.Checked = True Then

            DLWindowsAutostart.Checked = False

            Dim sp As String = My.Application.Info.DirectoryPath
            Dim [as] As String = My.Application.Info.AssemblyName

            ' CheckState.ToString writes the enum name, such as "Checked" or "Unchecked". The
            ' other INI keys use the numeric form from CStr.
            INI.iniW("My.Settings", "cbAutostartMitWin", cbDLWindowsAutostartPerRegistry.CheckState.ToString, INIDatei)

            ' CreateSubKey opens the Run key, creating it if absent. SetValue replaces an existing
            ' entry of the same name.
            Using runKey As RegistryKey = My.Computer.Registry.CurrentUser.CreateSubKey("SOFTWARE\Microsoft\Windows\CurrentVersion\Run\")
                runKey.SetValue("Logger_" & AktuBTB2, sp & "\" & [as])
            End Using
        Else

            INI.iniW("My.Settings", "cbAutostartMitWin", cbDLWindowsAutostartPerRegistry.CheckState.ToString, INIDatei)

            Using runKey As RegistryKey = My.Computer.Registry.CurrentUser.OpenSubKey("SOFTWARE\Microsoft\Windows\CurrentVersion\Run\", True)
                ' Passing False means a missing value raises no exception.
                runKey.DeleteValue("Logger_" & AktuBTB2, False)
            End Using
        End If
    End Sub
End Class
