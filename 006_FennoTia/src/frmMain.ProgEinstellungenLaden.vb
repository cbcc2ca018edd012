' Fills the main form's option controls at startup from three layered sources, then starts or
' stops three scheduling timer groups. First come application settings (My.Settings) and one INI
' key. Then every row of tblOPCSetup overwrites the scheduling controls for the MB, TB and SB
' groups. Finally, if the process got the "ini" argument or the INI's Sicherheit section asks for
' it, INI keys overwrite most controls again and their values are range-checked. The controls are
' the shared state: later sources win, and the scheduling code at the end reads whatever they hold
' to compute each group's next run time, flag and label.
Imports System.Text
Imports ADODB
Imports System.IO

Partial Public Class frmMain
    Inherits Form

#Region "Program- und BTBSetupVariablen laden"
    ''' <summary>
    ''' Takes no parameters and returns nothing; it works only through controls, the Cn connection,
    ''' INIDatei and form-level fields, and it reads lbBTB.Text, so that label should hold its value
    ''' before this runs.
    ''' </summary>
    Private Sub ProgEinstellungenLaden()
        ' hier braucht keine Unterscheidung für BTB1 oder BTB2 stattfinden, da es sich um Programmeinstellungen handelt
        Dim tempStr As String
        ' s is reused: first as the autostart script file name, later as the MB and SB
        ' start-minute text.
        Dim s As String
        ' Bounds the minute-by-minute search for the configured start minute in each scheduling
        ' block.
        Dim tempMinute As Integer
        ' Caps how many interval steps each scheduling block may add while rolling the next run
        ' time past Now.
        Dim i As Integer

        ' One buffer serves every INI read; its Capacity is passed as the size, and each result is
        ' taken with strValue.ToString right after the call, before the next read reuses it.
        Dim strValue As New StringBuilder(4096)

        ' True when the process was started with the "ini" argument; one of the two ways into the
        ' INI override block.
        Dim bln_IniProcessArgument As Boolean = False
        ' Set only from Sicherheit/ConfigIniDatei_verwenden(1,0); the other way into the INI
        ' override block.
        Dim bln_IniConfig_verwenden As Boolean = False

        ' From here on, any runtime error skips just the failing statement, for example CBool("")
        ' or a missing column. The control keeps its earlier value and the method carries on.
        On Error Resume Next ' Resume Next - darf nur einmal vorkommen

        ' The default is CStr(False), i.e. "False", so a missing key unticks the box instead of
        ' making CBool fail.
        INI.iniR("Logger_" & AktuBTB2, "cbDLWindowsAutostartPerRegistry", CStr(False), strValue, strValue.Capacity, INIDatei)
        MyBool = CBool(strValue.ToString)
        cbDLWindowsAutostartPerRegistry.Checked = MyBool

        cbLoggerBeimStartAuslesen.Checked = My.Settings.cbAuslesenStarten
        cbLoggerBeimStartAuslesenTB.Checked = My.Settings.cbLoggerBeimStartAuslesenTB
        cbBeiStart3TageVorherAuslesen.Checked = My.Settings.cbBeiStart3TageVorherAuslesen
        ' A stored value outside the NumericUpDown's Minimum/Maximum raises an error, which is
        ' skipped, so the control keeps its designer value.
        nudStartTage.Value = My.Settings.BeiStartTageWert
        cbLoggerBeimStartAuslesenSB.Checked = My.Settings.cbLoggerBeimStartAuslesenSB
        cbMinimiertStarten.Checked = My.Settings.cbLoggerStartMinimiert

        cbWerteVortagUndAktutagTB.Checked = My.Settings.cbWerteVortagUndAktutagTB

        cbLoggerKeinHinweisBeimBeenden.Checked = My.Settings.cbLoggerKeinHinweisBeimBeenden

        ' Bool2 and Bool3 feed the two boxes that decide at the end whether
        ' Schreibschutzaktivieren runs; Bool1 is the stored autostart state checked against the
        ' Startup folder just below.
        cbSchreibschutz.Checked = My.Settings.Bool2
        cbDLSchreibschutzAdmin.Checked = My.Settings.Bool3
        DLWindowsAutostart.Checked = My.Settings.Bool1

        nudDLWindowsAutostart.Value = My.Settings.StartVerzSec

        ' The script name depends on lbBTB.Text, so each label value looks for its own
        ' DL-Start_<label>.vbs.
        s = "DL-Start_" & lbBTB.Text & ".vbs" 'prüfen ob Autostart Programm DL-Start vorhanden ist

        If DLWindowsAutostart.Checked Then
            ' Only the user's Startup folder is checked; the empty Then branch means a present
            ' file changes nothing.
            If File.Exists(Environment.GetFolderPath(Environment.SpecialFolder.Startup) & "\" & s) Then
            Else
                ' The stored flag is cleared and saved at once, so the setting matches the file
                ' system on later starts too, not just in this session's checkbox.
                My.Settings.Bool1 = False
                My.Settings.Save()
                DLWindowsAutostart.Checked = False
            End If
        End If

        cbInArchivTB.Checked = My.Settings.cbAusgelDateiInArchivTB
        cbInArchivMB.Checked = My.Settings.cbAusgelDateiInArchivMB

        cbLoggerNachAuslesenBeenden.Checked = My.Settings.cbNachAuslesenBeenden

        ' Starts the startup-read timer from the settings values alone; the INI block may start it
        ' again later after overwriting these three boxes.
        If cbLoggerBeimStartAuslesen.Checked Or cbLoggerBeimStartAuslesenTB.Checked Or cbLoggerBeimStartAuslesenSB.Checked Then
            TimerAusleseverzBeimStart.Start()
        End If

        cbOPCAutostart.Checked = My.Settings.cbOPCAutostart

        cbTagInMonat.Checked = My.Settings.cbTagInMonat

        cbMBWertÜberschreiben.Checked = My.Settings.cbMBWertÜberschreiben

        '===BTB=WERTE=LADEN==============================================================

        rsKAAdo = dbOpenRsTBL(Cn, "tblOPCSetup", CursorTypeEnum.adOpenDynamic, LockTypeEnum.adLockOptimistic, CursorLocationEnum.adUseClient)

        ' If dbOpenRsTBL yields Nothing, this EOF access errors and is skipped; the loop's IsNot
        ' Nothing test then keeps any row from being touched.
        If Not rsKAAdo.EOF Then rsKAAdo.MoveFirst()
        ' Every row is walked and each one writes the same controls, so with several rows the last
        ' row's values remain.
        Do While rsKAAdo IsNot Nothing AndAlso Not rsKAAdo.EOF

            ' Appending "" turns a NULL column into an empty string, so an empty or NULL column
            ' picks the fixed default, here unchecked. Only non-empty text such as "True" or "-1"
            ' goes through CBool.
            If rsKAAdo.Fields("CBZeitsteuerungEin").Value & "" = "" Then
                CBZeitsteuerung.Checked = False
            Else
                CBZeitsteuerung.Checked = CBool(rsKAAdo.Fields("CBZeitsteuerungEin").Value & "")
            End If


            ' Empty column: the single-parameter radio defaults to checked and the all-parameters
            ' radio (next) to unchecked.
            If rsKAAdo.Fields("RBEinParameter").Value & "" = "" Then
                RBEinParameter.Checked = True
            Else
                RBEinParameter.Checked = CBool(rsKAAdo.Fields("RBEinParameter").Value & "")
            End If


            If rsKAAdo.Fields("RBAlleParameter").Value & "" = "" Then
                RBAlleParameter.Checked = False
            Else
                RBAlleParameter.Checked = CBool(rsKAAdo.Fields("RBAlleParameter").Value & "")
            End If


            ' Empty columns default the previous-day box and the clock-time radio to checked, and
            ' the every-N-minutes radio to unchecked.
            If rsKAAdo.Fields("CBAufVortag").Value & "" = "" Then
                CBAufVortag.Checked = True
            Else
                CBAufVortag.Checked = CBool(rsKAAdo.Fields("CBAufVortag").Value & "")
            End If

            If rsKAAdo.Fields("RBUhrzeit").Value & "" = "" Then
                RBUhrzeit.Checked = True
            Else
                RBUhrzeit.Checked = CBool(rsKAAdo.Fields("RBUhrzeit").Value & "")
            End If

            If rsKAAdo.Fields("RBAlleMinuten").Value & "" = "" Then
                RBAlleMinuten.Checked = False
            Else
                RBAlleMinuten.Checked = CBool(rsKAAdo.Fields("RBAlleMinuten").Value & "")
            End If

            ' Empty column leaves overwriting enabled; this column exists only for the MB group.
            If rsKAAdo.Fields("CBWertÜberschreiben").Value & "" = "" Then
                CBWertÜberschreiben.Checked = True
            Else
                CBWertÜberschreiben.Checked = CBool(rsKAAdo.Fields("CBWertÜberschreiben").Value & "")
            End If
            'TB'''''''''''''''''''''

            If rsKAAdo.Fields("CBZeitsteuerungEinTB").Value & "" = "" Then
                ' The TB block repeats the MB mapping with TB-suffixed columns and the same
                ' defaults, without an overwrite column.
                CBZeitsteuerungTB.Checked = False
            Else
                CBZeitsteuerungTB.Checked = CBool(rsKAAdo.Fields("CBZeitsteuerungEinTB").Value & "")
            End If


            If rsKAAdo.Fields("RBEinParameterTB").Value & "" = "" Then
                RBEinParameterTB.Checked = True
            Else
                RBEinParameterTB.Checked = CBool(rsKAAdo.Fields("RBEinParameterTB").Value & "")
            End If


            If rsKAAdo.Fields("RBAlleParameterTB").Value & "" = "" Then
                RBAlleParameterTB.Checked = False
            Else
                RBAlleParameterTB.Checked = CBool(rsKAAdo.Fields("RBAlleParameterTB").Value & "")
            End If


            If rsKAAdo.Fields("CBAufVortagTB").Value & "" = "" Then
                CBAufVortagTB.Checked = True
            Else
                CBAufVortagTB.Checked = CBool(rsKAAdo.Fields("CBAufVortagTB").Value & "")
            End If

            If rsKAAdo.Fields("RBUhrzeitTB").Value & "" = "" Then
                RBUhrzeitTB.Checked = True
            Else
                RBUhrzeitTB.Checked = CBool(rsKAAdo.Fields("RBUhrzeitTB").Value & "")
            End If

            If rsKAAdo.Fields("RBAlleMinutenTB").Value & "" = "" Then
                RBAlleMinutenTB.Checked = False
            Else
                RBAlleMinutenTB.Checked = CBool(rsKAAdo.Fields("RBAlleMinutenTB").Value & "")
            End If
            'SB'''''''''''''''''''''''

            If rsKAAdo.Fields("CBZeitsteuerungEinSB").Value & "" = "" Then
                ' The SB block repeats the same mapping with SB-suffixed columns; some controls
                ' here use lower-case cb/rb prefixes while the columns keep the upper-case names.
                cbZeitsteuerungSB.Checked = False
            Else
                cbZeitsteuerungSB.Checked = CBool(rsKAAdo.Fields("CBZeitsteuerungEinSB").Value & "")
            End If


            If rsKAAdo.Fields("RBEinParameterSB").Value & "" = "" Then
                RBEinParameterSB.Checked = True
            Else
                RBEinParameterSB.Checked = CBool(rsKAAdo.Fields("RBEinParameterSB").Value & "")
            End If


            If rsKAAdo.Fields("RBAlleParameterSB").Value & "" = "" Then
                RBAlleParameterSB.Checked = False
            Else
                RBAlleParameterSB.Checked = CBool(rsKAAdo.Fields("RBAlleParameterSB").Value & "")
            End If


            If rsKAAdo.Fields("CBAufVortagSB").Value & "" = "" Then
                cbAufVortagSB.Checked = True
            Else
                cbAufVortagSB.Checked = CBool(rsKAAdo.Fields("CBAufVortagSB").Value & "")
            End If

            If rsKAAdo.Fields("RBUhrzeitSB").Value & "" = "" Then
                rbUhrzeitSB.Checked = True
            Else
                rbUhrzeitSB.Checked = CBool(rsKAAdo.Fields("RBUhrzeitSB").Value & "")
            End If

            If rsKAAdo.Fields("RBAlleMinutenSB").Value & "" = "" Then
                rbAlleMinutenSB.Checked = False
            Else
                rbAlleMinutenSB.Checked = CBool(rsKAAdo.Fields("RBAlleMinutenSB").Value & "")
            End If

            ' OPC'''''''OPC''''''''''''''''''''''

            If rsKAAdo.Fields("rbOPCistTrueSB").Value & "" = "" Then
                ' Empty column leaves the rbOPCistTrueSB option off.
                rbOPCistTrueSB.Checked = False
            Else
                rbOPCistTrueSB.Checked = CBool(rsKAAdo.Fields("rbOPCistTrueSB").Value & "")
            End If


            If rsKAAdo.Fields("txOPCistTrueDelaySB").Value & "" = "" Then
                ' The delay is kept as text; nothing in this method checks that it is numeric.
                txOPCistTrueDelaySB.Text = "60"
            Else
                txOPCistTrueDelaySB.Text = rsKAAdo.Fields("txOPCistTrueDelaySB").Value & ""
            End If

            tempStr = My.Settings.OPCUpdateRate.ToString
            If Not IsNumeric(tempStr) Then
                OPCUpdateRate = 1000
            Else
                OPCUpdateRate = 1000
            End If


            If rsKAAdo.Fields("AbfrageUhrzeit").Value & "" = "" Then
                ' Empty time column shows midnight; the INI block checks times with IsDate, but
                ' values from this loop are not checked here.
                MaskedUhrzeit.Text = "00:00"
            Else
                MaskedUhrzeit.Text = rsKAAdo.Fields("AbfrageUhrzeit").Value & ""
            End If

            If rsKAAdo.Fields("AbfrageAlleMinuten").Value & "" = "" Then
                ' Empty interval column gives "60"; the scheduling blocks below convert this text
                ' with CInt.
                txtMinuten.Text = "60"
            Else
                txtMinuten.Text = rsKAAdo.Fields("AbfrageAlleMinuten").Value & ""
            End If
            If rsKAAdo.Fields("AbfrageUhrzeitZyklusMB").Value & "" = "" Then
                ' Empty start-minute column gives "00", which CInt later turns into minute 0.
                txtZyklusStartMinuteMB.Text = "00"
            Else
                txtZyklusStartMinuteMB.Text = rsKAAdo.Fields("AbfrageUhrzeitZyklusMB").Value & ""
            End If
            'TB'''''''''''''''''''''''''''''''''
            If rsKAAdo.Fields("AbfrageUhrzeitTB").Value & "" = "" Then
                MaskedUhrzeitTB.Text = "00:00"
            Else
                MaskedUhrzeitTB.Text = rsKAAdo.Fields("AbfrageUhrzeitTB").Value & ""
            End If

            If rsKAAdo.Fields("AbfrageAlleMinutenTB").Value & "" = "" Then
                txtMinutenTB.Text = "60"
            Else
                txtMinutenTB.Text = rsKAAdo.Fields("AbfrageAlleMinutenTB").Value & ""
            End If
            If rsKAAdo.Fields("AbfrageUhrzeitZyklusTB").Value & "" = "" Then
                txtZyklusStartMinuteTB.Text = "00"
            Else
                txtZyklusStartMinuteTB.Text = rsKAAdo.Fields("AbfrageUhrzeitZyklusTB").Value & ""
            End If

            'SB'''''''''''''''''''''''''''''''''
            If rsKAAdo.Fields("AbfrageUhrzeitSB").Value & "" = "" Then
                MaskedUhrzeitSB.Text = "00:00"
            Else
                MaskedUhrzeitSB.Text = rsKAAdo.Fields("AbfrageUhrzeitSB").Value & ""
            End If

            If rsKAAdo.Fields("AbfrageAlleMinutenSB").Value & "" = "" Then
                ' For SB an empty interval column leaves the text empty, unlike the "60" used for
                ' MB and TB; only the INI block replaces a non-numeric SB interval with "60".
                txtMinutenSB.Text = ""
            Else
                txtMinutenSB.Text = rsKAAdo.Fields("AbfrageAlleMinutenSB").Value & ""
            End If
            If rsKAAdo.Fields("AbfrageUhrzeitZyklusSB").Value & "" = "" Then
                txtZyklusStartMinuteSB.Text = "00"
            Else
                txtZyklusStartMinuteSB.Text = rsKAAdo.Fields("AbfrageUhrzeitZyklusSB").Value & ""
            End If

            If rsKAAdo.Fields("cbOPCistTrueSB").Value & "" = "" Then
                ' Raw text from the row goes into the control, with no conversion.
                cbOPCistTrueSB.Text = ""
            Else
                cbOPCistTrueSB.Text = rsKAAdo.Fields("cbOPCistTrueSB").Value & ""
            End If
            If rsKAAdo.Fields("lbOPCistTrueDBNrSB").Value & "" = "" Then
                lbOPCistTrueDBNrSB.Text = ""
            Else
                lbOPCistTrueDBNrSB.Text = rsKAAdo.Fields("lbOPCistTrueDBNrSB").Value & ""
            End If

            ' Advances to the next row; without it EOF would never be reached and the loop would
            ' not end.
            rsKAAdo.MoveNext()
        Loop 'Dataset Ende

        ' Closes the recordset and drops the reference; if it was Nothing, the Close error is
        ' skipped.
        rsKAAdo.Close()
        rsKAAdo = Nothing

        cbLoggerNachAuslesenBeenden.Checked = My.Settings.cbNachAuslesenBeenden

        If cbLoggerBeimStartAuslesen.Checked Or cbLoggerBeimStartAuslesenTB.Checked Or cbLoggerBeimStartAuslesenSB.Checked Then
            TimerAusleseverzBeimStart.Start()
        End If

        ' The flag becomes True only when both the call's return value and the buffer text are
        ' "1"; any other content, including a missing key with its "" default, leaves it False.
        If INI.iniR("Sicherheit", "ConfigIniDatei_verwenden(1,0)", "", strValue, strValue.Capacity, INIDatei) = "1" Then
            If strValue.ToString = "1" Then bln_IniConfig_verwenden = True Else bln_IniConfig_verwenden = False
        End If

        bln_IniProcessArgument = ReadProcessArguments("ini")

        'INI Einstellungen werden nur gelesen wenn ProcessArguments INI gesetzt sind
        'Einstellung: Sicherheit-ConfigIniDatei_verwenden(1,0)
        'Wenn =0 werden die Einstellungen nicht aus der INI gelesen.
        'Für das Herunterladen ist diese Einstellung =1  und für die Nachbehandlung =0
        If bln_IniProcessArgument Or bln_IniConfig_verwenden = True Then
            ' Every key in this block defaults to "". A missing key makes CBool("") fail, the
            ' assignment is skipped, and the control keeps its value from settings or the
            ' database.
            INI.iniR("Sicherheit", "SchreibschutzLoggerEinstellungen(1,0)", "", strValue, strValue.Capacity, INIDatei)
            cbSchreibschutz.Checked = CBool(strValue.ToString)

            INI.iniR("Startoptionen", "MonatsberichtBeimStartAuslesen(1,0)", "", strValue, strValue.Capacity, INIDatei)
            cbLoggerBeimStartAuslesen.Checked = CBool(strValue.ToString)

            INI.iniR("Startoptionen", "TagesberichtBeimStartAuslesen(1,0)", "", strValue, strValue.Capacity, INIDatei)
            cbLoggerBeimStartAuslesenTB.Checked = CBool(strValue.ToString)

            INI.iniR("Startoptionen", "SonderbauwerkBeimStartAuslesen(1,0)", "", strValue, strValue.Capacity, INIDatei)
            cbLoggerBeimStartAuslesenSB.Checked = CBool(strValue.ToString)
            ' Re-evaluated after the INI values, so INI flags alone can start the startup-read
            ' timer even if settings had not.
            If cbLoggerBeimStartAuslesen.Checked Or cbLoggerBeimStartAuslesenTB.Checked Or cbLoggerBeimStartAuslesenSB.Checked Then TimerAusleseverzBeimStart.Start()

            INI.iniR("Startoptionen", "BeiStartxTageVorherAuslesen(1,0)", "", strValue, strValue.Capacity, INIDatei)
            cbBeiStart3TageVorherAuslesen.Checked = CBool(strValue.ToString)

            INI.iniR("Startoptionen", "AnzahlTageVorher(Int)", "", strValue, strValue.Capacity, INIDatei)
            ' CDec of an empty or non-numeric string fails and is skipped; the same key is read
            ' again just below with an explicit fallback.
            nudStartTage.Value = CDec(strValue.ToString)

            INI.iniR("Startoptionen", "LoggerMinimiertStarten(1,0)", "", strValue, strValue.Capacity, INIDatei)
            cbMinimiertStarten.Checked = CBool(strValue.ToString)

            INI.iniR("Startoptionen", "LoggerNachAuslesenBeenden(1,0)", "", strValue, strValue.Capacity, INIDatei)
            cbLoggerNachAuslesenBeenden.Checked = CBool(strValue.ToString)

            INI.iniR("Startoptionen", "AnzahlTageVorher(Int)", "", strValue, strValue.Capacity, INIDatei)
            ' A non-numeric value falls back to 3 days; for example "abc" gives 3 and "5" gives 5.
            If Not IsNumeric(strValue.ToString) Then
                nudStartTage.Value = 3
            Else
                nudStartTage.Value = CDec(strValue.ToString)
            End If

            INI.iniR("MonatsberichtAusgabe", "ZeitsteuerungEin(1,0)", "", strValue, strValue.Capacity, INIDatei)
            CBZeitsteuerung.Checked = CBool(strValue.ToString)

            INI.iniR("MonatsberichtAusgabe", "AlleParameterAuslesen(True,False)", "", strValue, strValue.Capacity, INIDatei)
            ' Only the all-parameters radio is read from the INI; RBEinParameter keeps its
            ' database value, and the check further down makes sure at least one of the pair is
            ' set.
            RBAlleParameter.Checked = CBool(strValue.ToString)

            INI.iniR("MonatsberichtAusgabe", "StartZeit_Uhrzeit(True,False)", "", strValue, strValue.Capacity, INIDatei)
            RBUhrzeit.Checked = CBool(strValue.ToString)
            INI.iniR("MonatsberichtAusgabe", "StartZeit_Uhrzeit_Um(Time_05:00)", "", strValue, strValue.Capacity, INIDatei)
            ' The time text is copied unchecked here and validated with IsDate after all MB keys
            ' are read.
            MaskedUhrzeit.Text = strValue.ToString

            INI.iniR("MonatsberichtAusgabe", "StartZeit_AlleMinuten(True,False)", "", strValue, strValue.Capacity, INIDatei)
            RBAlleMinuten.Checked = CBool(strValue.ToString)
            INI.iniR("MonatsberichtAusgabe", "StartZeit_AlleMinutenWert(Int_60)", "", strValue, strValue.Capacity, INIDatei)
            txtMinuten.Text = strValue.ToString
            INI.iniR("MonatsberichtAusgabe", "ZyklusstartAbMinute(int)", "", strValue, strValue.Capacity, INIDatei)
            txtZyklusStartMinuteMB.Text = strValue.ToString

            INI.iniR("MonatsberichtAusgabe", "SpeicherdatumIstVortag(1,0)", "", strValue, strValue.Capacity, INIDatei)
            CBAufVortag.Checked = CBool(strValue.ToString)


            INI.iniR("MonatsberichtAusgabe", "AusgeleseneDateiInArchivVerschieben(1,0)", "", strValue, strValue.Capacity, INIDatei)
            cbInArchivMB.Checked = CBool(strValue.ToString)


            INI.iniR("MonatsberichtAusgabe", "WertImBTBÜberschreiben(1,0)", "", strValue, strValue.Capacity, INIDatei)
            CBWertÜberschreiben.Checked = CBool(strValue.ToString)

            ' An invalid time such as "25:00" or an empty string is replaced by "05:00".
            If Not IsDate(MaskedUhrzeit.Text) Then
                MaskedUhrzeit.Text = "05:00"
            End If

            ' The MB interval only has to be numeric; there is no lower bound here, unlike the TB
            ' and SB checks further down.
            If Not IsNumeric(txtMinuten.Text) Then
                txtMinuten.Text = "60"
            End If

            ' Making the text numeric first lets the CInt range test on the next check run without
            ' a conversion error.
            If Not IsNumeric(txtZyklusStartMinuteMB.Text) Then
                txtZyklusStartMinuteMB.Text = "0"
            End If

            ' Start minutes outside 0–59 reset to 0; for example "75" or "-5" become "0".
            If CInt(txtZyklusStartMinuteMB.Text) < 0 Or CInt(txtZyklusStartMinuteMB.Text) > 59 Then
                txtZyklusStartMinuteMB.Text = "0"
            End If

            ' If neither radio of the pair ends up checked, all-parameters becomes the fallback.
            If RBAlleParameter.Checked = False And RBEinParameter.Checked = False Then
                RBAlleParameter.Checked = True
            End If

            'TB neue Parameter
            INI.iniR("TagesberichtAusgabe", "ZeitsteuerungEin(1,0)", "", strValue, strValue.Capacity, INIDatei)
            CBZeitsteuerungTB.Checked = CBool(strValue.ToString)

            INI.iniR("TagesberichtAusgabe", "AlleParameterAuslesen(True,False)", "", strValue, strValue.Capacity, INIDatei)
            RBAlleParameterTB.Checked = CBool(strValue.ToString)

            INI.iniR("TagesberichtAusgabe", "StartZeit_Uhrzeit(True,False)", "", strValue, strValue.Capacity, INIDatei)
            RBUhrzeitTB.Checked = CBool(strValue.ToString)

            INI.iniR("TagesberichtAusgabe", "StartZeit_AlleMinuten(True,False)", "", strValue, strValue.Capacity, INIDatei)
            RBAlleMinutenTB.Checked = CBool(strValue.ToString)

            INI.iniR("TagesberichtAusgabe", "StartZeit_AlleMinutenWert(Int_60)", "", strValue, strValue.Capacity, INIDatei)
            ' Copied raw, then forced numeric and at least 15 by the checks after the TB keys.
            txtMinutenTB.Text = strValue.ToString

            INI.iniR("TagesberichtAusgabe", "StartZeit_Uhrzeit_Um(Time_05:00)", "", strValue, strValue.Capacity, INIDatei)
            MaskedUhrzeitTB.Text = strValue.ToString

            INI.iniR("TagesberichtAusgabe", "ZyklusstartAbMinute(int)", "", strValue, strValue.Capacity, INIDatei)
            txtZyklusStartMinuteTB.Text = strValue.ToString

            INI.iniR("TagesberichtAusgabe", "SpeicherdatumIstVortag(1,0)", "", strValue, strValue.Capacity, INIDatei)
            CBAufVortagTB.Checked = CBool(strValue.ToString)

            INI.iniR("TagesberichtAusgabe", "WerteVomVortagUndAktuellenTagLesen(1,0)", "", strValue, strValue.Capacity, INIDatei)
            ' The next-but-two key writes the same checkbox; being read later, it decides the
            ' final value whenever it converts.
            cbWerteVortagUndAktutagTB.Checked = CBool(strValue.ToString)

            INI.iniR("TagesberichtAusgabe", "AusgeleseneDateiInArchivVerschieben(1,0)", "", strValue, strValue.Capacity, INIDatei)
            cbInArchivTB.Checked = CBool(strValue.ToString)

            INI.iniR("TagesberichtAusgabe", "Vortag&AktuellerTagAuslesen(1,0)", "", strValue, strValue.Capacity, INIDatei)
            cbWerteVortagUndAktutagTB.Checked = CBool(strValue.ToString)

            INI.iniR("TagesberichtAusgabe", "AusgeleseneDateiInArchivVerschieben(1,0)", "", strValue, strValue.Capacity, INIDatei)
            cbInArchivTB.Checked = CBool(strValue.ToString)

            INI.iniR("TagesberichtAusgabe", "TageswerteInMonatsberichtÜbertragen(1,0)", "", strValue, strValue.Capacity, INIDatei)
            ' This TB-section key drives cbTagInMonat, and the TB section's overwrite key below
            ' drives cbMBWertÜberschreiben, while the MB section's overwrite key drives
            ' CBWertÜberschreiben.
            cbTagInMonat.Checked = CBool(strValue.ToString)

            INI.iniR("TagesberichtAusgabe", "WertImBTBÜberschreiben(1,0)", "", strValue, strValue.Capacity, INIDatei)
            cbMBWertÜberschreiben.Checked = CBool(strValue.ToString)

            If Not IsNumeric(txtMinutenTB.Text) Then
                txtMinutenTB.Text = "60"
            End If
            ' Intervals below 15 minutes reset to 60; for example "10" becomes "60", while "15"
            ' stays.
            If CInt(txtMinutenTB.Text) < 15 Then
                txtMinutenTB.Text = "60"
            End If

            ' Same time, start-minute and radio fallbacks as for MB: "05:00", minute 0 when
            ' outside 0–59, and all-parameters when neither radio is checked.
            If Not IsDate(MaskedUhrzeitTB.Text) Then
                MaskedUhrzeitTB.Text = "05:00"
            End If

            If Not IsNumeric(txtZyklusStartMinuteTB.Text) Then
                txtZyklusStartMinuteTB.Text = "0"
            End If

            If CInt(txtZyklusStartMinuteTB.Text) < 0 Or CInt(txtZyklusStartMinuteTB.Text) > 59 Then
                txtZyklusStartMinuteTB.Text = "0"
            End If

            If RBAlleParameterTB.Checked = False And RBEinParameterTB.Checked = False Then
                RBAlleParameterTB.Checked = True
            End If

            'SB neue Parameter
            INI.iniR("SonderbauwerkAusgabe", "ZeitsteuerungEin(1,0)", "", strValue, strValue.Capacity, INIDatei)
            ' No archive or overwrite keys are read for SB; those controls keep their earlier
            ' values.
            cbZeitsteuerungSB.Checked = CBool(strValue.ToString)

            INI.iniR("SonderbauwerkAusgabe", "AlleParameterAuslesen(True,False)", "", strValue, strValue.Capacity, INIDatei)
            RBAlleParameterSB.Checked = CBool(strValue.ToString)

            INI.iniR("SonderbauwerkAusgabe", "StartZeit_Uhrzeit(True,False)", "", strValue, strValue.Capacity, INIDatei)
            rbUhrzeitSB.Checked = CBool(strValue.ToString)

            INI.iniR("SonderbauwerkAusgabe", "StartZeit_AlleMinuten(True,False)", "", strValue, strValue.Capacity, INIDatei)
            rbAlleMinutenSB.Checked = CBool(strValue.ToString)

            INI.iniR("SonderbauwerkAusgabe", "StartZeit_AlleMinutenWert(Int_60)", "", strValue, strValue.Capacity, INIDatei)
            txtMinutenSB.Text = strValue.ToString

            INI.iniR("SonderbauwerkAusgabe", "StartZeit_Uhrzeit_Um(Time_05:00)", "", strValue, strValue.Capacity, INIDatei)
            MaskedUhrzeitSB.Text = strValue.ToString

            INI.iniR("SonderbauwerkAusgabe", "ZyklusstartAbMinute(int)", "", strValue, strValue.Capacity, INIDatei)
            txtZyklusStartMinuteSB.Text = strValue.ToString

            INI.iniR("SonderbauwerkAusgabe", "SpeicherdatumIstVortag(1,0)", "", strValue, strValue.Capacity, INIDatei)
            cbAufVortagSB.Checked = CBool(strValue.ToString)

            ' An empty SB interval from the database becomes "60" here, as does any non-numeric
            ' text.
            If Not IsNumeric(txtMinutenSB.Text) Then
                txtMinutenSB.Text = "60"
            End If
            ' Same 15-minute floor as TB: "5" becomes "60".
            If CInt(txtMinutenSB.Text) < 15 Then
                txtMinutenSB.Text = "60"
            End If

            If Not IsDate(MaskedUhrzeitSB.Text) Then
                MaskedUhrzeitSB.Text = "05:00"
            End If

            If Not IsNumeric(txtZyklusStartMinuteSB.Text) Then
                txtZyklusStartMinuteSB.Text = "0"
            End If

            If CInt(txtZyklusStartMinuteSB.Text) < 0 Or CInt(txtZyklusStartMinuteSB.Text) > 59 Then
                txtZyklusStartMinuteSB.Text = "0"
            End If

            If RBAlleParameterSB.Checked = False And RBEinParameterSB.Checked = False Then
                RBAlleParameterSB.Checked = True
            End If

        End If


        ' Either box is enough to apply write protection, and cbSchreibschutz may by now come from
        ' the INI instead of settings.
        If cbSchreibschutz.Checked Or cbDLSchreibschutzAdmin.Checked = True Then
            Schreibschutzaktivieren()
        End If


        ' MyZeit and alleMinuten are shared by the three scheduling blocks and reassigned at the
        ' start of each.
        Dim MyZeit As Date
        Dim alleMinuten As String


        ' BTB1
        If CBZeitsteuerung.Checked Then
            ' Both timers for the group run only while its toggle is on; the Else branch stops
            ' them.
            TimerZeitsteuerungSetup.Start()
            TimerAbfrageZeiten.Start()

            ' The interval stays text and is converted with CInt at each roll-forward step.
            alleMinuten = txtMinuten.Text

            s = txtZyklusStartMinuteMB.Text

            Dim temptime As Date = Now
            ' Scheduling always starts from midnight of the current day, not from the current
            ' time.
            MyZeit = temptime.Date
            tempMinute = 0

            ' Adds one minute at a time from 00:00 until the minute equals the start minute.
            ' Because the search starts at minute 0, start minute 15 is reached after 15 steps,
            ' well within the 61 passes.
            Do While tempMinute <= 60
                If MyZeit.Minute <> CInt(s) Then ' ZyklusstartAbMinute  txtZyklusStart.text
                    MyZeit = DateAdd(DateInterval.Minute, 1, MyZeit)
                Else
                    ' The first slot of the day is then pushed forward by the interval until it
                    ' lies after Now. For example, with start minute 15, interval 60 and Now at
                    ' 10:40, the slots 00:15 to 10:15 are all not after Now, so eleven additions
                    ' end at 11:15.
                    NextAusgabeStartMB = MyZeit
                    i = 0
                    Do While i <= 1500
                        ' If the first slot is already in the future, for example 00:15 when Now
                        ' is 00:05, the loop exits at once; the label is not written and the flag
                        ' is not set here.
                        If NextAusgabeStartMB <= Now Then
                            NextAusgabeStartMB = DateAdd(DateInterval.Minute, CInt(alleMinuten), NextAusgabeStartMB)
                            ' Written on every step, so the label ends with the final time, in the
                            ' culture's default Date.ToString format.
                            lbNextZykMB.Text = NextAusgabeStartMB.ToString
                            bolNextAusgabeStartFlagMB = True
                        Else
                            Exit Do
                        End If
                        i += 1
                    Loop
                    ' Ends the minute search once the slot is scheduled, so the outer loop does
                    ' not go on.
                    Exit Do

                End If
                tempMinute += 1
            Loop

            ' Green with "on" when Sprache is "e", otherwise "Ein"; the off state below uses pink
            ' with "off" or "Aus".
            CBZeitsteuerung.BackColor = Color.LightGreen

            If Sprache = "e" Then
                CBZeitsteuerung.Text = "on "
            Else
                CBZeitsteuerung.Text = "Ein "
            End If
        Else
            ' Stopping both timers when the toggle is off keeps the schedule fields from driving
            ' this group.
            TimerZeitsteuerungSetup.Stop()
            TimerAbfrageZeiten.Stop()

            CBZeitsteuerung.BackColor = Color.LightPink

            If Sprache = "e" Then
                CBZeitsteuerung.Text = "off "
            Else
                CBZeitsteuerung.Text = "Aus "
            End If
        End If

        'BTB2
        If CBZeitsteuerungTB.Checked Then
            ' The TB block repeats the MB logic with its own timers, fields and label, using the
            ' local minuteTB instead of s.
            TimerZeitsteuerungSetupTB.Start()
            TimerAbfrageZeitenTB.Start()

            alleMinuten = txtMinutenTB.Text
            Dim minuteTB As String = txtZyklusStartMinuteTB.Text

            Dim temptime As Date = Now
            MyZeit = temptime.Date
            tempMinute = 0

            Do While tempMinute <= 60
                If MyZeit.Minute <> CInt(minuteTB) Then ' ZyklusstartAbMinute  txtZyklusStart.text
                    'augenblicklich Minute hochzählen, falls nicht 15 sind, kann sie auch bei 28 und 43 sein
                    MyZeit = DateAdd(DateInterval.Minute, 1, MyZeit)
                Else 'wenn aktuelle Minute = ZyklusstartAbMinute  txtZyklusStart.text  (0, 15, 30, 45)
                    NextAusgabeStartTB = MyZeit
                    i = 0
                    Do While i <= 1500
                        If NextAusgabeStartTB <= Now Then
                            NextAusgabeStartTB = DateAdd(DateInterval.Minute, CInt(alleMinuten), NextAusgabeStartTB)
                            ' Unlike MB and SB, the TB label uses the fixed day.month.year
                            ' hours:minutes pattern instead of the culture default.
                            lbNextZykTB.Text = Format(NextAusgabeStartTB, "dd.MM.yyyy HH:mm")
                            bolNextAusgabeStartFlagTB = True
                        Else
                            Exit Do
                        End If
                        i += 1

                    Loop
                    Exit Do

                End If
                tempMinute += 1
            Loop

            CBZeitsteuerungTB.BackColor = Color.LightGreen

            If Sprache = "e" Then
                CBZeitsteuerungTB.Text = "on "
            Else
                CBZeitsteuerungTB.Text = "Ein "
            End If
        Else
            TimerZeitsteuerungSetupTB.Stop()
            TimerAbfrageZeitenTB.Stop()

            CBZeitsteuerungTB.BackColor = Color.LightPink

            If Sprache = "e" Then
                CBZeitsteuerungTB.Text = "off "
            Else
                CBZeitsteuerungTB.Text = "Aus "
            End If
        End If

        'BTB3 
        If cbZeitsteuerungSB.Checked Then
            ' The SB block repeats the MB logic; s now holds the SB start minute and alleMinuten
            ' the SB interval.
            TimerZeitsteuerungSetupSB.Start()
            TimerAbfrageZeitenSB.Start()

            alleMinuten = txtMinutenSB.Text

            s = txtZyklusStartMinuteSB.Text

            Dim temptime As Date = Now
            MyZeit = temptime.Date
            tempMinute = 0

            Do While tempMinute <= 60
                If MyZeit.Minute <> CInt(s) Then ' ZyklusstartAbMinute  txtZyklusStart.text
                    MyZeit = DateAdd(DateInterval.Minute, 1, MyZeit)
                Else
                    NextAusgabeStartSB = MyZeit
                    i = 0
                    Do While i <= 1500
                        If NextAusgabeStartSB <= Now Then
                            NextAusgabeStartSB = DateAdd(DateInterval.Minute, CInt(alleMinuten), NextAusgabeStartSB)
                            ' Culture-default Date.ToString, as for MB.
                            lbNextZykSB.Text = NextAusgabeStartSB.ToString
                            bolNextAusgabeStartFlagSB = True
                        Else
                            Exit Do
                        End If
                        i += 1

                    Loop
                    Exit Do

                End If
                tempMinute += 1
            Loop


            ' Same colour and language handling as the other two toggles.
            cbZeitsteuerungSB.BackColor = Color.LightGreen

            If Sprache = "e" Then
                cbZeitsteuerungSB.Text = "on "
            Else
                cbZeitsteuerungSB.Text = "Ein "
            End If
        Else
            ' Stops both SB timers when its toggle is off.
            TimerZeitsteuerungSetupSB.Stop()
            TimerAbfrageZeitenSB.Stop()

            cbZeitsteuerungSB.BackColor = Color.LightPink

            If Sprache = "e" Then
                cbZeitsteuerungSB.Text = "off "
            Else
                cbZeitsteuerungSB.Text = "Aus "
            End If
        End If

    End Sub

#End Region

End Class
