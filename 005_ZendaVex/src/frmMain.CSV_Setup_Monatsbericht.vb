' Implements the CSV import setup and the immediate and scheduled readout of the monthly report on
' the main form. Choosing a CSV type switches which position fields, labels, compaction options
' and setup tab are shown. The readout first copies and clears the pending OPC output texts, then
' loops day by day from the start date and, for each day, fetches and stores values, computes
' missing formulas and optionally moves the read source file into an "Archiv" subfolder.
' Form-level flags connect these steps: the output-mode flags select the monthly report, the
' written-to-DB and move-approval flags gate archiving, and the remember flags restore time
' control after a date-range run. Unchecking and re-checking the time-control checkbox stops and
' recomputes the schedule through its CheckedChanged handler.
Imports System.IO


Partial Public Class frmMain
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Works in three stages: reset the layout, pick a tab from the target, then set labels,
    ''' tooltips and field visibility per type. Type branches can override the tab picked earlier.
    ''' </summary>
    Private Sub CBTypCsv_SelectedValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CBTypCSV.SelectedValueChanged
        'Steuerung Optionen nach Auswahl des Typs-CS
        ' ----------------------------------------------------

        TextBox4.Anchor = AnchorStyles.Left
        ' TextBox4 goes back to the narrow, left-anchored layout. Only the csv_1 report branch and
        ' the csv_4 branch widen it again.
        TextBox4.Width = TextBox5.Width
        ' The compaction controls are hidden by default, and only the csv_4 branch shows them
        ' again.
        lbVerdichtung.Visible = False
        cbVerdichtungTB.Visible = False
        Label92.Visible = False
        cbVerdichtungsArtTB.Visible = False

        ' The target decides the tab first, so any report target lands on tab 0 whatever the type.
        ' For Sonderbauwerk, only csv_1 (tab 1) and csv_4 (tab 2) switch here, and any other type
        ' leaves the current tab unchanged.
        If CBZielCSV.Text = "Tagesbericht" Then         'CSV Datei !!
            TabControl2.SelectTab(0)
        ElseIf CBZielCSV.Text = "Monatsbericht" Then         'CSV Datei !!
            TabControl2.SelectTab(0)
        ElseIf CBZielCSV.Text = "Störungsmeldung" Then         'CSV Datei !!
            TabControl2.SelectTab(0)
        ElseIf CBTypCSV.Text = "csv_1" And CBZielCSV.Text = "Sonderbauwerk" Then         'CSV Datei !!
            TabControl2.SelectTab(1)
        ElseIf CBTypCSV.Text = "csv_4" And CBZielCSV.Text = "Sonderbauwerk" Then         'CSV Datei !!
            TabControl2.SelectTab(2)
        End If

        'Änderr 17.6.15
        If CBTypCSV.Text = "csv_1" And (CBZielCSV.Text = "Monatsbericht" Or CBZielCSV.Text = "Tagesbericht") Then         'CSV Datei !!
            If Sprache = "e" Then
                Label20.Text = "Info: (date / value in row) '0' = automatic. Date is automatic determined from multiple rows. "
                Label15.Text = "Date / value in row (0 = Autm.)"
                Label16.Text = "Date in column (empty, if date from filenames)"
                Label17.Text = "Parameter name (alias) column"
                Label18.Text = "Value in column"

                ToolTip1.SetToolTip(Label15, "Info:" & vbNewLine & "- Enter '0'. Then, the data is automatically searched from all rows in the date column." & vbNewLine & "- Row number. Enter, when the data row is always the same. ")
                ToolTip1.SetToolTip(Label16, "Info:" & vbNewLine & "- Enter the column number in which the date is." & vbNewLine & "  Leave blank, if no date is available within the file. " & vbNewLine & "  The date is then read from the file name. ")

            Else
                Label20.Text = "Info:  (Datum in Zeile)  '0' = Automatik.  Datum wird aus mehreren Zeilen autom. ermittelt."
                Label15.Text = "Datum in Zeile (0=Autm.)"
                Label16.Text = "Datum in Spalte (leer, wenn Datum aus Dateinamen)"
                Label17.Text = "Parametername (Alias) Spalte"
                Label18.Text = "Nutzwert in Spalte (bzw. Parametername (Alias) Zeile)"
            End If

            Label20.Visible = True
            Label15.Visible = True
            Label16.Visible = True
            Label18.Visible = True
            TextBox1.Visible = True
            TextBox3.Visible = True
            TextBox4.Visible = True
            Label17.Visible = True
            TextBox5.Visible = True
            ' Lines TextBox4 up with the compaction combo and stretches it to 15 pixels short of
            ' GroupBox1's right edge. Its anchor stays Left, so it keeps this width when the form
            ' is resized.
            TextBox4.Left = cbVerdichtungTB.Left
            TextBox4.Width = GroupBox1.Right - TextBox4.Left - 15
            lbFaktor.Visible = True
            txErgMalFaktor.Visible = True

            TabControl2.SelectTab(0)

        ElseIf CBTypCSV.Text = "csv_1" And CBZielCSV.Text = "Sonderbauwerk" Then         'CSV Datei !!
            TabControl2.SelectTab(1)
            lbFaktor.Visible = False
            txErgMalFaktor.Visible = False

        ElseIf CBTypCSV.Text = "csv_2" Then         'CSV Datei !!
            ' csv_2 replaces a Sonderbauwerk target with Monatsbericht, so this type always ends
            ' up on the report tab.
            If CBZielCSV.Text = "Sonderbauwerk" Then CBZielCSV.Text = "Monatsbericht"
            If Sprache = "e" Then
                Label20.Text = "Info:    Parameters and date - one row"
                Label15.Text = "Date in row"
                Label16.Text = "Date in column"
                Label17.Text = "Parameter in row"
                Label18.Text = "Value in column"
                ToolTip1.SetToolTip(Label15, "")
                ToolTip1.SetToolTip(Label16, "")
            Else
                Label20.Text = "Info:    Parameter und Datum - jeweils eine Zeile"
                Label15.Text = "Datum in Zeile"
                Label16.Text = "Datum in Spalte"
                Label17.Text = "Parameter in Zeile"
                Label18.Text = "Nutzwert in Spalte"
            End If
            Label20.Visible = True
            Label15.Visible = True
            Label16.Visible = True
            Label17.Visible = True
            Label18.Visible = True
            TextBox1.Visible = True
            TextBox3.Visible = True
            TextBox4.Visible = True
            TextBox5.Visible = True
            TabControl2.SelectTab(0)
            lbFaktor.Visible = True
            txErgMalFaktor.Visible = True

        ElseIf CBTypCSV.Text = "csv_3" Then         'CSV Datei !!
            ' csv_3 needs only two position fields. It forces the source-with-date option and
            ' enables the file-name group, because its label says the date comes from the file
            ' name. No tab is selected here. With Sonderbauwerk, the earlier block also chose none
            ' before the target was rewritten, so the tab stays as it was.
            If CBZielCSV.Text = "Sonderbauwerk" Then CBZielCSV.Text = "Monatsbericht"
            If Sprache = "e" Then
                Label20.Text = "Info:  H260 report. (File data is read from the file name)"
                Label15.Text = "1. day of the month in column"
                Label16.Text = "Parameter in row"
                ToolTip1.SetToolTip(Label15, "")
                ToolTip1.SetToolTip(Label16, "")
            Else
                Label20.Text = "Info:  H260 konformer Bericht.  (Dateidatum wird dem Dateinamen entnommen)"
                Label15.Text = "1. Monatstag ist Spalte"
                Label16.Text = "Parameter in Zeile"
            End If
            Label20.Visible = True
            Label15.Visible = True
            Label16.Visible = True
            TextBox1.Visible = True
            TextBox3.Visible = True
            Label17.Visible = False
            Label18.Visible = False
            TextBox4.Visible = False
            TextBox5.Visible = False
            RBQuelleMitDatum.Checked = True
            GroupBoxDateiname.Enabled = True
            lbFaktor.Visible = True
            txErgMalFaktor.Visible = True


        ElseIf CBTypCSV.Text = "csv_4" Then         'CSV Datei !!
            ' lbFaktor's text is set only in this branch. Other types keep the last caption.
            If Sprache = "e" Then
                Label20.Text = "Info:    Parameters and date - one row"
                Label15.Text = "Date in row"
                Label16.Text = "Date in column"
                Label17.Text = "Parameter in row"
                Label18.Text = "Value in column"
                lbFaktor.Text = "Factor"
                ToolTip1.SetToolTip(Label15, "")
                ToolTip1.SetToolTip(Label16, "")
            Else
                Label20.Text = "Info:  Alle Parameter mehrfach in einer Spalte, Datum/Uhrzeit und Nutzwert in der gleichen Zeile"
                Label15.Text = "Parametername (Alias) in Spalte oder Zeile"
                Label16.Text = "Datum in Spalte"
                Label17.Text = "Parametername (Alias)"
                Label18.Text = "Nutzwert in Spalte"
                lbFaktor.Text = "Faktor"
            End If

            lbFaktor.Visible = True
            Label20.Visible = True
            Label15.Visible = True
            Label16.Visible = True
            Label17.Visible = True
            Label18.Visible = True
            TextBox1.Visible = True
            TextBox3.Visible = True
            TextBox4.Visible = True

            ' Anchoring on both sides lets TextBox4 grow and shrink with the group box, unlike the
            ' Left-only reset above.
            TextBox4.Anchor = AnchorStyles.Left Or AnchorStyles.Right
            TextBox4.Left = cbVerdichtungTB.Left
            TextBox4.Width = GroupBox1.Right - TextBox4.Left - 15
            TextBox5.Visible = True
            ' For Sonderbauwerk, the tab 2 chosen in the first block is kept.
            If CBZielCSV.Text <> "Sonderbauwerk" Then TabControl2.SelectTab(0)
            lbVerdichtung.Visible = True
            cbVerdichtungTB.Visible = True
            Label92.Visible = True
            cbVerdichtungsArtTB.Visible = True
            txErgMalFaktor.Visible = True

        Else
            ' Any other type, including an empty selection, hides all position and factor fields.
            Label20.Visible = False
            Label15.Visible = False
            Label16.Visible = False
            Label17.Visible = False
            Label18.Visible = False
            TextBox1.Visible = False
            TextBox3.Visible = False
            TextBox4.Visible = False
            TextBox5.Visible = False

            lbFaktor.Visible = False
            txErgMalFaktor.Visible = False

            'Vorgabe/Voreinstellung
            TabControl2.SelectTab(0)
        End If
    End Sub


    ''' <summary>
    ''' The dialog starts in the folder held in the text box only if that text is an existing
    ''' directory. An empty or nonexistent path falls back to the application folder.
    ''' </summary>
    Private Sub Button13_Click_1(sender As System.Object, e As System.EventArgs) Handles Button13.Click
        'Pfad auswählen für Quellpfad der CSV-Datei
        ' --------------------------------------------
        Dim strAnfangsOrdner As String
        Dim strAktuDir As String = ""
        Dim strAktuFileName As String = ""
        Dim strPfad As String = ""
        Dim FileDial As OpenFileDialog


        If txtQuellpfad_CSV.Text = "" Then
            strAnfangsOrdner = My.Application.Info.DirectoryPath
        Else
            If Not (System.IO.Directory.Exists(txtQuellpfad_CSV.Text)) Then
                strAnfangsOrdner = My.Application.Info.DirectoryPath
            Else
                strAnfangsOrdner = txtQuellpfad_CSV.Text
            End If
        End If

        ' Reuses the form's OpenFileDialog1 and clears FileName, so no earlier choice is
        ' preselected.
        FileDial = OpenFileDialog1
        If Sprache = "e" Then
            FileDial.Filter = "Source file (*.csv) |*.csv|Source file (*.txt) |*.txt|All files (*.*)|*.*"
        Else
            FileDial.Filter = "Quelldatei (*.csv) |*.csv|Quelldatei (*.txt) |*.txt|Alle Dateien (*.*)|*.*"
        End If
        FileDial.FilterIndex = 1
        FileDial.InitialDirectory = strAnfangsOrdner
        If Sprache = "e" Then
            FileDial.Title = "Path to the source file"
        Else
            FileDial.Title = "Pfad zur Quelldatei"
        End If
        FileDial.FileName = ""

        If FileDial.ShowDialog() = DialogResult.OK Then
            strPfad = FileDial.FileName
        End If

        ' Only the local reference is released. OpenFileDialog1 itself stays on the form for the
        ' next call.
        FileDial = Nothing

        ' A cancelled dialog leaves strPfad empty, so the text box and the stored configuration
        ' stay untouched.
        If strPfad = "" Then
            Exit Sub
        End If

        txtQuellpfad_CSV.Text = strPfad

        ' The chosen path is persisted right away, without pressing the save button.
        inOPCDBspeichern()

    End Sub

    ''' <summary>
    ''' Restarts TimerAbfrageZeiten before saving, then writes the database configuration and then
    ''' the program settings.
    ''' </summary>
    Private Sub Button10_Speichern_Click(sender As System.Object, e As System.EventArgs) Handles Button10_Speichern.Click
        TimerAbfrageZeiten.Start()
        inOPCDBspeichern()
        ProgEinstellungenSpeichern()
    End Sub

    ''' <summary>
    ''' Runs a test read for the date in DateTimePickerCSV. Focus goes back to the picker, so each
    ''' key released there (for example arrow keys stepping the date) triggers another test read
    ''' through the KeyUp handler.
    ''' </summary>
    Private Sub Button1_Click(sender As System.Object, e As System.EventArgs) Handles Button1.Click

        WertHolenAusQuelleTest_CSV()
        DateTimePickerCSV.Focus()

    End Sub

    Private Sub DateTimePicker1_KeyUp(sender As Object, e As KeyEventArgs) Handles DateTimePickerCSV.KeyUp
        WertHolenAusQuelleTest_CSV()
    End Sub

    ''' <summary>
    ''' Restarts TimerAbfrageZeiten on every key press. Digits and backspace pass through, and any
    ''' other character is marked Handled so the box discards it.
    ''' </summary>
    Private Sub txtMinuten_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtMinuten.KeyPress
        'nur Integer-Eingabe zulassen
        TimerAbfrageZeiten.Start()

        Select Case e.KeyChar
            Case "0" To "9"
            Case Microsoft.VisualBasic.vbBack
            Case Else
                e.Handled = True
        End Select
    End Sub

    ''' <summary>
    ''' Moves the logger to the tray for the selected operating log. The admin controls are hidden
    ''' and both password boxes are cleared first.
    ''' </summary>
    Private Sub Button4_Click(sender As System.Object, e As System.EventArgs) Handles Button4.Click
        'Button Starten
        cbSchreibschutz.Visible = False
        GroupBoxINI.Visible = False
        tbPWAdminZugang.Clear()
        tbAdminPW.Clear()

        AktuBTB2 = lbBTB.SelectedItem
        ' GetSetting returns the stored string, or "False" when the key is missing, and VB
        ' converts it to Boolean. A stored "True" therefore blocks a second tray logger for the
        ' same operating log.
        If GetSetting("DALTETECBtNet", AktuBTB2, "_LoggerIstAktivImTray", CStr(False)) Then
            If Sprache = "e" Then
                MsgBox("The data logger for these Operating log " & vbNewLine & "'" & AktuBTB2 & "'" & vbNewLine & " is already available in the notification area. If the icon is not displayed,then change the settings of the taskbar (right mouse button)", MsgBoxStyle.Information)
            Else
                MsgBox("Der Datenlogger für das Betriebstagebuch " & vbNewLine & "'" & AktuBTB2 & "'" & vbNewLine & "ist bereits im Infobereich vorhanden. Falls das Symbol nicht angezeigt wird, ändern Sie bitte die Einstellungen der Taskleiste (rechte Maustaste)", MsgBoxStyle.Information)
            End If
            Exit Sub
        End If

        ' Hides the form and shows the tray icon, then records in the registry that the logger is
        ' active and sits in the tray.
        Me.Hide()
        NotifyIcon1.Visible = True
        NotifyIcon1.Text = "DALTETEC Datenlogger" & vbNewLine & "BTB: " & lbBTB.SelectedItem

        SaveSetting("DALTETECBtNet", AktuBTB2, "_LoggerIstAktiv", CStr(True))
        SaveSetting("DALTETECBtNet", AktuBTB2, "_LoggerIstAktivImTray", CStr(True))

    End Sub

    ''' <summary>
    ''' Restores the form from the tray. The logger stays marked active, but the tray flag becomes
    ''' False, so the Start button no longer refuses.
    ''' </summary>
    Private Sub NotifyIcon1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles NotifyIcon1.Click
        'Mouseclick auf Notifiy Icon
        '-------------------------------------
        AktuBTB2 = lbBTB.SelectedItem


        Me.Show()
        NotifyIcon1.Visible = False

        SaveSetting("DALTETECBtNet", AktuBTB2, "_LoggerIstAktiv", CStr(True))
        SaveSetting("DALTETECBtNet", AktuBTB2, "_LoggerIstAktivImTray", CStr(False))

    End Sub


    ''' <summary>
    ''' Sets the output mode to monthly report only. After the readout, the written and
    ''' move-approval flags are cleared, and the monthly mode flag is reset at the end.
    ''' </summary>
    Private Sub ButtonSofort_Click(sender As System.Object, e As System.EventArgs) Handles ButtonSofort.Click
        'Button Auslesen Sofort Start des automatischen Auslesens: Moantsbericht

        AusgabeMBFlag = True
        AusgabeTBFlag = False
        AusgabeSBFlag = False

        ProgressBar2.Value = 0


        SofortAuslesenMonatsbericht()


        InDBGeschriebenFlagMB = False       'wertHolenDB und 
        QuelldateiVerschiebenGenehmigungMB = False  'verzögertes Lesen hat Vorrang

        ToolStripStatusLabel3.Text = ""
        ToolStripStatusLabel3.Visible = False
        AusgabeMBFlag = False
    End Sub


    ''' <summary>
    ''' Stops the OPC refresh timer while reading, and every exit path restarts it. Reading starts
    ''' only if at least one parameter in ListView1 is checked.
    ''' </summary>
    Public Sub SofortAuslesenMonatsbericht()

        Dim intAnzAkt As Integer
        Dim intZyklen As Integer = 0
        Dim Zykl As Integer = 1
        AusgabeTBFlag = False
        AusgabeSBFlag = False

        'Timer Sekeleton stoppen
        TimerOPCaktualisieren.Stop()

        'Uhrzeit/Datum für Info für nächstes Einlesen
        RowZeitTBMBSB = Format(Now, "HH:mm:ss")

        ' The progress bar is shown only in date-range mode.
        ProgressBar2.Visible = False

        Dim strVerschiebeArchiv_Ziel As String
        Dim strVerschiebeArchiv_Quelle As String
        Dim strVerschiebeArchiv_Name As String
        Dim strVerschiebeArchiv_Pfad As String
        Dim itm As ListViewItem

        'Testen, ob ein Parameter aktiv ist.
        '----------------------------------
        For Each itm In ListView1.Items
            If itm.Checked Then 'aktiv
                intAnzAkt += 1
            End If
        Next

        ' The timer is restarted before leaving, because it was stopped above.
        If intAnzAkt = 0 Then
            If Sprache = "e" Then
                MsgBox("No parameter enabled !", MsgBoxStyle.Information)
            Else
                MsgBox("Es wurde kein Parameter aktiviert !", MsgBoxStyle.Information)
            End If
            TimerOPCaktualisieren.Start()
            Exit Sub
        End If


        'Auswertung für alle - von Datum bis zum Datum durchlaufen
        OPCAusgabeArrayKopieren()

        ' Range mode applies when "from date" or "always X days back" is checked. Otherwise there
        ' is a single read.
        If cbAbDatumEinlesen.Checked Or cbImmerXTageRuckwirkend.Checked Then

            ' Unchecking time control runs its CheckedChanged handler, which stops the schedule
            ' timers during the loop. The remember flag turns it back on at the end.
            If CBZeitsteuerung.Checked = True Then
                ZeitsteuerungMB_Merker = True
                CBZeitsteuerung.Checked = False
            End If

            If CBAufVortag.Checked = True Then
                ZeitsteuerungVortagMB_Merker = True
                CBAufVortag.Checked = False
            End If

            ' Start date is today minus X days, for example day 10 with X = 3 gives day 7. CInt
            ' throws if the text is not numeric.
            If cbImmerXTageRuckwirkend.Checked Then
                DTPAbfrageDatum.Value = DateAdd(DateInterval.Day, -(CInt(tbImmerXTageRuckwirkend.Text)), Now.Date)
            End If

            SchleifeExit = False
            ' Counts whole days from start to end date. Equal dates give 0, which becomes 1 pass.
            ' A start 3 days before the end gives 3 passes (start, start+1, start+2). A start
            ' after the end gives 0, so nothing is read.
            intZyklen = DateDiff(DateInterval.Day, DTPAbfrageDatum.Value.Date, DTPAbfrageBisDatum.Value.Date)
            If intZyklen < 0 Then
                intZyklen = 0
            ElseIf intZyklen = 0 Then
                intZyklen = 1
            End If

            If intZyklen > 0 Then

                ' The bar's maximum is the number of passes. Each pass calls PerformStep once, and
                ' an exception there resets the bar instead of stopping the loop.
                ProgressBar2.Visible = True
                ProgressBar2.Minimum = 0
                ProgressBar2.Maximum = intZyklen
                Button10.Visible = True

                For Zykl = 1 To intZyklen

                    ' Once SchleifeExit is set, the remaining passes do nothing. Setting Zykl to
                    ' intZyklen ends the For after this pass.
                    If Not SchleifeExit Then
                        'Schleife abbrechen bei neuem Datenformat - nur 1 Durchlauf möglich
                        Try
                            ProgressBar2.PerformStep()
                        Catch ex As Exception
                            ProgressBar2.Value = 0
                        End Try
                        ' DoEvents lets the UI repaint and process clicks between days, which is
                        ' the only way SchleifeExit can change during the loop.
                        System.Windows.Forms.Application.DoEvents()


                        WertHolenAusQuelleAuto_WertInDBspeichern()

                        ' Missing formulas are computed after each day's values are stored.
                        MB_FehlendeFormelnBerechnen()

                        'Archivieren, nochmal überprüfen, ob Archivieren (weil bei | Verzögertes Lesen | möglicherweise die Archievierung nicht erfolgt ist)

                        If InDBGeschriebenFlagMB And cbInArchivMB.Checked And QuelldateiVerschiebenGenehmigungMB Then
                            ' The archive is a subfolder of the source file's folder, for example
                            ' C:\in\x.csv goes to C:\in\Archiv\x.csv. strVerschiebeArchiv_Quelle
                            ' holds that archive target.
                            strVerschiebeArchiv_Pfad = IO.Path.GetDirectoryName(AktuellAusgeleseneDateiMB)
                            strVerschiebeArchiv_Ziel = strVerschiebeArchiv_Pfad & "\Archiv"
                            strVerschiebeArchiv_Name = Path.GetFileName(AktuellAusgeleseneDateiMB)
                            strVerschiebeArchiv_Quelle = strVerschiebeArchiv_Ziel & "\" & strVerschiebeArchiv_Name
                            Try
                                If Not Directory.Exists(strVerschiebeArchiv_Ziel) Then
                                    Directory.CreateDirectory(strVerschiebeArchiv_Ziel)
                                End If
                                If Directory.Exists(strVerschiebeArchiv_Ziel) Then
                                    ' Copy with overwrite followed by delete acts as a move that
                                    ' replaces an older archived copy. Any error is swallowed and
                                    ' the file stays in place.
                                    IO.File.Copy(AktuellAusgeleseneDateiMB, strVerschiebeArchiv_Quelle, True)   'ersetzen, wenn bereits im Archiv vohanden
                                    IO.File.Delete(AktuellAusgeleseneDateiMB)
                                End If
                            Catch ex As Exception
                            End Try
                            ' Cleared whether or not the move worked, so the next day archives
                            ' only if its own values were written.
                            InDBGeschriebenFlagMB = False
                        End If

                        ' Advances the query date by one day for the next pass.
                        DTPAbfrageDatum.Value = DateAdd(DateInterval.Day, 1, DTPAbfrageDatum.Value)
                    Else
                        Zykl = intZyklen
                    End If
                Next
            End If


        Else
            WertHolenAusQuelleAuto_WertInDBspeichern()
            MB_FehlendeFormelnBerechnen()
        End If

        'Timer Sekeleton starten
        TimerOPCaktualisieren.Start()

        'Progressbar unsichtbar
        Button10.Visible = False
        ' "From date" mode is one-shot, so its checkbox is cleared and the query date is reset to
        ' now. The X-days-back option stays checked.
        ProgressBar2.Value = 0
        ProgressBar2.Visible = False

        cbAbDatumEinlesen.Checked = False
        DTPAbfrageDatum.Value = Now

        ' Re-checking time control runs its CheckedChanged handler, which recomputes the next
        ' scheduled start from the current time.
        If ZeitsteuerungMB_Merker Then
            CBZeitsteuerung.Checked = True
            ZeitsteuerungMB_Merker = False
        End If
        If ZeitsteuerungVortagMB_Merker Then
            CBAufVortag.Checked = True
            ZeitsteuerungVortagMB_Merker = False

        End If

        ' Shutting the logger down after the readout is left to TimerLoggerAusschalten.
        If cbLoggerNachAuslesenBeenden.Checked Then
            TimerLoggerAusschalten.Start()
        End If

    End Sub

    ''' <summary>
    ''' Runs only if OPCDBNrArrL has at least one entry. Copies entries from index 0 up to the first
    ''' Nothing, at most 500 of them, then clears the whole source array and resets the fault
    ''' memory. Copy slots past the copied range keep their earlier contents.
    ''' </summary>
    Public Sub OPCAusgabeArrayKopieren()
        If OPCDBNrArrL.Count - 1 >= 0 Then
            For x As Integer = 0 To 499
                If OPCAusgabeTextArr(x) = Nothing Then
                    Exit For
                End If

                OPCAusgabeTextArrCopy(x) = OPCAusgabeTextArr(x)

            Next
            Array.Clear(OPCAusgabeTextArr, 0, OPCAusgabeTextArr.Length)
            strOPCStörungDatumAlt = ""
            strOPCStörungTextAlt = ""
            intOPCStörungAnz = 0

        End If
        'OPCStörungsarray kopieren
    End Sub

    ''' <summary>
    ''' While this timer runs, the query date keeps following the current time.
    ''' </summary>
    Private Sub TimerZeitsteuerungSetup_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TimerZeitsteuerungSetup.Tick
        'Initialisierung der Zeitsteuerung/Schwellwertmessung
        ' ----------------------------------------------------------------------------------
        DTPAbfrageDatum.Value = Now
    End Sub


    ''' <summary>
    ''' On check: starts the schedule timers, sets non-numeric cycle and start-minute fields to 60
    ''' and 0, and searches for the next start. On uncheck: stops both timers and resets the
    ''' display.
    ''' </summary>
    Private Sub CBZeitsteuerung_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CBZeitsteuerung.CheckedChanged
        'einschalten Zeitsteuerung
        ' ----------------------------------------------------------------------------------
        Dim NextStartZeit As Date
        Dim x, xx As Integer
        Dim strMinZyklus, strMinzuStartMB As String

        If CBZeitsteuerung.Checked = True Then
            TimerZeitsteuerungSetup.Start()
            TimerAbfrageZeiten.Start()

            If Not IsNumeric(txtMinuten.Text) Then txtMinuten.Text = "60"
            If Not IsNumeric(txtZyklusStartMinuteMB.Text) Then txtZyklusStartMinuteMB.Text = "0"
            strMinZyklus = txtMinuten.Text
            strMinzuStartMB = txtZyklusStartMinuteMB.Text
            NextStartZeit = Now().Date
            bolNextAusgabeStartFlagMB = False

            ' From today's midnight, steps minute by minute until the minute equals the start
            ' minute. A start minute above 59 never matches, so no next start is set and the flag
            ' stays False.
            For x = 0 To 60
                If NextStartZeit.Minute <> CInt(strMinzuStartMB) Then
                    NextStartZeit = DateAdd(DateInterval.Minute, 1, NextStartZeit)

                Else
                    NextAusgabeStartMB = NextStartZeit
                    ' Adds the cycle until the time lies after now. With start minute 15, cycle 60
                    ' and now at 10:40, it goes 00:15, 01:15 ... 11:15. A 1-minute cycle can still
                    ' cover 1500 minutes, which is more than a day.
                    For xx = 0 To 1500
                        If NextAusgabeStartMB > Now Then
                            lbNextZykMB.Text = Format(NextAusgabeStartMB, "dd.MM.yyyy HH:mm")
                            bolNextAusgabeStartFlagMB = True
                            GoTo StartZeitGefunden
                        Else
                            NextAusgabeStartMB = DateAdd(DateInterval.Minute, CInt(strMinZyklus), NextAusgabeStartMB)
                            lbNextZykMB.Text = Format(NextAusgabeStartMB, "dd.MM.yyyy HH:mm")
                            bolNextAusgabeStartFlagMB = True
                        End If
                    Next
                End If
            Next
