' Saves and restores the logger settings of the main form and builds its parameter list.
' ProgEinstellungenSpeichern writes checkbox and timing values to the per-BTB INI file, to
' My.Settings and to the first row of tblOPCSetup. It also creates or deletes a VBScript in the
' Windows Startup folder that starts the program after a delay unless a registry flag marks the
' logger as already active. ListViewfüllen fills ListView1 from tblBt grouped by category, checks
' the parameters enabled in tblOPC, and builds the single-parameter combo boxes and the shared OPC
' DBNr/server/item lists from the checked rows. A mouse-up on the list caches the selected row in
' the selLV1 fields and then loads its OPC data or clears the inputs.
Option Strict Off
Option Explicit On

Imports ADODB
Imports System.IO

Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

#Region "Programmverwaltung"

    ''' <summary>
    ''' Die Einstellungen des Programms werden abhängig von AktuBTB in die Datei BTBINIDatei und in die Tabelle tblOPCSetup geschrieben.
    ''' </summary>
    Private Sub ProgEinstellungenSpeichern()

        ' Each logger option goes to the INI section "Logger_" plus AktuBTB, so every BTB keeps
        ' its own set of keys in BTBINIDatei. With Option Strict Off, the Boolean Checked values
        ' are passed to iniW without explicit conversion.
        INI.iniW("Logger_" & AktuBTB, "cbDLWindowsAutostartPerRegistry", cbDLWindowsAutostartPerRegistry.Checked, BTBINIDatei)
        INI.iniW("Logger_" & AktuBTB, "cbDLWindowsAutostart", DLWindowsAutostart.Checked, BTBINIDatei)
        INI.iniW("Logger_" & AktuBTB, "cbAuslesenStarten", cbLoggerBeimStartAuslesen.Checked, BTBINIDatei)
        INI.iniW("Logger_" & AktuBTB, "cbLoggerBeimStartAuslesenTB", cbLoggerBeimStartAuslesenTB.Checked, BTBINIDatei)
        INI.iniW("Logger_" & AktuBTB, "cbBeiStart3TageVorherAuslesen", cbBeiStart3TageVorherAuslesen.Checked, BTBINIDatei)
        ' The numeric up-down supplies a Decimal here rather than a checkbox state, so the value
        ' stored under BeiStartTageWert is a number of days.
        INI.iniW("Logger_" & AktuBTB, "BeiStartTageWert", nudStartTage.Value, BTBINIDatei)
        INI.iniW("Logger_" & AktuBTB, "cbLoggerKeinHinweisBeimBeenden", cbLoggerKeinHinweisBeimBeenden.Checked, BTBINIDatei)

        ' The CheckState enum is assigned to the setting directly, relying on Option Strict Off
        ' for the conversion. The delay in seconds is stored in StartVerzSec, next to the value
        ' baked into the startup script below.
        My.Settings.Bool1 = DLWindowsAutostart.CheckState
        My.Settings.StartVerzSec = CInt(nudDLWindowsAutostart.Value)

        ' The script name includes lbBTB.Text, so each BTB gets its own startup script and the
        ' file written here is the same one deleted in the Else branch.
        Dim StartupVbsFile As String = "DL-Start_" & lbBTB.Text & ".vbs"
        Dim StartUpFolder As String = Environment.GetFolderPath(Environment.SpecialFolder.Startup)
        Dim DLEXEPfad As String = My.Application.Info.DirectoryPath
        Dim DLNameEXE As String = My.Application.Info.AssemblyName & ".exe"

        ' When autostart is on, the script is rewritten on every save, so a changed delay or
        ' program path takes effect the next time Windows starts.
        If DLWindowsAutostart.Checked = True Then
            Try
                ' Append is False, so an existing script is overwritten. Encoding.Default writes
                ' in the system ANSI code page. Any IO exception is swallowed by the empty Catch,
                ' so a failed write leaves no trace and the rest of the settings are still saved.
                Dim sw As New StreamWriter(StartUpFolder & "\" & StartupVbsFile, False, System.Text.Encoding.Default)
                sw.WriteLine("'DALTETEC Datenlogger - " & " Rentetix DALTETEC Betriebstagebuch NG")
                sw.WriteLine("'Diese Funktion startet den Datenlogger nach Ablauf der Verzögerungszeit")
                sw.WriteLine("'________________________________________")
                sw.WriteLine("")
                sw.WriteLine("")
                sw.WriteLine("Dim oShell")
                sw.WriteLine("Dim boolDLEin")
                sw.WriteLine("Dim RegKey")
                sw.WriteLine("")
                ' The generated script ignores its own errors. If the registry value is missing,
                ' RegRead fails, boolDLEin stays empty, and the script falls through to the
                ' delayed start.
                sw.WriteLine("On error resume next")
                ' The registry path is where VB's SaveSetting stores values, so the script reads
                ' the "_LoggerIstAktiv" value of section AktuBTB2 under application "DALTETECBtNet".
                sw.WriteLine("RegKey = " & Chr(34) & "HKEY_CURRENT_USER\Software\VB and VBA Program Settings\DALTETECBtNet\" & AktuBTB2 & "\_LoggerIstAktiv" & Chr(34))
                sw.WriteLine("Set oShell = WScript.CreateObject (" & Chr(34) & "WSCript.shell" & Chr(34) & ")")
                sw.WriteLine("boolDLEin = oShell.RegRead(RegKey)")
                sw.WriteLine("Set oShell = Nothing")
                sw.WriteLine("")
                sw.WriteLine("")
                ' SaveSetting stores its values as strings, so the script compares against the
                ' text "True". A match means the logger is already active, and the script quits
                ' without starting a second instance.
                sw.WriteLine("If boolDLEin = (" & Chr(34) & "True" & Chr(34) & ") Then")
                sw.WriteLine("WScript.Quit()")
                sw.WriteLine("Else")
                sw.WriteLine("Set oShell = WScript.CreateObject (" & Chr(34) & "WSCript.shell" & Chr(34) & ")")
                ' The delay is converted from seconds to the milliseconds that WScript.Sleep
                ' expects. For example, a value of 30 in nudDLWindowsAutostart writes
                ' "WSCript.Sleep 30000".
                sw.WriteLine("WSCript.Sleep " & (nudDLWindowsAutostart.Value * 1000))
                ' The launched program is the running executable, built from the application
                ' directory and the assembly name plus ".exe".
                sw.WriteLine("oShell.run Chr(34) & " & Chr(34) & DLEXEPfad & "\" & DLNameEXE & Chr(34))
                sw.WriteLine("")
                sw.WriteLine("End If")
                sw.WriteLine("Set oShell = Nothing")
                sw.Close()
            Catch ex As Exception
            End Try
        Else
            ' With autostart off, any existing script of this BTB is removed. The Exists check
            ' skips the delete when there is nothing to remove, and errors are swallowed as in the
            ' write branch.
            Try
                If File.Exists(StartUpFolder & "\" & StartupVbsFile) Then
                    My.Computer.FileSystem.DeleteFile(StartUpFolder & "\" & StartupVbsFile)
                End If
            Catch ex As Exception
            End Try
        End If

        INI.iniW("Logger_" & AktuBTB, "cbLoggerBeimStartAuslesenSB", cbLoggerBeimStartAuslesenSB.Checked, BTBINIDatei)
        INI.iniW("Logger_" & AktuBTB, "cbLoggerStartMinimiert", cbMinimiertStarten.Checked, BTBINIDatei)
        INI.iniW("Logger_" & AktuBTB, "cbWerteVortagUndAktutagTB", cbWerteVortagUndAktutagTB.Checked, BTBINIDatei)
        ' The archive checkboxes are stored under the keys that ProgEinstellungenLaden reads
        ' back (one name each).
        INI.iniW("Logger_" & AktuBTB, "cbAusgelDateiInArchivTB", cbInArchivTB.Checked, BTBINIDatei)
        ' cbInArchivMB is stored under the key cbAusgelDateiInArchivMB.
        INI.iniW("Logger_" & AktuBTB, "cbAusgelDateiInArchivMB", cbInArchivMB.Checked, BTBINIDatei)
        INI.iniW("Logger_" & AktuBTB, "cbNachAuslesenBeenden", cbLoggerNachAuslesenBeenden.Checked, BTBINIDatei)
        INI.iniW("Logger_" & AktuBTB, "cbTagInMonat", cbTagInMonat.Checked, BTBINIDatei)
        INI.iniW("Logger_" & AktuBTB, "cbMBWertÜberschreiben", cbMBWertÜberschreiben.Checked, BTBINIDatei)

        ' tblOPCSetup is opened as a whole table and only its first row is used. An empty table
        ' gets a new row, and otherwise that first row is overwritten in place.
        rsKAAdo = dbOpenRsTBL(Cn, "tblOPCSetup", CursorTypeEnum.adOpenDynamic, LockTypeEnum.adLockOptimistic, CursorLocationEnum.adUseClient)
        If rsKAAdo.EOF = False Then
            rsKAAdo.MoveFirst()
        End If
        If rsKAAdo.EOF = True Then
            rsKAAdo.AddNew()
            rsKAAdo.Fields("CBZeitsteuerungEin").Value = CBZeitsteuerung.Checked
            rsKAAdo.Fields("RBEinParameter").Value = RBEinParameter.Checked
            rsKAAdo.Fields("RBAlleParameter").Value = RBAlleParameter.Checked
            rsKAAdo.Fields("CBAufVortag").Value = CBAufVortag.CheckState
            rsKAAdo.Fields("cbOPCistTrueMB").Value = cbImmerXTageRuckwirkend.CheckState
            ' The number of days to look back is capped at 60 before it is stored. For example,
            ' "75" is written back to the textbox as "60" and then saved in OPCUpdateRate.
            If CInt(tbImmerXTageRuckwirkend.Text) > 60 Then
                tbImmerXTageRuckwirkend.Text = "60"
            End If
            rsKAAdo.Fields("OPCUpdateRate").Value = tbImmerXTageRuckwirkend.Text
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
            rsKAAdo.Fields("AbfrageUhrzeitSB").Value = MaskedUhrzeitSB.Text
            rsKAAdo.Fields("AbfrageAlleMinutenSB").Value = txtMinutenSB.Text
            rsKAAdo.Fields("AbfrageUhrzeitZyklusSB").Value = txtZyklusStartMinuteSB.Text
            rsKAAdo.Fields("CBEinzelParameterSB").Value = cbEinParameterSB.Text
            ' Update commits the new row. The Else branch writes the same set of fields into the
            ' existing row.
            rsKAAdo.Update()
        Else
            rsKAAdo.Fields("CBZeitsteuerungEin").Value = CBZeitsteuerung.Checked
            rsKAAdo.Fields("RBEinParameter").Value = RBEinParameter.Checked
            rsKAAdo.Fields("RBAlleParameter").Value = RBAlleParameter.Checked
            rsKAAdo.Fields("CBAufVortag").Value = CBAufVortag.CheckState
            rsKAAdo.Fields("cbOPCistTrueMB").Value = cbImmerXTageRuckwirkend.CheckState
            If CInt(tbImmerXTageRuckwirkend.Text) > 60 Then
                tbImmerXTageRuckwirkend.Text = "60"
            End If
            rsKAAdo.Fields("OPCUpdateRate").Value = tbImmerXTageRuckwirkend.Text
            rsKAAdo.Fields("RBUhrzeit").Value = RBUhrzeit.Checked
            rsKAAdo.Fields("RBAlleMinuten").Value = RBAlleMinuten.Checked
            rsKAAdo.Fields("AbfrageUhrzeitZyklusMB").Value = txtZyklusStartMinuteMB.Text
            rsKAAdo.Fields("CBWertÜberschreiben").Value = CBWertÜberschreiben.CheckState
            rsKAAdo.Fields("AbfrageUhrzeit").Value = MaskedUhrzeit.Text
            rsKAAdo.Fields("AbfrageAlleMinuten").Value = txtMinuten.Text
            rsKAAdo.Fields("CBEinzelParameter").Value = CBEinParameter.Text
            rsKAAdo.Fields("CBZeitsteuerungEinTB").Value = CBZeitsteuerungTB.Checked
            rsKAAdo.Fields("RBEinParameterTB").Value = RBEinParameterTB.Checked
            rsKAAdo.Fields("RBAlleParameterTB").Value = RBAlleParameterTB.Checked
            rsKAAdo.Fields("CBAufVortagTB").Value = CBAufVortagTB.CheckState
            rsKAAdo.Fields("RBUhrzeitTB").Value = RBUhrzeitTB.Checked
            rsKAAdo.Fields("RBAlleMinutenTB").Value = RBAlleMinutenTB.Checked
            rsKAAdo.Fields("AbfrageUhrzeitTB").Value = MaskedUhrzeitTB.Text
            rsKAAdo.Fields("AbfrageAlleMinutenTB").Value = txtMinutenTB.Text
            rsKAAdo.Fields("AbfrageUhrzeitZyklusTB").Value = txtZyklusStartMinuteTB.Text
            rsKAAdo.Fields("CBEinzelParameterTB").Value = CBEinParameterTB.Text
            rsKAAdo.Fields("CBZeitsteuerungEinSB").Value = cbZeitsteuerungSB.Checked
            rsKAAdo.Fields("RBEinParameterSB").Value = RBEinParameterSB.Checked
            rsKAAdo.Fields("RBAlleParameterSB").Value = RBAlleParameterSB.Checked
            rsKAAdo.Fields("CBAufVortagSB").Value = cbAufVortagSB.CheckState
            rsKAAdo.Fields("RBUhrzeitSB").Value = rbUhrzeitSB.Checked
            rsKAAdo.Fields("RBAlleMinutenSB").Value = rbAlleMinutenSB.Checked
            rsKAAdo.Fields("AbfrageUhrzeitSB").Value = MaskedUhrzeitSB.Text
            rsKAAdo.Fields("AbfrageAlleMinutenSB").Value = txtMinutenSB.Text
            rsKAAdo.Fields("AbfrageUhrzeitZyklusSB").Value = txtZyklusStartMinuteSB.Text
            rsKAAdo.Fields("CBEinzelParameterSB").Value = cbEinParameterSB.Text
            rsKAAdo.Update()
        End If
        ' The recordset is closed and released, so the next method that opens tblOPCSetup starts
        ' from a fresh recordset.
        rsKAAdo.Close()
        rsKAAdo = Nothing
    End Sub

    ''' <summary>
    ''' Die Auswahlbox für die Parameter, die durch den Logger abgefragt werden, wird aufgebaut.
    ''' </summary>
    Private Sub ListViewfüllen()
        Dim strDBNr As String
        Dim strDBNr2 As String
        Dim sAusgWert As String = ""
        Dim sKat As String
        Dim iZaehler As Integer
        Dim strItemName As String
        Dim strOPCServerName As String
        Dim strOPCItemName As String
        Dim strOPCItemDummy As String
        Dim strOPCItemKAID As String
        Dim strOPCExDatenZiel As String
        Dim strOPCExDatenZiel2 As String = ""

        ' The splitter is reset to the same 240 pixels that a double-click on SplitContainer1
        ' restores.
        SplitContainer1.SplitterDistance = 240
        ' The list is hidden while it is cleared and refilled from tblBt, and it is shown again
        ' after the loop.
        ListView1.Visible = False
        iZaehler = 0
        ListView1.Items.Clear()

        ' Rows are read in ParKatSort order, so items and groups appear in that order.
        rsBtAdo = dbOpenRs(Cn, "SELECT * FROM tblBt ORDER BY ParKatSort ASC ", CursorTypeEnum.adOpenDynamic, LockTypeEnum.adLockOptimistic, CursorLocationEnum.adUseClient)

        If rsBtAdo.EOF = False Then
            rsBtAdo.MoveFirst()
        End If
        ' Each added item gets five columns: parameter text (0), category (1), DBNr (2), KatID (3)
        ' and an empty ExDatenZiel slot (4). Later code finds items by DBNr in column 2.
        Do While Not rsBtAdo.EOF
            sKat = rsBtAdo.Fields("Kategorien").Value & ""
            ' Rows in the category Intern_Data are left out of the list, and iZaehler only counts
            ' added items. This keeps iZaehler equal to the index of the item just appended, which
            ' the SubItems calls rely on.
            If sKat <> "Intern_Data" Then
                strItemName = rsBtAdo.Fields("Parameter").Value & ""
                strOPCItemDummy = rsBtAdo.Fields("Kategorien").Value & ""
                strOPCExDatenZiel = rsBtAdo.Fields("DBNr").Value & ""
                strOPCItemKAID = rsBtAdo.Fields("KatID").Value & ""

                ListView1.Groups.Add(sKat, sKat)
                ' Items.Add appends the item to the list and returns it, and that same item is
                ' then placed into the group whose key is the category.
                ListView1.Groups(sKat).Items.Add(ListView1.Items.Add(strItemName))
                ListView1.Items.Item(iZaehler).SubItems.Add(strOPCItemDummy)
                ListView1.Items.Item(iZaehler).SubItems.Add(strOPCExDatenZiel)
                ListView1.Items.Item(iZaehler).SubItems.Add(strOPCItemKAID)
                ListView1.Items.Item(iZaehler).SubItems.Add("")
                iZaehler = iZaehler + 1
            End If
            rsBtAdo.MoveNext()
        Loop
        rsBtAdo.Close()
        rsBtAdo = Nothing

        ListView1.Visible = True

        strDBNr2 = ""

        OPCAnzahl = 0

        rsDatenAdo = dbOpenRsTBL(Cn, "tblOPC", CursorTypeEnum.adOpenDynamic, LockTypeEnum.adLockOptimistic, CursorLocationEnum.adUseClient)
        If rsDatenAdo.EOF = False Then
            rsDatenAdo.MoveFirst()
        End If
        ' For each tblOPC row, strDBNr2 and strOPCExDatenZiel2 hold the values of the most recent
        ' row whose ExDatenEin is "1". Every list item whose DBNr matches is checked, and its
        ' ExDatenZiel is copied into column 4.
        Do While Not rsDatenAdo.EOF
            If (rsDatenAdo.Fields("ExDatenEin").Value & "") = "1" Then
                strDBNr2 = rsDatenAdo.Fields("DBNr").Value & ""
                strOPCExDatenZiel2 = rsDatenAdo.Fields("ExDatenZiel").Value & ""
            End If
            iZaehler = 0
            For Each lItem As ListViewItem In ListView1.Items
                If (String.Compare(lItem.SubItems(2).Text, strDBNr2) = 0) Then
                    ListView1.Select()
                    lItem.Checked = True
                    lItem.SubItems(4).Text = strOPCExDatenZiel2
                End If
                iZaehler = iZaehler + 1
            Next
            rsDatenAdo.MoveNext()
        Loop
        rsDatenAdo.Close()
        rsDatenAdo = Nothing

        Dim sAltFlag As String

        ' Each of the three single-parameter combo boxes starts with an empty entry, which gives
        ' the "no parameter" choice before the checked parameters are added.
        CBEinParameter.Items.Clear()
        CBEinParameter.Items.Add("")
        CBEinParameterTB.Items.Clear()
        CBEinParameterTB.Items.Add("")
        cbEinParameterSB.Items.Clear()
        cbEinParameterSB.Items.Add("")

        ' A one-time migration guarded by a registry flag for AktuBTB2. Every EXDatenTyp of "opc",
        ' in any letter case, is rewritten to "OPC(DA)". Once the flag is saved as "1", the pass
        ' is skipped on later fills.
        If GetSetting("DALTETECBtNet", AktuBTB2, "KeinAltOpcInDBVorhanden") <> "1" Then
            rsDatenAdo3 = dbOpenRsTBL(Cn, "tblOPC", CursorTypeEnum.adOpenDynamic, LockTypeEnum.adLockOptimistic, CursorLocationEnum.adUseClient)
            If rsDatenAdo3.EOF = False Then
                rsDatenAdo3.MoveFirst()
            End If
            Do While Not rsDatenAdo3.EOF
                sAltFlag = rsDatenAdo3.Fields("EXDatenTyp").Value & ""
                If sAltFlag.ToLower = "opc" Then
                    rsDatenAdo3.Fields("EXDatenTyp").Value = "OPC(DA)"
                    rsDatenAdo3.Update()
                End If
                sAltFlag = ""
                rsDatenAdo3.MoveNext()
            Loop
            SaveSetting("DALTETECBtNet", AktuBTB2, "KeinAltOpcInDBVorhanden", "1")
            rsDatenAdo3.Close()
            rsDatenAdo3 = Nothing
        End If


        ' Only OPC(DA) and OPC(UA) rows are loaded, so checked parameters of other data types get
        ' no server or item entry.
        rsDatenAdo = dbOpenRs(Cn, "SELECT * FROM tblOPC WHERE ExDatenTyp = 'OPC(DA)' or ExDatenTyp = 'OPC(UA)' ", CursorTypeEnum.adOpenDynamic, LockTypeEnum.adLockOptimistic, CursorLocationEnum.adUseClient)

        ' Checked items add their parameter name to all three combo boxes. Their DBNr is then used
        ' to look up the OPC server and item.
        For iZaehler = 0 To ListView1.Items.Count - 1
            If ListView1.Items.Item(iZaehler).Checked = True Then
                CBEinParameter.Items.Add(ListView1.Items(iZaehler).SubItems(0).Text)
                CBEinParameterTB.Items.Add(ListView1.Items(iZaehler).SubItems(0).Text)
                cbEinParameterSB.Items.Add(ListView1.Items(iZaehler).SubItems(0).Text)
                strDBNr = ListView1.Items(iZaehler).SubItems(2).Text
                Try
                    ' Find searches forward from the current row, so MoveFirst restarts each
                    ' lookup at the top. If nothing matches, the cursor ends at EOF. An empty
                    ' recordset makes MoveFirst throw, and the Catch then skips the item.
                    rsDatenAdo.MoveFirst()
                    rsDatenAdo.Find("DBNr = '" & strDBNr & "'")
                    If rsDatenAdo.EOF = False Then
                        strOPCServerName = rsDatenAdo.Fields("OPCServerName").Value & ""
                        strOPCItemName = rsDatenAdo.Fields("OPCItemName").Value & ""
                        ' An item is registered only when both the server name and the item name
                        ' are non-empty. The four lists receive one entry per registered item at
                        ' the same position, and OPCAnzahl counts them.
                        If strOPCServerName <> "" And strOPCItemName <> "" Then
                            OPCDBNrArrL.Add(strDBNr)
                            OPCServerArrL.Add(strOPCServerName)
                            ' The list index is padded to three digits as a prefix. For example,
                            ' item 7 named "Temp" becomes "007_Temp".
                            OPCItemArrL2.Add(Format(iZaehler, "000") & "_" & strOPCItemName)
                            OPCItemArrL.Add(strOPCItemName)
                            OPCAnzahl = OPCAnzahl + 1
                        End If
                    End If
                Catch ex As Exception

                End Try
            End If
        Next
        rsDatenAdo.Close()
        rsDatenAdo = Nothing

        rsDatenAdo = dbOpenRsTBL(Cn, "tblOPCSetup", CursorTypeEnum.adOpenDynamic, LockTypeEnum.adLockOptimistic, CursorLocationEnum.adUseClient)
        If rsDatenAdo.EOF = False Then
            rsDatenAdo.MoveFirst()
        End If
        ' Every setup row sets the selection, so the last row wins. FindStringExact matches the
        ' whole name, ignoring case, and returns -1 when nothing matches.
        Do While Not rsDatenAdo.EOF
            sAusgWert = rsDatenAdo.Fields("CBEinzelParameter").Value & ""
            CBEinParameter.SelectedIndex = CBEinParameter.FindStringExact(sAusgWert)
            sAusgWert = rsDatenAdo.Fields("cbOPCistTrueSB").Value & ""
            rsDatenAdo.MoveNext()
        Loop
        rsDatenAdo.Close()
        rsDatenAdo = Nothing
        ' StartFlag is cleared once the list, the combo boxes and the selection are fully built.
        StartFlag = False
    End Sub

    ''' <summary>
    ''' Little Helper: Doppelklick auf den Splitter zurücksetzen.
    ''' </summary>
    Private Sub SplitContainer1_MouseDoubleClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles SplitContainer1.MouseDoubleClick
        ' The same 240 pixels that ListViewfüllen sets when it rebuilds the list.
        SplitContainer1.SplitterDistance = 240
    End Sub
    ''' <summary>
    ''' Click in die Liste.
    ''' </summary>
    Private Sub ListView1_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles ListView1.MouseUp
        'Auf ausgewählten Eintrag prüfen
        If ListView1.SelectedItems.Count > 0 Then
            ' The selected row's columns are cached in the selLV1 fields, so other methods can use
            ' the parameter, category, DBNr and KatID without reading the ListView again.
            selLV1Idx = ListView1.SelectedItems(0).Index
            selLV1Parameter = ListView1.SelectedItems(0).Text
            selLV1Kategorie = ListView1.SelectedItems(0).SubItems(1).Text
            selLV1DBNr = ListView1.SelectedItems(0).SubItems(2).Text
            selLV1KatID = ListView1.SelectedItems(0).SubItems(3).Text
            Label6.Text = "Parameter: " & selLV1Parameter
            Label25.Text = "Parameter: " & selLV1Parameter
            Label26.Text = "Parameter: " & selLV1Parameter
            Label28.Text = "Parameter: " & selLV1Parameter
            ' A checked parameter has its OPC settings loaded into the input fields, and an
            ' unchecked one clears them.
            If ListView1.SelectedItems(0).Checked = True Then
                ausOPCLaden()
            Else
                AlleEingabefelderClear()
            End If
        End If
        ' Focus is returned to the list after the handler has run, so keyboard navigation
        ' continues in ListView1.
        ListView1.Focus()
    End Sub

#End Region

End Class
