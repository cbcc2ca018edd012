' Saves the main form's settings to three stores when ProgEinstellungenSpeichern runs. Two
' autostart flags go through INI.iniW into INIDatei. Most check boxes and numeric fields go to
' My.Settings. The scheduling controls for the MB, TB and SB groups go into the first row of
' tblOPCSetup over the connection Cn. Along the way it creates or deletes a VBScript in the user's
' Startup folder that launches the program after a delay, and My.Settings.Save runs before the
' database is touched.
Imports ADODB
Imports OpcLabs.EasyOpc.DataAccess
Imports System.IO

Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Recordset field that this method opens, writes, closes and sets to Nothing within one call,
    ''' so after the call it holds Nothing.
    ''' </summary>
    Public rsKAAdo As ADODB.Recordset


    ''' <summary>
    ''' Reads control state directly, so it must run on the UI thread while the form's controls
    ''' exist; only script-creation errors are reported to the user.
    ''' </summary>
    Private Sub ProgEinstellungenSpeichern()

        ' Both flags are stored as text through CStr under a section named after AktuBTB2, so each
        ' AktuBTB2 value keeps its own pair of flags in the same file.
        INI.iniW("Logger_" & AktuBTB2, "cbDLWindowsAutostartPerRegistry", CStr(cbDLWindowsAutostartPerRegistry.Checked), INIDatei)
        INI.iniW("Logger_" & AktuBTB2, "cbDLWindowsAutostart", CStr(DLWindowsAutostart.Checked), INIDatei)

        ' CBool of a CheckState maps Unchecked (0) to False and both Checked (1) and Indeterminate
        ' (2) to True, so an indeterminate box reloads as checked.
        My.Settings.cbAuslesenStarten = CBool(cbLoggerBeimStartAuslesen.CheckState)
        My.Settings.cbLoggerBeimStartAuslesenTB = CBool(cbLoggerBeimStartAuslesenTB.CheckState)
        My.Settings.cbBeiStart3TageVorherAuslesen = CBool(cbBeiStart3TageVorherAuslesen.CheckState)
        My.Settings.BeiStartTageWert = nudStartTage.Value
        My.Settings.cbLoggerBeimStartAuslesenSB = CBool(cbLoggerBeimStartAuslesenSB.CheckState)
        My.Settings.cbLoggerStartMinimiert = CBool(cbMinimiertStarten.CheckState)
        My.Settings.cbWerteVortagUndAktutagTB = CBool(cbWerteVortagUndAktutagTB.CheckState)
        My.Settings.cbLoggerKeinHinweisBeimBeenden = CBool(cbLoggerKeinHinweisBeimBeenden.CheckState)

        ' Bool1 receives the raw CheckState without CBool, and StartVerzSec keeps the delay in
        ' seconds that the script below turns into milliseconds.
        My.Settings.Bool1 = DLWindowsAutostart.CheckState
        My.Settings.StartVerzSec = nudDLWindowsAutostart.Value

        ' The script name includes lbBTB.Text, for example "DL-Start_A.vbs" when it shows "A". The
        ' delete branch uses the same name, so a script saved under an earlier lbBTB.Text is not
        ' removed.
        Dim AutoZielStartVBFile = "DL-Start_" & lbBTB.Text & ".vbs"
        Dim AutoQuelleStartVBFile = System.Environment.GetFolderPath(Environment.SpecialFolder.Startup)
        Dim AutoQuelleStartVBFile2 As String = My.Application.Info.DirectoryPath
        Dim DLNameExe = My.Application.Info.AssemblyName & ".exe"
        If DLWindowsAutostart.Checked = True Then
            Try
                ' The False argument overwrites rather than appends, so each save regenerates the
                ' whole script and a changed delay or path takes effect at the next logon.
                Dim DLDateiName As New System.IO.StreamWriter(AutoQuelleStartVBFile & "\" & AutoZielStartVBFile, False, System.Text.Encoding.Default)
                DLDateiName.WriteLine("'DALTETEC Datenlogger -  Rentetix DALTETEC Betriebstagebuch NG")
                DLDateiName.WriteLine("'Diese Funktion startet den Datenlogger nach Ablauf der Verzögerungszeit")
                DLDateiName.WriteLine("'________________________________________")
                DLDateiName.WriteLine("")
                DLDateiName.WriteLine("")
                DLDateiName.WriteLine("Dim oShell")
                DLDateiName.WriteLine("Dim boolDLEin")
                DLDateiName.WriteLine("Dim RegKey")
                DLDateiName.WriteLine("")
                ' With On Error Resume Next in the generated script, a missing registry value
                ' makes RegRead fail and leaves boolDLEin empty. The comparison with "True" is
                ' then false, and the script goes on to start the program.
                DLDateiName.WriteLine("On error resume next")
                ' The registry value read is _LoggerIstAktiv for AktuBTB2 in the current user's
                ' hive; when it equals "True" the script quits without launching anything.
                DLDateiName.WriteLine("RegKey = ""HKEY_CURRENT_USER\Software\VB and VBA Program Settings\DALTETECBtNet\" & AktuBTB2 & "\_LoggerIstAktiv""")
                DLDateiName.WriteLine("Set oShell = WScript.CreateObject (""WSCript.shell"")")
                DLDateiName.WriteLine("boolDLEin = oShell.RegRead(RegKey)")
                DLDateiName.WriteLine("Set oShell = Nothing")
                DLDateiName.WriteLine("")
                DLDateiName.WriteLine("")
                DLDateiName.WriteLine("If boolDLEin = (""True"") Then")
                DLDateiName.WriteLine("WScript.Quit()")
                DLDateiName.WriteLine("Else")
                DLDateiName.WriteLine("Set oShell = WScript.CreateObject (""WSCript.shell"")")
                ' The numeric control holds seconds and WScript.Sleep takes milliseconds, so a
                ' value of 30 writes "WSCript.Sleep 30000".
                DLDateiName.WriteLine("WSCript.Sleep " & (nudDLWindowsAutostart.Value * 1000))
                ' The executable path is fixed at save time from the application directory and
                ' assembly name, so after the program is moved the settings must be saved again to
                ' refresh the script.
                DLDateiName.WriteLine("oShell.run Chr(34) & """ & AutoQuelleStartVBFile2 & "\" & DLNameExe & """")
                DLDateiName.WriteLine("End If")
                DLDateiName.WriteLine("")
                DLDateiName.WriteLine("Set oShell = Nothing")
                DLDateiName.Close()

            Catch ex As Exception
                ' Failures such as an unwritable Startup folder are shown as a message, and saving
                ' then continues with the remaining settings.
                System.Windows.Forms.MessageBox.Show("Das Autostart-Skript konnte nicht erstellt werden: " & ex.Message)
            End Try
        Else
            Try
                ' With autostart off, the script is removed if it exists; any deletion error is
                ' swallowed so the rest of the settings still save.
                If System.IO.File.Exists(AutoQuelleStartVBFile & "\" & AutoZielStartVBFile) = True Then
                    My.Computer.FileSystem.DeleteFile(AutoQuelleStartVBFile & "\" & AutoZielStartVBFile)
                End If
            Catch ex As Exception

            End Try
        End If

        My.Settings.cbAusgelDateiInArchivTB = CBool(cbInArchivTB.CheckState)
        My.Settings.cbAusgelDateiInArchivMB = CBool(cbInArchivMB.CheckState)
        My.Settings.cbNachAuslesenBeenden = CBool(cbLoggerNachAuslesenBeenden.CheckState)
        My.Settings.cbOPCAutostart = CBool(cbOPCAutostart.CheckState)

        My.Settings.cbTagInMonat = CBool(cbTagInMonat.CheckState)
        My.Settings.cbMBWertÜberschreiben = CBool(cbMBWertÜberschreiben.CheckState)
        ' Persists every My.Settings assignment above in one step, before any database work that
        ' could throw.
        My.Settings.Save()

        ' A client-side cursor with optimistic locking buffers the AddNew and field edits until
        ' Update sends them.
        rsKAAdo = dbOpenRsTBL(Cn, "tblOPCSetup", CursorTypeEnum.adOpenDynamic,
                              LockTypeEnum.adLockOptimistic, CursorLocationEnum.adUseClient)

        ' The table is treated as one settings row. A non-empty recordset is positioned on its
        ' first record and edited in place, an empty one gets a new row, and further rows are
        ' never touched here.
        If rsKAAdo.EOF = False Then
            rsKAAdo.MoveFirst()
        End If
        If rsKAAdo.EOF = True Then
            ' The insert and update branches write the same set of fields, so a new control needs
            ' its field added in both branches.
            rsKAAdo.AddNew()
            ' Check boxes store their CheckState (0, 1 or 2), radio buttons store a Boolean, and
            ' text controls store their raw text with no parsing of times or minute values.
            rsKAAdo.Fields("CBZeitsteuerungEin").Value = CBZeitsteuerung.CheckState
            rsKAAdo.Fields("RBEinParameter").Value = RBEinParameter.Checked
            rsKAAdo.Fields("RBAlleParameter").Value = RBAlleParameter.Checked
            rsKAAdo.Fields("CBAufVortag").Value = CBAufVortag.CheckState
            rsKAAdo.Fields("RBUhrzeit").Value = RBUhrzeit.Checked
            rsKAAdo.Fields("RBAlleMinuten").Value = RBAlleMinuten.Checked
            rsKAAdo.Fields("CBWertÜberschreiben").Value = CBWertÜberschreiben.CheckState
            rsKAAdo.Fields("AbfrageUhrzeit").Value = MaskedUhrzeit.Text
            rsKAAdo.Fields("AbfrageAlleMinuten").Value = txtMinuten.Text
            rsKAAdo.Fields("AbfrageUhrzeitZyklusMB").Value = txtZyklusStartMinuteMB.Text
            rsKAAdo.Fields("CBEinzelParameter").Value = CBEinParameter.Text

            rsKAAdo.Fields("CBZeitsteuerungEinTB").Value = CBZeitsteuerungTB.CheckState
            rsKAAdo.Fields("RBEinParameterTB").Value = RBEinParameterTB.Checked
            rsKAAdo.Fields("RBAlleParameterTB").Value = RBAlleParameterTB.Checked
            rsKAAdo.Fields("CBAufVortagTB").Value = CBAufVortagTB.CheckState
            rsKAAdo.Fields("RBUhrzeitTB").Value = RBUhrzeitTB.Checked
            rsKAAdo.Fields("RBAlleMinutenTB").Value = RBAlleMinutenTB.Checked
            rsKAAdo.Fields("AbfrageUhrzeitTB").Value = MaskedUhrzeitTB.Text
            rsKAAdo.Fields("AbfrageAlleMinutenTB").Value = txtMinutenTB.Text
            rsKAAdo.Fields("AbfrageUhrzeitZyklusTB").Value = txtZyklusStartMinuteTB.Text
            rsKAAdo.Fields("CBEinzelParameterTB").Value = CBEinParameterTB.Text

            rsKAAdo.Fields("CBZeitsteuerungEinSB").Value = cbZeitsteuerungSB.CheckState
            rsKAAdo.Fields("RBEinParameterSB").Value = RBEinParameterSB.Checked
            rsKAAdo.Fields("RBAlleParameterSB").Value = RBAlleParameterSB.Checked
            rsKAAdo.Fields("CBAufVortagSB").Value = cbAufVortagSB.CheckState
            rsKAAdo.Fields("RBUhrzeitSB").Value = rbUhrzeitSB.Checked
            rsKAAdo.Fields("RBAlleMinutenSB").Value = rbAlleMinutenSB.Checked
            ' Only the SB group carries the rbOPCistTrueSB, txOPCistTrueDelaySB, cbOPCistTrueSB
            ' and lbOPCistTrueDBNrSB fields.
            rsKAAdo.Fields("rbOPCistTrueSB").Value = rbOPCistTrueSB.Checked
            rsKAAdo.Fields("txOPCistTrueDelaySB").Value = txOPCistTrueDelaySB.Text
            rsKAAdo.Fields("AbfrageUhrzeitSB").Value = MaskedUhrzeitSB.Text
            rsKAAdo.Fields("AbfrageAlleMinutenSB").Value = txtMinutenSB.Text
            rsKAAdo.Fields("AbfrageUhrzeitZyklusSB").Value = txtZyklusStartMinuteSB.Text
            rsKAAdo.Fields("CBEinzelParameterSB").Value = cbEinParameterSB.Text
            rsKAAdo.Fields("cbOPCistTrueSB").Value = cbOPCistTrueSB.Text
            rsKAAdo.Fields("lbOPCistTrueDBNrSB").Value = lbOPCistTrueDBNrSB.Text
            ' Nothing in this method catches database errors, so a failing Update propagates to
            ' the caller after My.Settings has already been saved.
            rsKAAdo.Update()
        Else

            rsKAAdo.Fields("CBZeitsteuerungEin").Value = CBZeitsteuerung.CheckState
            rsKAAdo.Fields("RBEinParameter").Value = RBEinParameter.Checked
            rsKAAdo.Fields("RBAlleParameter").Value = RBAlleParameter.Checked
            rsKAAdo.Fields("CBAufVortag").Value = CBAufVortag.CheckState
            rsKAAdo.Fields("RBUhrzeit").Value = RBUhrzeit.Checked
            rsKAAdo.Fields("RBAlleMinuten").Value = RBAlleMinuten.Checked
            rsKAAdo.Fields("AbfrageUhrzeitZyklusMB").Value = txtZyklusStartMinuteMB.Text

            rsKAAdo.Fields("CBWertÜberschreiben").Value = CBWertÜberschreiben.CheckState
            rsKAAdo.Fields("AbfrageUhrzeit").Value = MaskedUhrzeit.Text
            rsKAAdo.Fields("AbfrageAlleMinuten").Value = txtMinuten.Text
            rsKAAdo.Fields("CBEinzelParameter").Value = CBEinParameter.Text

            rsKAAdo.Fields("CBZeitsteuerungEinTB").Value = CBZeitsteuerungTB.CheckState
            rsKAAdo.Fields("RBEinParameterTB").Value = RBEinParameterTB.Checked
            rsKAAdo.Fields("RBAlleParameterTB").Value = RBAlleParameterTB.Checked
            rsKAAdo.Fields("CBAufVortagTB").Value = CBAufVortagTB.CheckState
            rsKAAdo.Fields("RBUhrzeitTB").Value = RBUhrzeitTB.Checked
            rsKAAdo.Fields("RBAlleMinutenTB").Value = RBAlleMinutenTB.Checked
            rsKAAdo.Fields("AbfrageUhrzeitTB").Value = MaskedUhrzeitTB.Text
            rsKAAdo.Fields("AbfrageAlleMinutenTB").Value = txtMinutenTB.Text
            rsKAAdo.Fields("AbfrageUhrzeitZyklusTB").Value = txtZyklusStartMinuteTB.Text
            rsKAAdo.Fields("CBEinzelParameterTB").Value = CBEinParameterTB.Text

            rsKAAdo.Fields("CBZeitsteuerungEinSB").Value = cbZeitsteuerungSB.CheckState
            rsKAAdo.Fields("RBEinParameterSB").Value = RBEinParameterSB.Checked
            rsKAAdo.Fields("RBAlleParameterSB").Value = RBAlleParameterSB.Checked
            rsKAAdo.Fields("CBAufVortagSB").Value = cbAufVortagSB.CheckState
            rsKAAdo.Fields("RBUhrzeitSB").Value = rbUhrzeitSB.Checked
            rsKAAdo.Fields("RBAlleMinutenSB").Value = rbAlleMinutenSB.Checked
            rsKAAdo.Fields("rbOPCistTrueSB").Value = rbOPCistTrueSB.Checked
            rsKAAdo.Fields("txOPCistTrueDelaySB").Value = txOPCistTrueDelaySB.Text
            rsKAAdo.Fields("AbfrageUhrzeitSB").Value = MaskedUhrzeitSB.Text
            rsKAAdo.Fields("AbfrageAlleMinutenSB").Value = txtMinutenSB.Text
            rsKAAdo.Fields("AbfrageUhrzeitZyklusSB").Value = txtZyklusStartMinuteSB.Text
            rsKAAdo.Fields("CBEinzelParameterSB").Value = cbEinParameterSB.Text
            rsKAAdo.Fields("cbOPCistTrueSB").Value = cbOPCistTrueSB.Text
            rsKAAdo.Fields("lbOPCistTrueDBNrSB").Value = lbOPCistTrueDBNrSB.Text
            rsKAAdo.Update()
        End If
        ' Closing and clearing the field after each save means the next call always opens a fresh
        ' recordset.
        rsKAAdo.Close()
        rsKAAdo = Nothing
    End Sub
End Class