StartZeitGefunden:

            ' Switching time control on clears the one-shot "from date" mode.
            cbAbDatumEinlesen.Checked = False

            CBZeitsteuerung.BackColor = Color.LightGreen
            If Sprache = "e" Then
                CBZeitsteuerung.Text = "on "
            Else
                CBZeitsteuerung.Text = "Ein "
            End If
        Else
            ' The next start falls back to today's midnight while time control is off.
            NextAusgabeStartMB = Now().Date
            lbTimertickMB.Text = ""
            lbNextZykMB.Text = "-"
            TimerZeitsteuerungSetup.Stop()
            TimerAbfrageZeiten.Stop()
            CBZeitsteuerung.BackColor = Color.LightPink
            If Sprache = "e" Then
                CBZeitsteuerung.Text = "off "
            Else
                CBZeitsteuerung.Text = "Aus "
            End If

        End If
    End Sub

    ''' <summary>
    ''' Counterpart of TimerZeitsteuerungSetup_Tick for the daily-report query date
    ''' DTPAbfrageDatumTB.
    ''' </summary>
    Private Sub TimerZeitsteuerungSetupTB_Tick(sender As System.Object, e As System.EventArgs) Handles TimerZeitsteuerungSetupTB.Tick
        'Initialisierung der Zeitsteuerung/Schwellwertmessung
        ' ----------------------------------------------------------------------------------
        DTPAbfrageDatumTB.Value = Now
    End Sub

End Class
