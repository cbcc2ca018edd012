' Loads start-up and scheduling options into the main form's controls from three sources in a
' fixed order: per-logger keys in BTBINIDatei, the rows of tblOPCSetup, and then a central config
' INI (INIDatei). The config INI is used only when the "ini" process argument or a flag in that
' INI enables it, and its values overwrite the earlier ones. After the controls are filled, the
' method applies write protection if requested. It then handles each of the three schedules (MB,
' TB, SB): it starts or stops that schedule's two timers, searches the next run time into
' NextAusgabeStart*, and colours the toggle checkbox. Later sources overwrite earlier ones, so the
' order of the loading blocks decides which value ends up in a control.
Imports System.IO

Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

#Region "Zeitsteuerung von Programmstart ausführen"
    ''' <summary>
    ''' Fills the settings controls in three loading stages and then arms or disarms the MB, TB and
    ''' SB schedule timers from the resulting control states, so the stages must stay before the
    ''' timer section.
    ''' </summary>
    Private Sub ProgEinstellungenLaden()
        ' One buffer is reused as the output of every iniR call. Its Capacity is passed as the
        ' size argument each time, and the value is taken with ToString right after each read.
        Dim Buffer As New System.Text.StringBuilder(4096)
        Dim ShortcutName As String
        ' True when the process was started with the "ini" argument (see ReadProcessArguments
        ' below).
        Dim DateiCheck As Boolean = False
        ' Set from the Sicherheit section of INIDatei. Together with DateiCheck it decides whether
        ' the config-INI block overwrites the controls.
        Dim IniTest As Boolean = False
        ' Separate working cursors for the MB, TB and SB next-run searches at the end of the
        ' method.
        Dim x, y, w As Date

        ' With errors resumed, a failing read or conversion only skips its own statement. The
        ' affected control keeps the value it already had and the method runs on to the end.
        ' Several fallbacks below rely on this, for example an empty INI value that cannot be
        ' converted to Boolean.
        On Error Resume Next
        ' Per-logger keys live in section "Logger_" plus AktuBTB of BTBINIDatei. The default
        ' passed is the text of False, so a missing key leaves the checkbox unchecked.
        INI.iniR("Logger_" & AktuBTB, "cbDLWindowsAutostartPerRegistry", "" & False, Buffer, Buffer.Capacity, BTBINIDatei)
        ' The text goes through VB's implicit string-to-Boolean conversion, which accepts
        ' "True"/"False" and numeric text such as "1" (True) or "0" (False).
        MyBool = (Buffer.ToString)
        cbDLWindowsAutostartPerRegistry.Checked = MyBool

        INI.iniR("Logger_" & AktuBTB, "cbAuslesenStarten", "" & False, Buffer, Buffer.Capacity, BTBINIDatei)
        MyBool = (Buffer.ToString)
        cbLoggerBeimStartAuslesen.Checked = MyBool

        INI.iniR("Logger_" & AktuBTB, "cbLoggerBeimStartAuslesenTB", "" & False, Buffer, Buffer.Capacity, BTBINIDatei)
        MyBool = (Buffer.ToString)
        cbLoggerBeimStartAuslesenTB.Checked = MyBool

        INI.iniR("Logger_" & AktuBTB, "cbBeiStart3TageVorherAuslesen", "" & False, Buffer, Buffer.Capacity, BTBINIDatei)
        MyBool = (Buffer.ToString)
        cbBeiStart3TageVorherAuslesen.Checked = MyBool


        ' The day count for the start read defaults to "1". CDec turns the text into the Decimal
        ' the NumericUpDown needs. A value outside the control's Minimum/Maximum raises an error
        ' that is skipped, so the control keeps its previous value.
        INI.iniR("Logger_" & AktuBTB, "BeiStartTageWert", "1", Buffer, Buffer.Capacity, BTBINIDatei)
        MyString = Buffer.ToString()
        nudStartTage.Value = CDec(MyString)

        INI.iniR("Logger_" & AktuBTB, "cbLoggerBeimStartAuslesenSB", "" & False, Buffer, Buffer.Capacity, BTBINIDatei)
        MyBool = (Buffer.ToString)
        cbLoggerBeimStartAuslesenSB.Checked = MyBool

        INI.iniR("Logger_" & AktuBTB, "cbLoggerStartMinimiert", "" & False, Buffer, Buffer.Capacity, BTBINIDatei)
        MyBool = (Buffer.ToString)
        cbMinimiertStarten.Checked = MyBool

        INI.iniR("Logger_" & AktuBTB, "cbWerteVortagUndAktutagTB", "" & False, Buffer, Buffer.Capacity, BTBINIDatei)
        MyBool = (Buffer.ToString)
        cbWerteVortagUndAktutagTB.Checked = MyBool

        INI.iniR("Logger_" & AktuBTB, "cbLoggerKeinHinweisBeimBeenden", "" & False, Buffer, Buffer.Capacity, BTBINIDatei)
        MyBool = (Buffer.ToString)
        cbLoggerKeinHinweisBeimBeenden.Checked = MyBool

        ' The keys Bool2 and Bool3 hold the two write-protection checkboxes that decide further
        ' down whether Schreibschutzaktivieren is called.
        INI.iniR("Logger_" & AktuBTB, "Bool2", "" & False, Buffer, Buffer.Capacity, BTBINIDatei)
        MyBool = (Buffer.ToString)
        cbSchreibschutz.Checked = MyBool

        INI.iniR("Logger_" & AktuBTB, "Bool3", "" & False, Buffer, Buffer.Capacity, BTBINIDatei)
        MyBool = (Buffer.ToString)
        cbDLSchreibschutzAdmin.Checked = MyBool

        ' The autostart flag and its delay in seconds come from application settings
        ' (My.Settings), not from the INI file.
        DLWindowsAutostart.Checked = My.Settings.Bool1
        nudDLWindowsAutostart.Value = My.Settings.StartVerzSec
        ' The autostart is a .vbs script in the user's Startup folder, named "DL-Start_" plus
        ' lbBTB.Text plus ".vbs".
        ShortcutName = "DL-Start_" & lbBTB.Text & ".vbs"
        If DLWindowsAutostart.Checked = True Then
            ' If the stored flag says autostart is on but the script is not in the Startup folder,
            ' both the setting and the checkbox are set back to off, so the form matches what is
            ' on disk.
            If Not File.Exists(Environment.GetFolderPath(Environment.SpecialFolder.Startup) & "\" & ShortcutName) Then
                My.Settings.Bool1 = False
                DLWindowsAutostart.Checked = False
            End If
        End If

        INI.iniR("Logger_" & AktuBTB, "cbAusgelDateiInArchivTB", "" & False, Buffer, Buffer.Capacity, BTBINIDatei)
        MyBool = (Buffer.ToString)
        cbInArchivTB.Checked = MyBool

        INI.iniR("Logger_" & AktuBTB, "cbAusgelDateiInArchivMB", "" & False, Buffer, Buffer.Capacity, BTBINIDatei)
        MyBool = (Buffer.ToString)
        cbInArchivMB.Checked = MyBool

        INI.iniR("Logger_" & AktuBTB, "cbTagInMonat", "" & False, Buffer, Buffer.Capacity, BTBINIDatei)
        MyBool = (Buffer.ToString)
        cbTagInMonat.Checked = MyBool

        INI.iniR("Logger_" & AktuBTB, "cbMBWertÜberschreiben", "" & False, Buffer, Buffer.Capacity, BTBINIDatei)
        MyBool = (Buffer.ToString)
        cbMBWertÜberschreiben.Checked = MyBool

        'OPC geholte Zeitsteuerungsoptionen einlesen
        rsKAAdo = dbOpenRsTBL(Cn, "tblOPCSetup", ADODB.CursorTypeEnum.adOpenDynamic, ADODB.LockTypeEnum.adLockOptimistic, ADODB.CursorLocationEnum.adUseClient)
        ' MoveFirst is called only when the table has rows. On an empty table EOF is already true,
        ' the loop body never runs, and every schedule control keeps its current value.
        If rsKAAdo.EOF = False Then
            rsKAAdo.MoveFirst()
        End If
        ' Each row overwrites the same controls, so when tblOPCSetup holds several rows the last
        ' one decides.
        Do While Not rsKAAdo.EOF
            '##########################################################################
            'Zeitsteuerung beim Start vom PC ausführen
            '##########################################################################
            If rsKAAdo.Fields("CBZeitsteuerungEin").Value & "" = "" Then
                ' An empty or Null column (Null & "" gives "") falls back to a default, here off.
                ' Any other text is converted to Boolean.
                CBZeitsteuerung.Checked = False
            Else
                CBZeitsteuerung.Checked = (rsKAAdo.Fields("CBZeitsteuerungEin").Value & "")
            End If


            ' Radio-button defaults when the columns are empty: "one parameter" on and "all
            ' parameters" off. Time of day on and every-N-minutes off follow the same pattern
            ' further down.
            If rsKAAdo.Fields("RBEinParameter").Value & "" = "" Then
                RBEinParameter.Checked = True
            Else
                RBEinParameter.Checked = (rsKAAdo.Fields("RBEinParameter").Value & "")
            End If
            If rsKAAdo.Fields("RBAlleParameter").Value & "" = "" Then
                RBAlleParameter.Checked = False
            Else
                RBAlleParameter.Checked = (rsKAAdo.Fields("RBAlleParameter").Value & "")
            End If
            If rsKAAdo.Fields("CBAufVortag").Value & "" = "" Then
                CBAufVortag.Checked = True
            Else
                CBAufVortag.Checked = (rsKAAdo.Fields("CBAufVortag").Value & "")
            End If
            ' The "always X days back" checkbox and its day count are stored in the columns
            ' cbOPCistTrueMB and OPCUpdateRate.
            If rsKAAdo.Fields("cbOPCistTrueMB").Value & "" = "" Then
                cbImmerXTageRuckwirkend.Checked = False
            Else
                cbImmerXTageRuckwirkend.Checked = (rsKAAdo.Fields("cbOPCistTrueMB").Value & "")
            End If
            If rsKAAdo.Fields("OPCUpdateRate").Value & "" = "" Then
                tbImmerXTageRuckwirkend.Text = "2"
            Else
                tbImmerXTageRuckwirkend.Text = rsKAAdo.Fields("OPCUpdateRate").Value & ""
            End If
            ' Day counts above 60 fall back to 2. For example, a stored "90" becomes "2", while
            ' "45" stays.
            If CLng(tbImmerXTageRuckwirkend.Text) > 60 Then
                tbImmerXTageRuckwirkend.Text = "2"
            End If


            If rsKAAdo.Fields("RBUhrzeit").Value & "" = "" Then
                RBUhrzeit.Checked = True
            Else
                RBUhrzeit.Checked = (rsKAAdo.Fields("RBUhrzeit").Value & "")
            End If
            If rsKAAdo.Fields("RBAlleMinuten").Value & "" = "" Then
                RBAlleMinuten.Checked = False
            Else
                RBAlleMinuten.Checked = (rsKAAdo.Fields("RBAlleMinuten").Value & "")
            End If
            ' Overwriting existing values defaults to on when the column is empty.
            If rsKAAdo.Fields("CBWertÜberschreiben").Value & "" = "" Then
                CBWertÜberschreiben.Checked = True
            Else
                CBWertÜberschreiben.Checked = (rsKAAdo.Fields("CBWertÜberschreiben").Value & "")
            End If

            '###############################################################################
            'TB Timer einlesen
            '###############################################################################

            If rsKAAdo.Fields("CBZeitsteuerungEinTB").Value & "" = "" Then
                ' The TB and SB blocks repeat the MB pattern with their own columns (suffix TB /
                ' SB) and the same defaults. Each schedule's toggle is off unless the table says
                ' otherwise.
                CBZeitsteuerungTB.Checked = False
            Else
                CBZeitsteuerungTB.Checked = (rsKAAdo.Fields("CBZeitsteuerungEinTB").Value & "")
            End If


            If rsKAAdo.Fields("RBEinParameterTB").Value & "" = "" Then
                RBEinParameterTB.Checked = True
            Else
                RBEinParameterTB.Checked = (rsKAAdo.Fields("RBEinParameterTB").Value & "")
            End If
            If rsKAAdo.Fields("RBAlleParameterTB").Value & "" = "" Then
                RBAlleParameterTB.Checked = False
            Else
                RBAlleParameterTB.Checked = (rsKAAdo.Fields("RBAlleParameterTB").Value & "")
            End If
            If rsKAAdo.Fields("CBAufVortagTB").Value & "" = "" Then
                CBAufVortagTB.Checked = True
            Else
                CBAufVortagTB.Checked = (rsKAAdo.Fields("CBAufVortagTB").Value & "")
            End If


            If rsKAAdo.Fields("RBUhrzeitTB").Value & "" = "" Then
                RBUhrzeitTB.Checked = True
            Else
                RBUhrzeitTB.Checked = (rsKAAdo.Fields("RBUhrzeitTB").Value & "")
            End If
            If rsKAAdo.Fields("RBAlleMinutenTB").Value & "" = "" Then
                RBAlleMinutenTB.Checked = False
            Else
                RBAlleMinutenTB.Checked = (rsKAAdo.Fields("RBAlleMinutenTB").Value & "")
            End If

            '###############################################################################
            'SB Timer einlesen
            '###############################################################################

            If rsKAAdo.Fields("CBZeitsteuerungEinSB").Value & "" = "" Then
                cbZeitsteuerungSB.Checked = False
            Else
                cbZeitsteuerungSB.Checked = (rsKAAdo.Fields("CBZeitsteuerungEinSB").Value & "")
            End If

            If rsKAAdo.Fields("RBEinParameterSB").Value & "" = "" Then
                RBEinParameterSB.Checked = True
            Else
                RBEinParameterSB.Checked = (rsKAAdo.Fields("RBEinParameterSB").Value & "")
            End If
            If rsKAAdo.Fields("RBAlleParameterSB").Value & "" = "" Then
                RBAlleParameterSB.Checked = False
            Else
                RBAlleParameterSB.Checked = (rsKAAdo.Fields("RBAlleParameterSB").Value & "")
            End If
            If rsKAAdo.Fields("CBAufVortagSB").Value & "" = "" Then
                cbAufVortagSB.Checked = True
            Else
                cbAufVortagSB.Checked = (rsKAAdo.Fields("CBAufVortagSB").Value & "")
            End If

            If rsKAAdo.Fields("RBUhrzeitSB").Value & "" = "" Then
                rbUhrzeitSB.Checked = True
            Else
                rbUhrzeitSB.Checked = (rsKAAdo.Fields("RBUhrzeitSB").Value & "")
            End If
            If rsKAAdo.Fields("RBAlleMinutenSB").Value & "" = "" Then
                rbAlleMinutenSB.Checked = False
            Else
                rbAlleMinutenSB.Checked = (rsKAAdo.Fields("RBAlleMinutenSB").Value & "")
            End If

            If rsKAAdo.Fields("AbfrageUhrzeit").Value & "" = "" Then
                ' Schedule defaults for empty columns are 00:00 as time of day, 60 minutes as
                ' interval and minute 00 as cycle start. The interval and start-minute texts feed
                ' the next-run search at the end.
                MaskedUhrzeit.Text = "00:00"
            Else
                MaskedUhrzeit.Text = rsKAAdo.Fields("AbfrageUhrzeit").Value & ""
            End If
            If rsKAAdo.Fields("AbfrageAlleMinuten").Value & "" = "" Then
                txtMinuten.Text = "60"
            Else
                txtMinuten.Text = rsKAAdo.Fields("AbfrageAlleMinuten").Value & ""
            End If
            If rsKAAdo.Fields("AbfrageUhrzeitZyklusMB").Value & "" = "" Then
                txtZyklusStartMinuteMB.Text = "00"
            Else
                txtZyklusStartMinuteMB.Text = rsKAAdo.Fields("AbfrageUhrzeitZyklusMB").Value & ""
            End If

            'TB & SB
            If rsKAAdo.Fields("AbfrageUhrzeitTB").Value & "" = "" Then
                ' The TB and SB time, interval and cycle-start columns use the same defaults as
                ' MB.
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
            If rsKAAdo.Fields("AbfrageUhrzeitSB").Value & "" = "" Then
                MaskedUhrzeitSB.Text = "00:00"
            Else
                MaskedUhrzeitSB.Text = rsKAAdo.Fields("AbfrageUhrzeitSB").Value & ""
            End If
            If rsKAAdo.Fields("AbfrageAlleMinutenSB").Value & "" = "" Then
                txtMinutenSB.Text = "60"
            Else
                txtMinutenSB.Text = rsKAAdo.Fields("AbfrageAlleMinutenSB").Value & ""
            End If
            If rsKAAdo.Fields("AbfrageUhrzeitZyklusSB").Value & "" = "" Then
                txtZyklusStartMinuteSB.Text = "00"
            Else
                txtZyklusStartMinuteSB.Text = rsKAAdo.Fields("AbfrageUhrzeitZyklusSB").Value & ""
            End If


            rsKAAdo.MoveNext()
        Loop
        ' The recordset is closed and released before the remaining INI reads.
        rsKAAdo.Close()
        rsKAAdo = Nothing




        ' This key is read after the table loop, and the config-INI block may overwrite it again.
        INI.iniR("Logger_" & AktuBTB, "cbNachAuslesenBeenden", "" & False, Buffer, Buffer.Capacity, BTBINIDatei)
        MyBool = (Buffer.ToString)
        cbLoggerNachAuslesenBeenden.Checked = MyBool
        '###############################################################################
        'Systemanpassungen auswerten
        '###############################################################################
        If cbLoggerBeimStartAuslesen.Checked = True Or cbLoggerBeimStartAuslesenTB.Checked = True Or cbLoggerBeimStartAuslesenSB.Checked = True Then
            ' This check runs before the config INI override below, which starts the timer again
            ' when it switches a start read on.
            TimerAusleseverzBeimStart.Start()
        End If

        'Schaut ob die Config-Ini-Datei verwendet werden soll.
        If INI.iniR("Sicherheit", "ConfigIniDatei_verwenden(1,0)", "", Buffer, Buffer.Capacity, INIDatei) = "1" Then
            ' IniTest becomes True only when the call's result compares equal to "1" and the
            ' buffer also holds "1". In every other case it stays False from its declaration.
            If Buffer.ToString = "1" Then
                IniTest = True
            Else
                IniTest = False
            End If
        End If
        ' This process argument is the second trigger. Either it or the Sicherheit flag enables
        ' the override from INIDatei.
        DateiCheck = ReadProcessArguments("ini")
        If DateiCheck Or IniTest Then
            ' From here every value comes from INIDatei with an empty default. For a missing key
            ' the Boolean conversion fails, and under On Error Resume Next the control keeps what
            ' BTBINIDatei or the table gave it.
            INI.iniR("Sicherheit", "SchreibschutzLoggerEinstellungen(1,0)", "", Buffer, Buffer.Capacity, INIDatei)
            cbSchreibschutz.Checked = (Buffer.ToString)
            INI.iniR("Startoptionen", "MonatsberichtBeimStartAuslesen(1,0)", "", Buffer, Buffer.Capacity, INIDatei)
            cbLoggerBeimStartAuslesen.Checked = (Buffer.ToString)
            INI.iniR("Startoptionen", "TagesberichtBeimStartAuslesen(1,0)", "", Buffer, Buffer.Capacity, INIDatei)
            cbLoggerBeimStartAuslesenTB.Checked = (Buffer.ToString)
            INI.iniR("Startoptionen", "SonderbauwerkBeimStartAuslesen(1,0)", "", Buffer, Buffer.Capacity, INIDatei)
            cbLoggerBeimStartAuslesenSB.Checked = (Buffer.ToString)
            If cbLoggerBeimStartAuslesen.Checked = True Or cbLoggerBeimStartAuslesenTB.Checked = True Or cbLoggerBeimStartAuslesenSB.Checked = True Then TimerAusleseverzBeimStart.Start()
            INI.iniR("Startoptionen", "BeiStartxTageVorherAuslesen(1,0)", "", Buffer, Buffer.Capacity, INIDatei)
            cbBeiStart3TageVorherAuslesen.Checked = (Buffer.ToString)
            INI.iniR("Startoptionen", "AnzahlTageVorher(Int)", "", Buffer, Buffer.Capacity, INIDatei)
            ' The direct assignment is replaced by the numeric check right after it. Non-numeric
            ' text gives 3 days, so an empty key gives 3, while "5" gives 5.
            nudStartTage.Value = (Buffer.ToString)
            If IsNumeric((Buffer.ToString)) = False Then
                nudStartTage.Value = 3
            Else
                nudStartTage.Value = CDec(Buffer.ToString)
            End If

            INI.iniR("Startoptionen", "LoggerMinimiertStarten(1,0)", "", Buffer, Buffer.Capacity, INIDatei)
            cbMinimiertStarten.Checked = (Buffer.ToString)
            INI.iniR("Startoptionen", "LoggerNachAuslesenBeenden(1,0)", "", Buffer, Buffer.Capacity, INIDatei)
            cbLoggerNachAuslesenBeenden.Checked = (Buffer.ToString)
            'MB Werte einlesen
            INI.iniR("MonatsberichtAusgabe", "ZeitsteuerungEin(1,0)", "", Buffer, Buffer.Capacity, INIDatei)
            CBZeitsteuerung.Checked = (Buffer.ToString)
            INI.iniR("MonatsberichtAusgabe", "AlleParameterAuslesen(True,False)", "", Buffer, Buffer.Capacity, INIDatei)
            RBAlleParameter.Checked = (Buffer.ToString)
            INI.iniR("MonatsberichtAusgabe", "StartZeit_Uhrzeit(True,False)", "", Buffer, Buffer.Capacity, INIDatei)
            RBUhrzeit.Checked = (Buffer.ToString)
            INI.iniR("MonatsberichtAusgabe", "StartZeit_Uhrzeit_Um(Time_05:00)", "", Buffer, Buffer.Capacity, INIDatei)
            ' Key names carry the expected format and default in brackets, for example Time_05:00.
            ' The text is taken as is and checked only after all MB keys are read.
            MaskedUhrzeit.Text = (Buffer.ToString)
            INI.iniR("MonatsberichtAusgabe", "StartZeit_AlleMinuten(True,False)", "", Buffer, Buffer.Capacity, INIDatei)
            RBAlleMinuten.Checked = (Buffer.ToString)
            INI.iniR("MonatsberichtAusgabe", "StartZeit_AlleMinutenWert(Int_60)", "", Buffer, Buffer.Capacity, INIDatei)
            txtMinuten.Text = (Buffer.ToString)
            INI.iniR("MonatsberichtAusgabe", "ZyklusstartAbMinute(int)", "", Buffer, Buffer.Capacity, INIDatei)
            txtZyklusStartMinuteMB.Text = (Buffer.ToString)
            INI.iniR("MonatsberichtAusgabe", "SpeicherdatumIstVortag(1,0)", "", Buffer, Buffer.Capacity, INIDatei)
            CBAufVortag.Checked = (Buffer.ToString)
            INI.iniR("MonatsberichtAusgabe", "AusgeleseneDateiInArchivVerschieben(1,0)", "", Buffer, Buffer.Capacity, INIDatei)
            cbInArchivMB.Checked = (Buffer.ToString)
            INI.iniR("MonatsberichtAusgabe", "WertImBTBÜberschreiben(1,0)", "", Buffer, Buffer.Capacity, INIDatei)
            CBWertÜberschreiben.Checked = (Buffer.ToString)
            ' Post-read checks: a time that IsDate rejects becomes 05:00, and a non-numeric
            ' interval becomes 60.
            If IsDate(MaskedUhrzeit.Text) = False Then
                MaskedUhrzeit.Text = "05:00"
            End If
            If IsNumeric(txtMinuten.Text) = False Then
                txtMinuten.Text = "60"
            End If
            If IsNumeric(txtZyklusStartMinuteMB.Text) = False Then
                txtZyklusStartMinuteMB.Text = "0"
            End If
            ' A cycle start minute outside 0..59 becomes 0. For example, "75" becomes "0" and "59"
            ' stays.
            If CInt(txtZyklusStartMinuteMB.Text) < 0 Or CInt(txtZyklusStartMinuteMB.Text) > 59 Then
                txtZyklusStartMinuteMB.Text = "0"
            End If
            ' One of the two parameter radio buttons has to be selected. If neither is, "all
            ' parameters" is chosen.
            If RBAlleParameter.Checked = False And RBEinParameter.Checked = False Then
                RBAlleParameter.Checked = True
            End If

            'TB Werte einlesen
            INI.iniR("TagesberichtAusgabe", "ZeitsteuerungEin(1,0)", "", Buffer, Buffer.Capacity, INIDatei)
            CBZeitsteuerungTB.Checked = (Buffer.ToString)
            INI.iniR("TagesberichtAusgabe", "AlleParameterAuslesen(True,False)", "", Buffer, Buffer.Capacity, INIDatei)
            RBAlleParameterTB.Checked = (Buffer.ToString)
            INI.iniR("TagesberichtAusgabe", "StartZeit_Uhrzeit(True,False)", "", Buffer, Buffer.Capacity, INIDatei)
            RBUhrzeitTB.Checked = (Buffer.ToString)
            INI.iniR("TagesberichtAusgabe", "StartZeit_AlleMinuten(True,False)", "", Buffer, Buffer.Capacity, INIDatei)
            RBAlleMinutenTB.Checked = (Buffer.ToString)
            INI.iniR("TagesberichtAusgabe", "StartZeit_AlleMinutenWert(Int_60)", "", Buffer, Buffer.Capacity, INIDatei)
            txtMinutenTB.Text = (Buffer.ToString)
            INI.iniR("TagesberichtAusgabe", "StartZeit_Uhrzeit_Um(Time_05:00)", "", Buffer, Buffer.Capacity, INIDatei)
            MaskedUhrzeitTB.Text = (Buffer.ToString)
            INI.iniR("TagesberichtAusgabe", "ZyklusstartAbMinute(int)", "", Buffer, Buffer.Capacity, INIDatei)
            txtZyklusStartMinuteTB.Text = (Buffer.ToString)
            INI.iniR("TagesberichtAusgabe", "SpeicherdatumIstVortag(1,0)", "", Buffer, Buffer.Capacity, INIDatei)
            CBAufVortagTB.Checked = (Buffer.ToString)
            ' Two different keys feed cbWerteVortagUndAktutagTB, and the archive key is read
            ' twice. The read that comes last wins whenever its text converts to Boolean.
            INI.iniR("TagesberichtAusgabe", "WerteVomVortagUndAktuellenTagLesen(1,0)", "", Buffer, Buffer.Capacity, INIDatei)
            cbWerteVortagUndAktutagTB.Checked = (Buffer.ToString)
            INI.iniR("TagesberichtAusgabe", "AusgeleseneDateiInArchivVerschieben(1,0)", "", Buffer, Buffer.Capacity, INIDatei)
            cbInArchivTB.Checked = (Buffer.ToString)
            INI.iniR("TagesberichtAusgabe", "Vortag&AktuellerTagAuslesen(1,0)", "", Buffer, Buffer.Capacity, INIDatei)
            cbWerteVortagUndAktutagTB.Checked = (Buffer.ToString)
            INI.iniR("TagesberichtAusgabe", "AusgeleseneDateiInArchivVerschieben(1,0)", "", Buffer, Buffer.Capacity, INIDatei)
            cbInArchivTB.Checked = (Buffer.ToString)
            INI.iniR("TagesberichtAusgabe", "TageswerteInMonatsberichtÜbertragen(1,0)", "", Buffer, Buffer.Capacity, INIDatei)
            cbTagInMonat.Checked = (Buffer.ToString)
            INI.iniR("TagesberichtAusgabe", "WertImBTBÜberschreiben(1,0)", "", Buffer, Buffer.Capacity, INIDatei)
            cbMBWertÜberschreiben.Checked = (Buffer.ToString)
            If IsNumeric(txtMinutenTB.Text) = False Then
                txtMinutenTB.Text = "60"
            End If
            ' TB intervals below 15 minutes are raised to 60, for example "10" becomes "60". The
            ' MB block applies no such lower limit.
            If CInt(txtMinutenTB.Text) < 15 Then
                txtMinutenTB.Text = "60"
            End If
            If IsDate(MaskedUhrzeitTB.Text) = False Then
                MaskedUhrzeitTB.Text = "05:00"
            End If
            If IsNumeric(txtZyklusStartMinuteTB.Text) = False Then
                txtZyklusStartMinuteTB.Text = "0"
            End If
            If CInt(txtZyklusStartMinuteTB.Text) < 0 Or CInt(txtZyklusStartMinuteTB.Text) > 59 Then
                txtZyklusStartMinuteTB.Text = "0"
            End If
            If RBAlleParameterTB.Checked = False And RBEinParameterTB.Checked = False Then
                RBAlleParameterTB.Checked = True
            End If
            'SB Werte einlesen
            INI.iniR("SonderbauwerkAusgabe", "ZeitsteuerungEin(1,0)", "", Buffer, Buffer.Capacity, INIDatei)
            ' SB reads the TB key set minus the TB-only options (previous day and current day,
            ' archive, transfer to the monthly report, overwrite) and then applies the same checks
            ' as TB.
            cbZeitsteuerungSB.Checked = (Buffer.ToString)
            INI.iniR("SonderbauwerkAusgabe", "AlleParameterAuslesen(True,False)", "", Buffer, Buffer.Capacity, INIDatei)
            RBAlleParameterSB.Checked = (Buffer.ToString)
            INI.iniR("SonderbauwerkAusgabe", "StartZeit_Uhrzeit(True,False)", "", Buffer, Buffer.Capacity, INIDatei)
            rbUhrzeitSB.Checked = (Buffer.ToString)
            INI.iniR("SonderbauwerkAusgabe", "StartZeit_AlleMinuten(True,False)", "", Buffer, Buffer.Capacity, INIDatei)
            rbAlleMinutenSB.Checked = (Buffer.ToString)
            INI.iniR("SonderbauwerkAusgabe", "StartZeit_AlleMinutenWert(Int_60)", "", Buffer, Buffer.Capacity, INIDatei)
            txtMinutenSB.Text = (Buffer.ToString)
            INI.iniR("SonderbauwerkAusgabe", "StartZeit_Uhrzeit_Um(Time_05:00)", "", Buffer, Buffer.Capacity, INIDatei)
            MaskedUhrzeitSB.Text = (Buffer.ToString)
            INI.iniR("SonderbauwerkAusgabe", "ZyklusstartAbMinute(int)", "", Buffer, Buffer.Capacity, INIDatei)
            txtZyklusStartMinuteSB.Text = (Buffer.ToString)
            INI.iniR("SonderbauwerkAusgabe", "SpeicherdatumIstVortag(1,0)", "", Buffer, Buffer.Capacity, INIDatei)
            cbAufVortagSB.Checked = (Buffer.ToString)

            If IsNumeric(txtMinutenSB.Text) = False Then
                txtMinutenSB.Text = "60"
            End If
            ' As with TB, an SB interval below 15 minutes is replaced by 60.
            If CInt(txtMinutenSB.Text) < 15 Then
                txtMinutenSB.Text = "60"
            End If
            If IsDate(MaskedUhrzeitSB.Text) = False Then
                MaskedUhrzeitSB.Text = "05:00"
            End If
            If IsNumeric(txtZyklusStartMinuteSB.Text) = False Then
                txtZyklusStartMinuteSB.Text = "0"
            End If
            If CInt(txtZyklusStartMinuteSB.Text) < 0 Or CInt(txtZyklusStartMinuteSB.Text) > 59 Then
                txtZyklusStartMinuteSB.Text = "0"
            End If
            If RBAlleParameterSB.Checked = False And RBEinParameterSB.Checked = False Then
                RBAlleParameterSB.Checked = True
            End If

        End If

        ' Write protection is applied if either the user flag or the admin flag is set, whichever
        ' source set them last.
        If cbSchreibschutz.Checked = True Or cbDLSchreibschutzAdmin.Checked = True Then

            Schreibschutzaktivieren()
        End If

        'Ist Monatsberichtzeitsteuerung gesetzt
        If CBZeitsteuerung.Checked = True Then
            Dim cy As Integer
            Dim z As Integer
            Dim Min As String
            Dim ZyklusStartMinute As String
            ' Both MB timers run only while the MB schedule is on. The Else branch stops them.
            TimerZeitsteuerungSetup.Start()
            TimerAbfrageZeiten.Start()
            Min = txtMinuten.Text
            ZyklusStartMinute = txtZyklusStartMinuteMB.Text

            ' The next MB run is searched from midnight today. First the cursor steps one minute
            ' at a time until its minute equals the cycle start minute, which takes at most 59
            ' steps within the 61 passes. Then the interval is added until the time lies in the
            ' future.
            x = Now.Date
            For cy = 0 To 60 'Maximal 1 Stunde z-Schleife ausloten aufgesetzt.
                If x.Minute = CInt(ZyklusStartMinute) Then
                    NextAusgabeStartMB = x
                    ' 1501 interval steps span more than a day for any interval of at least one
                    ' minute (1501 > 1440 minutes in a day), so a future time is reached today or
                    ' early tomorrow.
                    For z = 0 To 1500
                        ' Example: start minute 15, interval 60, now 10:40. The cursor moves from
                        ' 00:00 to 00:15, then 01:15 … 10:15, and 11:15 is later than 10:40, so
                        ' 11:15 becomes the next MB run.
                        If NextAusgabeStartMB > Now Then
                            ' The jump leaves both loops at the first future time, so the
                            ' remaining passes are skipped.
                            GoTo ZyklusGefundenMB
                        Else
                            NextAusgabeStartMB = DateAdd(DateInterval.Minute, CInt(Min), NextAusgabeStartMB)
                            lbNextZykMB.Text = NextAusgabeStartMB.ToString
                            ' The label and flag change only when at least one interval was added.
                            ' If the first candidate is already in the future (now 00:05, start
                            ' minute 30), NextAusgabeStartMB is 00:30, but the label keeps its old
                            ' text and the flag is not set here.
                            bolNextAusgabeStartFlagMB = True

                        End If
                    Next
                Else
                    x = DateAdd(DateInterval.Minute, 1, x)
                End If
            Next
ZyklusGefundenMB:
            ' An active schedule shows a green toggle whose text is chosen by Sprache ("e" gives
            ' English).
            CBZeitsteuerung.BackColor = Color.LightGreen
            If Sprache = "e" Then
                CBZeitsteuerung.Text = "on "
            Else
                CBZeitsteuerung.Text = "Ein "
            End If
        Else
            ' With the schedule off, both timers are stopped and the toggle is shown pink with
            ' "off"/"Aus".
            TimerZeitsteuerungSetup.Stop()

            TimerAbfrageZeiten.Stop()
            CBZeitsteuerung.BackColor = Color.LightPink
            If Sprache = "e" Then
                CBZeitsteuerung.Text = "off "
            Else
                CBZeitsteuerung.Text = "Aus "
            End If
        End If

        ' The TB schedule uses the same search as MB with its own interval, start minute, cursor
        ' y, label and flag.
        If CBZeitsteuerungTB.Checked = True Then
            Dim cy As Integer
            Dim z As Integer
            Dim Min As String
            Dim ZyklusStartMinute As String
            TimerZeitsteuerungSetupTB.Start()
            TimerAbfrageZeitenTB.Start()
            Min = txtMinutenTB.Text
            ZyklusStartMinute = txtZyklusStartMinuteTB.Text

            ' Example: interval 30, start minute 0, now 14:10. 00:00 matches at once, then 00:30 …
            ' 14:00 are passed, and 14:30 becomes the next TB run.
            y = Now.Date
            For cy = 0 To 60 'Maximal 1 Stunde z-Schleife ausloten aufgesetzt.
                If y.Minute = CInt(ZyklusStartMinute) Then
                    NextAusgabeStartTB = y
                    For z = 0 To 1500
                        If NextAusgabeStartTB > Now Then
                            GoTo ZyklusGefundenTB
                        Else
                            NextAusgabeStartTB = DateAdd(DateInterval.Minute, CInt(Min), NextAusgabeStartTB)
                            lbNextZykTB.Text = NextAusgabeStartTB.ToString
                            bolNextAusgabeStartFlagTB = True
                        End If
                    Next
                Else
                    y = DateAdd(DateInterval.Minute, 1, y)
                End If
            Next
ZyklusGefundenTB:
            CBZeitsteuerungTB.BackColor = Color.LightGreen
            If Sprache = "e" Then
                CBZeitsteuerungTB.Text = "on "
            Else
                CBZeitsteuerungTB.Text = "Ein "
            End If
        Else
            ' A disabled TB schedule stops its timers and marks the toggle pink.
            TimerZeitsteuerungSetupTB.Stop()
            TimerAbfrageZeitenTB.Stop()
            CBZeitsteuerungTB.BackColor = Color.LightPink
            If Sprache = "e" Then
                CBZeitsteuerungTB.Text = "off "
            Else
                CBZeitsteuerungTB.Text = "Aus "
            End If
        End If
        ' The SB schedule uses the same search with cursor w, its own interval and start minute,
        ' lbNextZykSB and bolNextAusgabeStartFlagSB.
        If cbZeitsteuerungSB.Checked = True Then
            Dim cy As Integer
            Dim z As Integer
            Dim Min As String
            Dim ZyklusStartMinute As String
            TimerZeitsteuerungSetupSB.Start()
            TimerAbfrageZeitenSB.Start()
            Min = txtMinutenSB.Text
            ZyklusStartMinute = txtZyklusStartMinuteSB.Text

            ' Example across midnight: interval 15, start minute 5, now 23:58. The candidates are
            ' 00:05, 00:20 … 23:50 (95 steps), and the next one, 00:05 tomorrow, becomes the next
            ' SB run.
            w = Now.Date
            For cy = 0 To 60 'Maximal 1 Stunde z-Schleife ausloten aufgesetzt.
                If w.Minute = CInt(ZyklusStartMinute) Then
                    NextAusgabeStartSB = w
                    For z = 0 To 1500
                        If NextAusgabeStartSB > Now Then
                            GoTo ZyklusGefundenSB
                        Else
                            NextAusgabeStartSB = DateAdd(DateInterval.Minute, CInt(Min), NextAusgabeStartSB)
                            lbNextZykSB.Text = NextAusgabeStartSB.ToString
                            bolNextAusgabeStartFlagSB = True
                        End If
                    Next
                Else
                    w = DateAdd(DateInterval.Minute, 1, w)
                End If
            Next
ZyklusGefundenSB:
            cbZeitsteuerungSB.BackColor = Color.LightGreen
            If Sprache = "e" Then
                cbZeitsteuerungSB.Text = "on "
            Else
                cbZeitsteuerungSB.Text = "Ein "
            End If
        Else
            ' A disabled SB schedule stops its timers and marks the toggle pink with "off"/"Aus".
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
