' Prepares the main logger window when it is first shown. Drop-downs for report targets, file
' types, separators, aggregation intervals and aggregation methods are filled in English or German
' depending on Sprache, and then Start runs. Start picks the plant database to use. It takes it
' either from a single preset registry entry or by matching the last-used plant name against
' numbered license entries Liz0 to Liz20, and falls back to a demo database when no entry matches.
' It opens two ADODB connections, Cn and CnTB, kept in form fields, and builds the plant-specific
' temp file names. After Start returns, the Shown handler sets the status-bar text and the program
' path, and may select the first parameter entry and run the Button4 click handler.
Imports System.Data.OleDb
Imports System.IO
Imports System.Text

Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

    Friend WithEvents ListView1 As System.Windows.Forms.ListView
    Friend WithEvents lbBTB As System.Windows.Forms.ListBox
    Friend WithEvents CBZielCSV As System.Windows.Forms.ComboBox
    Friend WithEvents CBTypCSV As System.Windows.Forms.ComboBox
    Friend WithEvents DateTimePickerCSV As System.Windows.Forms.DateTimePicker
    Friend WithEvents CBTrenner As System.Windows.Forms.ComboBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents ToolStripStatusLabel1 As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents cbLoggerNachAuslesenBeenden As System.Windows.Forms.CheckBox
    Friend WithEvents cbLoggerBeimStartAuslesen As System.Windows.Forms.CheckBox
    Friend WithEvents lbLoggerpfad As System.Windows.Forms.Label

    ''' <summary>
    ''' Connection to the main plant database, opened by Start with the Jet 4.0 provider; it stays
    ''' unopened when Start returns before reaching the database step.
    ''' </summary>
    Public Cn As ADODB.Connection
    ''' <summary>
    ''' Connection to the daily-data database at DBPfadTB; Start opens it only after both database
    ''' files were found.
    ''' </summary>
    Public CnTB As ADODB.Connection
    Dim DBDatei As String
    Dim DBPfad As String
    ''' <summary>
    ''' Path of the daily-data database. It comes from the OpenLiz1 section, from the DBPfadTB value
    ''' of a license slot, or is set to DemoTB_.mdb under the plant folder in demo mode.
    ''' </summary>
    Dim DBPfadTB As String
    ''' <summary>
    ''' Selected plant name as text; an empty value stops Start before the temp paths and the
    ''' settings load.
    ''' </summary>
    Dim AktuBTB2 As String
    ''' <summary>
    ''' Start builds these six names from the startup folder, a fixed prefix and the selected plant
    ''' name, so each plant gets its own set of temp files.
    ''' </summary>
    Dim OPCDatei As String
    Dim OPCDatei2 As String
    Dim OPCDateiTB As String
    Dim OPCDateiTB2 As String
    Dim OPCDateiSB As String
    Dim OPCDateiSB2 As String

#Region "Programm starten"
    ''' <summary>
    ''' Runs when the form first appears and builds every list here, before Start reads settings and
    ''' the status text is chosen from the checkbox states.
    ''' </summary>
    Private Sub frmMain_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Shown
        ' Sprache equal to "e" selects English captions; any other value gives German, whose
        ' target list also holds Sonderbauwerk and Aufgabenplaner.
        If Sprache = "e" Then
            CBZielCSV.Items.Add("Monthly Report")
            CBZielCSV.Items.Add("Daily Report")
            CBZielCSV.Items.Add("Disturbance message")
            CBZielCSV.SelectedIndex = 0
        Else
            CBZielCSV.Items.Add("Monatsbericht")
            CBZielCSV.Items.Add("Tagesbericht")
            CBZielCSV.Items.Add("Störungsmeldung")
            CBZielCSV.Items.Add("Sonderbauwerk")
            CBZielCSV.Items.Add("Aufgabenplaner")
            CBZielCSV.SelectedIndex = 0
        End If
        ' The empty first entry is preselected, so the CSV type box starts blank.
        CBTypCSV.Items.Add("")
        CBTypCSV.Items.Add("csv_1")
        CBTypCSV.Items.Add("csv_2")
        CBTypCSV.Items.Add("csv_3")
        CBTypCSV.Items.Add("csv_4")
        CBTypCSV.SelectedIndex = 0

        CBTrenner.Items.Add(";")
        CBTrenner.Items.Add(",")
        CBTrenner.Items.Add("TAB")
        CBTrenner.SelectedIndex = 0

        'tagesdatenspeicherung CSV-File
        cbVerdichtungTB.Items.Add("15")
        cbVerdichtungTB.Items.Add("30")
        cbVerdichtungTB.Items.Add("60")
        cbVerdichtungTB.Items.Add("120")
        cbVerdichtungTB.Items.Add("720")
        cbVerdichtungTB.Items.Add("1440")
        ' Index 3 preselects "120"; the SQL interval list further down holds the same six values
        ' but preselects "60" with index 2.
        cbVerdichtungTB.SelectedIndex = 3

        cbVerdichtungsArtTB.Items.Add("Summe")
        cbVerdichtungsArtTB.Items.Add("Min")
        cbVerdichtungsArtTB.Items.Add("Mittelwert")
        cbVerdichtungsArtTB.Items.Add("Max")
        cbVerdichtungsArtTB.Items.Add("Momentwert")
        ' Index 2 preselects "Mittelwert" out of Summe, Min, Mittelwert, Max and Momentwert.
        cbVerdichtungsArtTB.SelectedIndex = 2

        'tagesdaten-speicherung MDB-File
        CBTypDB.Items.Add("")
        CBTypDB.Items.Add("mdb")
        CBTypDB.Items.Add("accdb")
        CBTypDB.Items.Add("SQL_Server")
        CBTypDB.SelectedIndex = 0

        If Sprache = "e" Then
            CBZielDB.Items.Add("Monthly Report")
            CBZielDB.Items.Add("Daily Report")
            CBZielDB.Items.Add("Disturbance message")
            CBZielDB.SelectedIndex = 0
        Else
            CBZielDB.Items.Add("Monatsbericht")
            CBZielDB.Items.Add("Tagesbericht")
            CBZielDB.Items.Add("Störungsmeldung")
            CBZielDB.SelectedIndex = 0
        End If

        'Tagesverdichtung SQL_Server
        cbSQLVerdichtungTB.Items.Add("15")
        cbSQLVerdichtungTB.Items.Add("30")
        cbSQLVerdichtungTB.Items.Add("60")
        cbSQLVerdichtungTB.Items.Add("120")
        cbSQLVerdichtungTB.Items.Add("720")
        cbSQLVerdichtungTB.Items.Add("1440")
        cbSQLVerdichtungTB.SelectedIndex = 2

        cbSQLVerdichtungsArtTB.Items.Add("Summe")
        cbSQLVerdichtungsArtTB.Items.Add("Min")
        cbSQLVerdichtungsArtTB.Items.Add("Mittelwert")
        cbSQLVerdichtungsArtTB.Items.Add("Max")
        cbSQLVerdichtungsArtTB.Items.Add("Momentwert")
        cbSQLVerdichtungsArtTB.SelectedIndex = 2

        'tagesdaten-speicherung xls-File
        CBTypXLS.Items.Add("")
        CBTypXLS.Items.Add("xls_1")
        CBTypXLS.Items.Add("xls_2")
        CBTypXLS.Items.Add("xlsx_1")
        CBTypXLS.Items.Add("xlsx_2")
        CBTypXLS.Items.Add("xls_4")
        CBTypXLS.Items.Add("xlsx_4")
        ' Six file variants follow the empty entry; the two "_4" variants sit at indices 5 and 6.
        CBTypXLS.SelectedIndex = 0

        If Sprache = "e" Then
            CBZielXLS.Items.Add("Monthly Report")
            CBZielXLS.Items.Add("Disturbance message")
            CBZielXLS.SelectedIndex = 0
        Else
            CBZielXLS.Items.Add("Monatsbericht")
            CBZielXLS.Items.Add("Sonderbauwerk")
            CBZielXLS.Items.Add("Störungsmeldung")
            CBZielXLS.SelectedIndex = 0
        End If

        CBTypCSV.SelectedIndex = 0

        If Sprache = "e" Then
            ' Entries ending in dashes separate the text, database and Excel types; both languages
            ' add the same 16 entries, and no entry is preselected here.
            cbTypAlle.Items.Add("Generally")
            cbTypAlle.Items.Add("Textfile -------")
            cbTypAlle.Items.Add("csv_1")
            cbTypAlle.Items.Add("csv_2")
            cbTypAlle.Items.Add("csv_3")
            cbTypAlle.Items.Add("csv_4, Variante1")
            cbTypAlle.Items.Add("csv_4, Variante2")
            cbTypAlle.Items.Add("csv_4, Variante3")
            cbTypAlle.Items.Add("Database -------")
            cbTypAlle.Items.Add("mdb")
            cbTypAlle.Items.Add("accdb")
            cbTypAlle.Items.Add("Excelfile ------")
            cbTypAlle.Items.Add("xls_1")
            cbTypAlle.Items.Add("xls_2")
            cbTypAlle.Items.Add("xlsx_1")
            cbTypAlle.Items.Add("xlsx_2")
        Else
            cbTypAlle.Items.Add("Allgemein")
            cbTypAlle.Items.Add("Textdatei -------")
            cbTypAlle.Items.Add("csv_1")
            cbTypAlle.Items.Add("csv_2")
            cbTypAlle.Items.Add("csv_3")
            cbTypAlle.Items.Add("csv_4, Variante1")
            cbTypAlle.Items.Add("csv_4, Variante2")
            cbTypAlle.Items.Add("csv_4, Variante3")
            cbTypAlle.Items.Add("Datenbank -------")
            cbTypAlle.Items.Add("mdb")
            cbTypAlle.Items.Add("accdb")
            cbTypAlle.Items.Add("Exceldatei ------")
            cbTypAlle.Items.Add("xls_1")
            cbTypAlle.Items.Add("xls_2")
            cbTypAlle.Items.Add("xlsx_1")
            cbTypAlle.Items.Add("xlsx_2")
        End If

        ' Both pickers start at the current date and time; Start sets DateTimePickerCSV to Now
        ' again, together with the MDB and query pickers.
        DateTimePickerCSV.Value = Now
        DTPAbfrageBisDatum.Value = Now

        ' Start must run before the status text below, so the readout checkboxes are read as they
        ' stand after Start and the settings load it calls.
        Start()

        If Sprache = "e" Then
            ' The branches are tested in order. With stop-after-readout set, this first text appears
            ' only when no start readout is set, and the third text appears when any start readout
            ' is set.
            If cbLoggerNachAuslesenBeenden.Checked = True And (cbLoggerBeimStartAuslesen.Checked = False And cbLoggerBeimStartAuslesenTB.Checked = False And cbLoggerBeimStartAuslesenSB.Checked = False) Then
                ToolStripStatusLabel1.Text = "Data logger automatically stop after the readout.     (Click to Stop)"
            ElseIf cbLoggerNachAuslesenBeenden.Checked = False And (cbLoggerBeimStartAuslesen.Checked = True Or cbLoggerBeimStartAuslesenTB.Checked = True Or cbLoggerBeimStartAuslesenSB.Checked = True) Then
                ToolStripStatusLabel1.Text = "The readout of the source data starts in 10 seconds     (Click to Stop)"
            ElseIf cbLoggerNachAuslesenBeenden.Checked = True And (cbLoggerBeimStartAuslesen.Checked = True Or cbLoggerBeimStartAuslesenTB.Checked = True Or cbLoggerBeimStartAuslesenSB.Checked = True) Then
                ToolStripStatusLabel1.Text = "The readout of the source data will start in 10 seconds. Subsequently, the data logger is terminated.     (Click to Stop)"
            Else
                ' Reached when neither the stop-after-readout box nor any of the three
                ' start-readout boxes is checked, leaving the status bar empty.
                ToolStripStatusLabel1.Text = ""
            End If
        Else
            ' Same decision as the English branch. For example, stop-after-readout checked with
            ' only the SB start box checked fails the first and second tests and shows the third
            ' text.
            If cbLoggerNachAuslesenBeenden.Checked = True And (cbLoggerBeimStartAuslesen.Checked = False And cbLoggerBeimStartAuslesenTB.Checked = False And cbLoggerBeimStartAuslesenSB.Checked = False) Then
                ToolStripStatusLabel1.Text = "Datenlogger wird nach dem Auslesen automatisch beendet.     (Klick hier, um abzubrechen)"
            ElseIf cbLoggerNachAuslesenBeenden.Checked = False And (cbLoggerBeimStartAuslesen.Checked = True Or cbLoggerBeimStartAuslesenTB.Checked = True Or cbLoggerBeimStartAuslesenSB.Checked = True) Then
                ToolStripStatusLabel1.Text = "Das Auslesen der Quelldaten startet in 10 s     (Klick hier, um abzubrechen)"
            ElseIf cbLoggerNachAuslesenBeenden.Checked = True And (cbLoggerBeimStartAuslesen.Checked = True Or cbLoggerBeimStartAuslesenTB.Checked = True Or cbLoggerBeimStartAuslesenSB.Checked = True) Then
                ToolStripStatusLabel1.Text = "Das Auslesen der Quelldaten startet in 10 s. Anschließend wird den Datenlogger beendet.     (Klick hier, um abzubrechen)"
            Else
                ToolStripStatusLabel1.Text = ""
            End If
        End If

        'CSVPfad zum Datenlogger ändern:
        Dim LogPfad As String = My.Application.Info.DirectoryPath
        If Sprache = "e" Then
            lbLoggerpfad.Text = "Info: Path to the data logger." & vbNewLine & LogPfad
        Else
            lbLoggerpfad.Text = "Info: Pfad zum Datenlogger." & vbNewLine & LogPfad
        End If

        'Tagdaten-Datensicherung, wenn Parameteransicht aktiviert, dann einen Eintrag selektieren.
        If Label6.Text = "Parameter:" Then
            If ListView1.Items.Count > 0 Then
                ListView1.Items(0).Selected = True
                ' Calling the mouse-up handler directly with Nothing arguments runs, for the first
                ' item, the same handler a click on the list would.
                ListView1_MouseUp(Nothing, Nothing)
            End If
        End If

        If cbMinimiertStarten.Checked = True Then
            ' With start-minimized checked, the Button4 click handler runs directly, after all
            ' set-up above has finished.
            Button4_Click(Nothing, Nothing)
        End If

    End Sub

    'subPrüfen und starten, sofern alles vorhanden und in Ordung ist
    Sub Start()
        ' Chooses the plant database, opens both connections and derives the per-plant file names.
        ' A missing license or database file shows a message, closes the form and returns; an
        ' empty path or selection returns without a message. AnzBTB counts slots with a usable
        ' database, and AnzLiz counts those that also carry a BTBOPC value.
        Dim AnzBTB As Integer 'Anzahl der Lizenzierten BTB's
        Dim AnzLiz As Integer 'Anzahl der Lizenzierten BTB's
        Dim i As Integer 'Hilfsvariable
        Dim BTB As String 'Hilfsvariable BTB-Anlage
        Dim AktuBTBName As String 'Name der aktuellen BTB
        ' The arrays have 101 slots, but Start fills only indices 0 to 20, one per Liz registry
        ' section.
        Dim S3(100) As String 'Array für die Lizenz-Anlagenames
        Dim s4(100) As String 'Array für die Lizenz-Anlagennummern
        Dim s5(100) As String 'Array für die Lizenz-Anlagendatenbankpfade
        Dim sl(100) As String 'Array für die Lizenz-Anlagendatenbankpfade - Tagesdaten
        Dim s6(100) As String 'Array für die Lizenz-BTBOPC-Einträge

        DateTimePickerCSV.Value = Now
        DateTimePickerMDB.Value = Now
        DTPAbfrageDatum.Value = Now

        '---------------------------------------------------------------------'
        Dim BTBDB As String = ""
        ' A non-empty NameAnlage under OpenLiz1 skips the license scan: that name becomes the only
        ' list entry, and both database paths come from the same section.
        BTBDB = GetSetting("DALTETECBtNet", "OpenLiz1", "NameAnlage", "")
        If Not BTBDB = "" Then
            'An dieser Stelle wird lediglich die Betriebs-/Anlagentypauswahl  gesetzt. Später, wenn klar ist, welche Lizenz für das Betriebstagebuch
            'vorhanden ist, wird durchgeprüft, ob alle eingetragenen Betriebs-/Anlagentypen durch eine gültige Lizenz überdeckt sind.
            'Es gibt z.Z. einzelnd eine BTB-Lizenz, aber keine DALTETEC-Lizenz; Ein Einstellen eines DALTETEC-Betriebstyps nimmt nur Speicherplatz ein, stört
            'aber ansonsten nicht, weil er über den Ini-Sub als Lizenzstring für DALTETEC gelöscht wird.
            lbBTB.Items.Add(BTBDB)
            lbBTB.SelectedIndex = 0
            DBPfad = GetSetting("DALTETECBtNet", "OpenLiz1", "DBPfad", "")
            DBPfadTB = GetSetting("DALTETECBtNet", "OpenLiz1", "DBPfadTB", "")

        Else
            ' The list is rebuilt from the license scan, so earlier entries are cleared first.
            lbBTB.Items.Clear()
            'S0      = Programmverzeichnis
            'S3(i)   = Lizenzierte BTBAnlage
            's4(i)   = Lizenzierte BTBAnlNr
            's5(i)   = Lizenziertes Anlagendatenbankpfad

            'Programm-/Appverzeichnis aufzeichnen und dort LoggerStartBTB.ini aufsuchen:
            Dim S0 As String = System.IO.Path.GetDirectoryName(Application.StartupPath & "\")
            ' The ini file in the startup folder takes precedence over the registry for the
            ' last-used plant name and folder.
            Dim Datei As String = S0 & "\LoggerStartBTB.ini"

            Dim SVar As String = ""
            Dim BTBPfad As String = ""
            'Aktueller BTB-Name
            INI.iniR("AktuBTBName", "AktuBTBName", "", sb, sb.Capacity, Datei)
            SVar = sb.ToString

            INI.iniR("AktuBTBName", "AktuBTBPfad", "", sb, sb.Capacity, Datei)
            BTBPfad = sb.ToString

            ' The ini values are used only as a pair; if either the name or the folder is empty,
            ' both come from the registry values under frmMain instead.
            If SVar = "" Or BTBPfad = "" Then
                AktuBTBName = GetSetting("DALTETECBtNet", "frmMain", "AktuBTB", "")
                BTB = GetSetting("DALTETECBtNet", "frmMain", "PfadZumBTB", "")
            Else
                AktuBTBName = SVar
                BTB = BTBPfad
            End If

            'Hilfsvariablen setzen:
            'AnzBTB = Anz. lizenzierte BTBTypen! AnzLiz = vorhandene Lizenzen
            AnzBTB = 0
            Dim BTBAnl As String = ""
            Dim s As String = ""
            Dim LizVersion As String = ""
            Dim Sum As String
            Dim DBPfadLiz As String
            Dim DBPfadTBLiz As String

            'Anzahl geeigneter Lizenzen ermitteln
            For i = 0 To 20
                ' Each Liz section supplies the name, license number, main and daily database
                ' paths and BTBOPC; absent values read as empty strings through the default
                ' argument.
                s = GetSetting("DALTETECBtNet", "Liz" & i, "NameAnlage", "")
                Sum = GetSetting("DALTETECBtNet", "Liz" & i, "LizenzNr", "")
                DBPfadLiz = GetSetting("DALTETECBtNet", "Liz" & i, "DBPfad", "")
                DBPfadTBLiz = GetSetting("DALTETECBtNet", "Liz" & i, "DBPfadTB", "")
                BTBAnl = GetSetting("DALTETECBtNet", "Liz" & i, "BTBOPC", "")

                S3(i) = s
                s4(i) = Sum
                s5(i) = DBPfadLiz
                sl(i) = DBPfadTBLiz
                s6(i) = BTBAnl

                ' A slot counts only when its NameAnlage equals the current plant name and its
                ' main database file exists; if it also has a BTBOPC value, it is listed and ends
                ' the scan.
                If s = AktuBTBName Then
                    If Not DBPfadLiz = "" Then
                        Dim LizDatei As New IO.FileInfo(DBPfadLiz) ' Existenz der Datei prüfen
                        If LizDatei.Exists = False Then
                        Else
                            AnzBTB += 1 '--> Anzahl gültiger Lizenzdatenbanken
                            If Not BTBAnl = "" Then      ' BTB oder DALTETEC
                                AnzLiz += 1 '--> Anzahl gültiger BTB-Lizenzen
                                'Liste mit lizenzierten BTBs füllen
                                lbBTB.Items.Add(BTBAnl)
                                ' Leaving here leaves the later slots unset, and the second pass
                                ' treats them as empty, because an unset string equals "" in
                                ' Visual Basic. Example: a match at Liz3 leaves slots 4 to 20
                                ' unread.
                                Exit For
                            End If
                        End If
                    End If
                End If
            Next i

            'Wenn die aktuelle BTB, mit der das Programm zuletzt beendet wurde, nicht lizenziert ist, dann prüfen, ob eine Demo-Datenbank vorhanden ist.
            If AnzBTB = 0 Then
                ' Demo mode is chosen when no slot had a matching name with an existing database
                ' file.
                LizVersion = "Demo-Version"
                Sum = ""

                If Sprache = "e" Then
                    DBPfadLiz = BTB & "\Demo_Database.mdb"
                Else
                    DBPfadLiz = BTB & "\Demo_Datenbank.mdb"
                End If

                Dim DBDemo = New IO.FileInfo(DBPfadLiz) ' Existenz der Datei prüfen
                ' A missing demo file only beeps and warns; Start carries on, and the later
                ' existence check on DBDatei decides whether the form closes.
                If DBDemo.Exists = False Then
                    Beep()
                    If Sprache = "e" Then
                        MsgBox("The installation is corrupted. Important files were not found!" & vbNewLine & "Please reinstall the operating log." & vbNewLine, vbCritical, "Error")
                    Else
                        MsgBox("Die Installation ist beschädigt. Es wurden wichtige Dateien nicht gefunden!" & vbNewLine & "Bitte installieren Sie das Betriebstagebuch neu." & vbNewLine, vbCritical, "Installationsfehler")
                    End If
                End If

                ' Here the scan ran to Liz20 without a match, so BTBAnl holds the BTBOPC value
                ' read from Liz20.
                If Not BTBAnl = "" Then      ' BTB oder DALTETEC
                    'Liste mit lizenzierten BTBs Füllen
                    lbBTB.Items.Add(BTBAnl)
                End If
            End If

            'ohne Lizenz Programm beenden
            If Not LizVersion = "Demo-Version" Then
                ' Outside demo mode, at least one matching slot with a BTBOPC value is needed.
                ' Matching slots with an existing database but empty BTBOPC raise AnzBTB but not
                ' AnzLiz, so the form closes here if no other slot supplies one.
                If AnzLiz = 0 Then
                    If Sprache = "e" Then
                        MsgBox("The DALTETEC data logger requires a PRO version of the operating log." & vbNewLine & vbNewLine &
                               "Would you like to automatically import external data, " & vbNewLine &
                               "please contact the GARRAVAN.    Many Thanks." & vbNewLine &
                               "The module will now exit.", vbCritical, "Licensing")
                    Else
                        MsgBox("Der DALTETEC Datenlogger benötigt eine PRO-Version des Betriebstagebuchs." & vbNewLine & vbNewLine &
                               "Möchten Sie externe Daten automatisch einlesen, dann wenden Sie" & vbNewLine &
                               "sich bitte an die GARRAVAN.    Vielen Dank." & vbNewLine &
                               "Das Modul wird nun beendet.", vbCritical, "Lizenzfehler")
                    End If
                    ' Exit Sub follows Close so no connection is opened; control then returns to
                    ' frmMain_Shown.
                    Me.Close()
                    Exit Sub
                End If
            End If

            'Dieser Teil checkt den Datenbankpfad zur aktuell aufgerufenen BTB aus.
            For i = 0 To 20 'Test für gültige Lizenz
                ' This pass compares the BTBOPC values, not the NameAnlage values used above, with
                ' the current plant name.
                s = s6(i)

                If s = "" Then 'Unzulässiges Lizenzobjekt
                ElseIf s = AktuBTBName Then 'Korrekte BTB Lizenz
                    Sum = s4(i)
                    DBPfad = s5(i)
                    DBPfadTB = sl(i)
                    lbBTB.SelectedItem = AktuBTBName
                    Exit For
                ElseIf Not s = "" Then 'Zulässiges Lizenzobjekt, aber nicht die aktuell abgespeicherte BTB
                    Sum = s4(i)
                    DBPfad = s5(i)
                    DBPfadTB = sl(i)
                    lbBTB.SelectedItem = s

                    'Wenn BTB-Anlage, Anlagennummer und Pfad vorhanden, dann DBAnlageAktiv zählen.
                    If Not Sum = "" And Not DBPfad = "" And Not s = "" Then
                        ' Counts non-matching slots that have a license number and a main path,
                        ' which keeps the demo block below from running.
                        AnzBTB += 1 '--> Beim programm starten ist die Container Anzahl wichtig.
                    End If
                End If
            Next i

            'Ohne gültige Lizenz die Demo-Datenbank verwenden.
            If AnzBTB = 0 And LizVersion = "Demo-Version" Then 'Lizenz-Demo
                Sum = ""
                s = "Demo-Version"
                DBPfad = BTB & "\Demo_Datenbank.mdb"
                DBPfadTB = BTB & "\DemoTB_.mdb"
                lbBTB.Items.Add("Demo-Version")
                lbBTB.Enabled = False
            End If

            ' With no path resolved but counted slots, the first list entry is selected so the
            ' list shows a plant.
            If DBPfad = "" Then
                If AnzBTB > 0 Then
                    ' sonst immer den Listeneintrag Null selektieren, damit immer eine gültige BTB angezeigt wird
                    lbBTB.SelectedIndex = 0
                End If
            End If
        End If

        '---------------------------------------------------------------------'
        'Test Vorhandensein der DB-Datei
        DBDatei = DBPfad
        ' An empty path ends Start here: no connection is opened, the temp names stay unset and
        ' ListViewfüllen is not called.
        If DBDatei = "" Then
            Exit Sub
        Else
            Dim DBDateiInfo = New IO.FileInfo(DBDatei)

            If DBDateiInfo.Exists = False Then ' Existenz der Datei prüfen
                If Sprache = "e" Then
                    MsgBox("Database was not found. Operation is canceled", vbCritical, "Error")
                Else
                    MsgBox("Datenbank wurde nicht gefunden. Vorgang wird abgebrochen", vbCritical, "Datenbankfehler")
                End If

                'Form Schließen
                Me.Close()
                Exit Sub
            Else
                Cn = New ADODB.Connection
                Cn.Provider = "Microsoft.Jet.OLEDB.4.0"
                Cn.CursorLocation = ADODB.CursorLocationEnum.adUseClient
                Cn.Properties("Data Source").Value = DBDatei
                Cn.Open()

                ' The daily-data file is checked only after Cn is open, so Cn is closed again
                ' before the form closes.
                If Not IO.File.Exists(DBPfadTB) Then
                    Cn.Close()
                    If Sprache = "e" Then
                        MsgBox("Database was not found. Operation is canceled", vbCritical, "Error")
                    Else
                        MsgBox("Datenbank wurde nicht gefunden. Vorgang wird abgebrochen", vbCritical, "Datenbankfehler")
                    End If
                    Me.Close()
                    Exit Sub
                End If

                CnTB = New ADODB.Connection
                CnTB.Provider = "Microsoft.Jet.OLEDB.4.0"
                CnTB.CursorLocation = ADODB.CursorLocationEnum.adUseClient
                ' Both DBDatei and DBPfadTB were checked for existence before this point.
                CnTB.Properties("Data Source").Value = DBPfadTB
                CnTB.Open()

            End If
        End If

        'Test Vorhandensein der BTB-Datei
        AktuBTB2 = lbBTB.SelectedItem & ""
        ' Concatenating with "" turns a missing selection into an empty string, which skips the
        ' active flag, temp paths and settings load.
        If AktuBTB2 = "" Then
            Exit Sub
        Else
            ' Marks the logger as active in a registry section named after the selected plant.
            SaveSetting("DALTETECBtNet", AktuBTB2, "_LoggerIstAktiv", True)
        End If
        ' Example: with plant "A1" selected this yields OPCData_A1.tmp in the startup folder; the
        ' other five use the prefixes OPCData2_, OPCDataTB_, OPCDataTB2_, OPCDataSB_ and
        ' OPCDataSB2_.
        OPCDatei = Application.StartupPath & "\OPCData_" & lbBTB.SelectedItem & ".tmp"
        OPCDatei2 = Application.StartupPath & "\OPCData2_" & lbBTB.SelectedItem & ".tmp"

        OPCDateiTB = Application.StartupPath & "\OPCDataTB_" & lbBTB.SelectedItem & ".tmp"
        OPCDateiTB2 = Application.StartupPath & "\OPCDataTB2_" & lbBTB.SelectedItem & ".tmp"

        OPCDateiSB = Application.StartupPath & "\OPCDataSB_" & lbBTB.SelectedItem & ".tmp"
        OPCDateiSB2 = Application.StartupPath & "\OPCDataSB2_" & lbBTB.SelectedItem & ".tmp"
        AktuBTB = lbBTB.SelectedItem & ""

        '----------- Programmeinstellungen laden -----------
        ProgEinstellungenLaden()

        'Abfragedatum vom Vortag der DALTETEC-Anlage anwenden
        If cbAufVortagSB.Checked = True Then
            ' Moves the SB query date back one day from its current value; for example, the 1st of
            ' a month becomes the last day of the previous month.
            dtpAbfrageDatumSB.Value = DateAdd(DateInterval.Day, -1, dtpAbfrageDatumSB.Value)
        End If

        ' The list view is filled only once the connections, plant name and settings are in place.
        ListViewfüllen()

        If lbBTB.Items.Count = 0 Then
            ' The list is empty only after the license scan; on the OpenLiz1 path it always holds
            ' one entry.
            ListView1.Enabled = False

        End If
    End Sub
#End Region


End Class
