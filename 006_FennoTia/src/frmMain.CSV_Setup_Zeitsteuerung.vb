' Configures the CSV source for the main form, schedules the timed monthly and daily report runs,
' and moves the logger between the window and the notification area. Selecting a CSV type or
' target sets the layout, the German or English texts (chosen by Sprache) and the active tab.
' Picking a file and the save button both persist settings through inOPCDBspeichern. An immediate
' monthly readout first snapshots the OPC output texts, then either reads once or catches up day
' by day from DTPAbfrageDatum, optionally archiving each source file. The time-control checkboxes
' compute the next run time (NextAusgabeStartMB / NextAusgabeStartTB), and the readout relies on
' switching time control off while it catches up and on again afterwards.
Imports System
Imports System.Data.OleDb
Imports VB = Microsoft.VisualBasic
Imports System.IO
Imports System.Net.Mail
Imports System.Windows.Forms
Imports System.Drawing
Imports System.Media
Imports OpcLabs.EasyOpc.DataAccess
Imports OpcLabs.EasyOpc.DataAccess.Adaptation
Imports OpcLabs.EasyOpc.UA
Imports OpcLabs.EasyOpc.UA.OperationModel

Partial Public Class frmMain
    Inherits System.Windows.Forms.Form


#Region "CSV Setup"

    ''' <summary>
    ''' Rebuilds the CSV input panel each time the type changes, so every branch below sets the
    ''' visibility of every input it depends on rather than relying on the previous state.
    ''' </summary>
    Private Sub CBTypCsv_SelectedValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CBTypCSV.SelectedValueChanged

        ' Undoes the csv_4 layout, where TextBox4 is stretched and the compression controls are
        ' shown, so every other type starts from the narrow TextBox4 and hidden compression
        ' controls.
        TextBox4.Anchor = AnchorStyles.Left
        TextBox4.Width = TextBox5.Width
        lbVerdichtung.Visible = False
        cbVerdichtungTB.Visible = False
        Label92.Visible = False
        cbVerdichtungsArtTB.Visible = False

        ' The target picks the tab first. Sonderbauwerk forces the type to csv_1, so it can only
        ' reach the csv_1/Sonderbauwerk branch below, which shows tab 1.
        If (CBZielCSV.Text = "Tagesbericht") Then
            TabControl2.SelectTab(0)
        ElseIf (CBZielCSV.Text = "Monatsbericht") Then
            TabControl2.SelectTab(0)
        ElseIf (CBZielCSV.Text = "Störungsmeldung") Then
            TabControl2.SelectTab(0)
        ElseIf (CBZielCSV.Text = "Sonderbauwerk") Then
            CBTypCSV.Text = "csv_1"
            TabControl2.SelectTab(1)
        End If


        ' csv_1 with a daily or monthly report needs only date row, date column and value column,
        ' so the parameter-row input (Label17/TextBox4) stays hidden.
        If (CBTypCSV.Text = "csv_1") And (CBZielCSV.Text = "Monatsbericht" Or CBZielCSV.Text = "Tagesbericht") Then

            If Sprache = "e" Then
                Label20.Text = "Info: (date / value in row) '0' = automatic. Date is automatic determined from multiple rows. "
                Label15.Text = "Date / value in row (0 = Autm.)"
                Label16.Text = "Date in column (empty, if date from filenames)"
                Label18.Text = "Value in column"

                ' These tooltips are set only in the English branch; the other types clear them
                ' again in English.
                ToolTip1.SetToolTip(Label15, "Info:" & vbCrLf &
                                    "- Enter '0'. Then, the data is automatically searched from all rows in the date column." & vbCrLf &
                                    "- Row number. Enter, when the data row is always the same. ")
                ToolTip1.SetToolTip(Label16, "Info:" & vbCrLf &
                                    "- Enter the column number in which the date is." & vbCrLf &
                                     "  Leave blank, if no date is available within the file. " & vbCrLf &
                                    "  The date is then read from the file name. ")
            Else
                Label20.Text = "Info:  (Datum in Zeile)  '0' = Automatik.  Datum wird aus mehreren Zeilen autom. ermittelt."
                Label15.Text = "Datum in Zeile (0=Autm.)"
                Label16.Text = "Datum in Spalte (leer, wenn Datum aus Dateinamen)"
                Label18.Text = "Nutzwert in Spalte"
            End If

            Label20.Visible = True
            Label15.Visible = True
            Label16.Visible = True
            Label18.Visible = True
            TextBox1.Visible = True
            TextBox3.Visible = True
            TextBox5.Visible = True
            Label17.Visible = False
            TextBox4.Visible = False
            lbFaktor.Visible = True
            txErgMalFaktor.Visible = True

            TabControl2.SelectTab(0)

        ElseIf (CBTypCSV.Text = "csv_1") And (CBZielCSV.Text = "Sonderbauwerk") Then
            TabControl2.SelectTab(1)

        ElseIf (CBTypCSV.Text = "csv_2") Then
            ' Types csv_2 to csv_4 are never left paired with Sonderbauwerk; that target is
            ' replaced by Monatsbericht before the labels are set.
            If CBZielCSV.Text = "Sonderbauwerk" Then
                CBZielCSV.Text = "Monatsbericht"
            End If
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
                Label20.Text = "Info:    Parameter und Datum - jeweils eine Zeile"
                Label15.Text = "Datum in Zeile"
                Label16.Text = "Datum in Spalte"
                Label17.Text = "Parameter in Zeile"
                Label18.Text = "Nutzwert in Spalte"
                lbFaktor.Text = "Faktor"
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
            lbFaktor.Visible = True
            txErgMalFaktor.Visible = True

            TabControl2.SelectTab(0)

        ElseIf (CBTypCSV.Text = "csv_3") Then
            If CBZielCSV.Text = "Sonderbauwerk" Then
                CBZielCSV.Text = "Monatsbericht"
            End If
            If Sprache = "e" Then
                ' For csv_3, TextBox1 holds the column of the first day of the month and TextBox3
                ' the parameter row; the date comes from the file name.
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
            lbFaktor.Visible = True
            txErgMalFaktor.Visible = True

            ' Because the date comes from the file name, the matching radio button is checked and
            ' the file-name group box is enabled for this type.
            RBQuelleMitDatum.Checked = True
            GroupBoxDateiname.Enabled = True

        ElseIf (CBTypCSV.Text = "csv_4") Then
            If CBZielCSV.Text = "Sonderbauwerk" Then
                CBZielCSV.Text = "Monatsbericht"
            End If
            If Sprache = "e" Then
                Label20.Text = "Info:    Parameters and date - one row"
                Label15.Text = "Date in row"
                Label16.Text = "Date in column"
                Label17.Text = "Parameter in row"
                Label18.Text = "Value in column"
                ToolTip1.SetToolTip(Label15, "")
                ToolTip1.SetToolTip(Label16, "")
            Else
                ' In this German layout, TextBox1 holds the parameter column, TextBox3 the date
                ' column, TextBox4 the parameter name (alias) and TextBox5 the value column.
                Label20.Text = "Info:  Alle Parameter mehrfach in einer Spalte, Datum/Uhrzeit und Nutzwert in der gleichen Zeile"
                Label15.Text = "Parameter in Spalte"
                Label16.Text = "Datum in Spalte"
                Label17.Text = "Parameter Name (Alias)"
                Label18.Text = "Nutzwert in Spalte"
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
            ' TextBox4 is lined up with cbVerdichtungTB and widened to stop 15 pixels short of
            ' GroupBox1's right edge, leaving room for an alias; the reset at the top of the
            ' handler shrinks it again.
            TextBox4.Anchor = AnchorStyles.Left Or AnchorStyles.Right 'mit Right gibts ein bug
            TextBox4.Left = cbVerdichtungTB.Left
            TextBox4.Width = (GroupBox1.Right - TextBox4.Left) - 15
            TextBox5.Visible = True
            TabControl2.SelectTab(0)
            ' The compression controls appear only for csv_4.
            lbVerdichtung.Visible = True
            cbVerdichtungTB.Visible = True
            Label92.Visible = True
            cbVerdichtungsArtTB.Visible = True
            txErgMalFaktor.Visible = True
        Else
            ' Any other type text, including an empty one, hides all CSV position inputs and the
            ' factor.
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

            TabControl2.SelectTab(0)
        End If

    End Sub
    ''' <summary>
    ''' Lets the user pick a source file and stores its full path in txtQuellpfad_CSV, then persists
    ''' it at once.
    ''' </summary>
    Private Sub Button13_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button13.Click

        Dim strPfad As String
        Dim strFilename As String = ""

        'Ordner abrufen aus Quelldateneinstellungen
        If (txtQuellpfad_CSV.Text = "") Then
            ' Directory.Exists is false for a file path, so once the text holds a chosen file
            ' rather than a folder, the dialog opens in the application folder.
            strPfad = My.Application.Info.DirectoryPath
        Else
            If Directory.Exists(txtQuellpfad_CSV.Text) = False Then
                strPfad = My.Application.Info.DirectoryPath
            Else
                strPfad = txtQuellpfad_CSV.Text
            End If
        End If

        With OpenFileDialog1

            If Sprache = "e" Then
                .Filter = "Source file (*.csv) |*.csv|Source file (*.txt) |*.txt|All files (*.*)|*.*"
            Else
                .Filter = "Quelldatei (*.csv) |*.csv|Quelldatei (*.txt) |*.txt|Alle Dateien (*.*)|*.*"
            End If

            ' FilterIndex is 1-based, so 1 preselects the *.csv entry.
            .FilterIndex = 1
            .InitialDirectory = strPfad

            If Sprache = "e" Then
                .Title = "Path to the source file"
            Else
                .Title = "Pfad zur Quelldatei"
            End If

            .FileName = ""
            If (.ShowDialog() = System.Windows.Forms.DialogResult.OK) Then
                strFilename = .FileName
            End If

        End With

        ' On cancel the stored path and the saved settings stay unchanged.
        If (strFilename = "") Then
            Exit Sub
        End If

        txtQuellpfad_CSV.Text = strFilename
        '-------------------

        inOPCDBspeichern()

    End Sub


    'Daten speichern
    '----------------
    Private Sub Button10_Speichern_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button10_Speichern.Click

        ' The start button's caption serves as the running flag: while it reads "Stop", settings
        ' are not written.
        If btStartQuickOPC.Text = "Stop" Then
            MsgBox("Speichern ist nicht möglich da OPC noch aktiv", vbInformation)
            Exit Sub
        End If

        ' Restarts the query-time timer, then saves the OPC database settings before the program
        ' settings.
        TimerAbfrageZeiten.Start()
        inOPCDBspeichern()
        ProgEinstellungenSpeichern()

    End Sub

#End Region

    ''' <summary>
    ''' Runs a test readout for the picked date and returns focus to the date picker, so arrow keys
    ''' change the date and the KeyUp handler below repeats the test for every change.
    ''' </summary>
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        WertHolenAusQuelleTest_CSV()
        DateTimePickerCSV.Focus()
    End Sub

    Private Sub DateTimePicker1_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles DateTimePickerCSV.KeyUp

        WertHolenAusQuelleTest_CSV()
    End Sub

    ''' <summary>
    ''' Every key press also restarts TimerAbfrageZeiten. Only the digits '0' to '9' and backspace
    ''' get through; any other key is marked Handled and never reaches the box. Pasted text is not
    ''' filtered here.
    ''' </summary>
    Private Sub txtMinuten_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtMinuten.KeyPress

        TimerAbfrageZeiten.Start()
        'Wird nur nummerische Eingabe zugelassen
        Select Case e.KeyChar
            Case Chr(48) To Chr(57), vbBack
            Case Else
                e.Handled = True
        End Select
    End Sub

    ''' <summary>
    ''' Hides the admin controls and clears both password boxes before the form is sent to the tray.
    ''' </summary>
    Private Sub Button4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button4.Click
        '*in Taskleiste anzeigen
        cbSchreibschutz.Visible = False
        GroupBoxINI.Visible = False
        tbPWAdminZugang.Clear()
        tbAdminPW.Clear()

        ' The registry section is the selected log name, so the two flags are tracked per log. A
        ' log already flagged as in the tray only gets a message, and no second icon is shown.
        AktuBTB2 = lbBTB.SelectedItem
        If GetSetting("DALTETECBtNet", AktuBTB2, "_LoggerIstAktivImTray", False) = True Then
            If Sprache = "e" Then
                MsgBox("The data logger for these Operating log " & vbCrLf &
               "'" & AktuBTB2 & "'" & vbCrLf &
               " is already available in the notification area. If the icon is not displayed,then change the settings of the taskbar (right mouse button)", vbInformation)
            Else
                MsgBox("Der Datenlogger für das Betriebstagebuch " & vbCrLf &
                   "'" & AktuBTB2 & "'" & vbCrLf &
                   "ist bereits im Infobereich vorhanden. Falls das Symbol nicht angezeigt wird, ändern Sie bitte die Einstellungen der Taskleiste (rechte Maustaste)", vbInformation)
            End If
        Else
            Me.Hide()
            NotifyIcon1.Visible = True
            ' VB.Left caps the tooltip at 63 characters, the NotifyIcon text length limit.
            NotifyIcon1.Text = VB.Left("DALTETEC Datenlogger" & vbCrLf & _
            "BTB: " & lbBTB.SelectedItem, 63)

            SaveSetting("DALTETECBtNet", AktuBTB2, "_LoggerIstAktiv", True)
            SaveSetting("DALTETECBtNet", AktuBTB2, "_LoggerIstAktivImTray", True)
        End If

    End Sub

    ''' <summary>
    ''' Restores the window and clears only the tray flag; _LoggerIstAktiv stays True. The section
    ''' is read from lbBTB again, so it matches the one written on hiding only if the selection has
    ''' not changed.
    ''' </summary>
    Private Sub NotifyIcon1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles NotifyIcon1.Click

        AktuBTB2 = lbBTB.SelectedItem

        Me.Show()
        NotifyIcon1.Visible = False
        SaveSetting("DALTETECBtNet", AktuBTB2, "_LoggerIstAktiv", True)
        SaveSetting("DALTETECBtNet", AktuBTB2, "_LoggerIstAktivImTray", False)
    End Sub

    'Monatsbericht CSV Aus einem Verzeichniss
    '----------------------------------------

    Private Sub ButtonSofort_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonSofort.Click

        ' AusgabeMBFlag is True only during this readout. Afterwards the write and move-permission
        ' flags are reset, so the next run starts with nothing written and no move allowed.
        AusgabeMBFlag = True
        SofortAuslesenMonatsbericht()

        InDBGeschriebenFlagMB = False
        QuelldateiVerschiebenGenehmigungMB = False

        ToolStripStatusLabel3.Text = ""
        ToolStripStatusLabel3.Visible = False

        AusgabeMBFlag = False

    End Sub

    ''' <summary>
    ''' Runs a monthly-report readout, either once or as a day-by-day catch-up, while the OPC
    ''' refresh timer is stopped.
    ''' </summary>
    Sub SofortAuslesenMonatsbericht()

        Dim AnzahlHäkchen As Integer

        ' Clears the daily and Sonderbauwerk output flags so only the monthly path is active, and
        ' stamps the run time as HH:mm:ss.
        AusgabeTBFlag = False
        AusgabeSBFlag = False
        TimerOPCaktualisieren.Stop()
        RowZeitTBMBSB = Format(VB.Now, "HH:mm:ss")
        ProgressBar2.Visible = False

        For Each foundItem As ListViewItem In ListView1.Items
            If foundItem.Checked Then
                AnzahlHäkchen += 1
            End If
        Next

        ' With no checked parameter in ListView1, nothing is read; the OPC timer is restarted
        ' before leaving so refreshing resumes.
        If AnzahlHäkchen = 0 Then
            If Sprache = "e" Then
                MsgBox("No parameter enabled !", vbInformation)
            Else
                MsgBox("Es wurde kein Parameter aktiviert !", vbInformation)
            End If
            TimerOPCaktualisieren.Start()
            Exit Sub
        End If

        ' Snapshots and clears the OPC message texts before any values are written.
        OPCAusgabeArrayKopieren()


        If cbAbDatumEinlesen.Checked = True Then
            ' Unchecking time control runs its CheckedChanged handler, which stops both scheduling
            ' timers so no timed run starts during the catch-up; the flag in
            ' ZeitsteuerungMB_Merker restores it afterwards.
            If CBZeitsteuerung.Checked Then
                ZeitsteuerungMB_Merker = True
                CBZeitsteuerung.Checked = False
            End If
            SchleifeExit = False

            Dim TageVonAbfrageDatumBisJetzt As Integer
            ' Counts whole days from the query date to today. Example: query date two days ago
            ' gives 2 passes; today gives 0, raised to 1 so today is read once; a future date
            ' gives a negative count, clamped to 0, so nothing is read.
            TageVonAbfrageDatumBisJetzt = VB.DateDiff(VB.DateInterval.Day, DTPAbfrageDatum.Value.Date, VB.Now.Date)

            If TageVonAbfrageDatumBisJetzt < 0 Then
                TageVonAbfrageDatumBisJetzt = 0
            ElseIf TageVonAbfrageDatumBisJetzt = 0 Then
                TageVonAbfrageDatumBisJetzt = 1
            End If

            If TageVonAbfrageDatumBisJetzt > 0 Then
                ProgressBar2.Visible = True
                ProgressBar2.Minimum = 0
                ProgressBar2.Maximum = TageVonAbfrageDatumBisJetzt
                Button10.Visible = True

                ' Each pass calls Refresh and DoEvents so the form stays responsive and pending
                ' events can set SchleifeExit, which is checked at the start of each pass.
                For i As Integer = 1 To TageVonAbfrageDatumBisJetzt
                    If SchleifeExit = False Then
                        ProgressBar2.PerformStep()
                        Me.Refresh()
                        Application.DoEvents()

                        'Vergangene Datum auslesen
                        WertHolenAusQuelleAuto_WertInDBspeichern()
                        MB_FehlendeFormelnBerechnen()

                        'Datei verschieben
                        '-----------------
                        If InDBGeschriebenFlagMB = True And cbInArchivMB.Checked = True And QuelldateiVerschiebenGenehmigungMB = True Then

                            ' The file is archived only when a value was written, archiving is
                            ' checked and the move permission is set. It goes into an "Archiv"
                            ' subfolder of its own folder: copy with overwrite, then delete the
                            ' original.
                            Dim strPfad As String
                            strPfad = Path.GetDirectoryName(AktuellAusgeleseneDateiMB)
                            Dim strZielPfad As String = strPfad & "\Archiv"
                            Dim AktuDateiname As String = Path.GetFileName(AktuellAusgeleseneDateiMB)
                            Dim strZielDatei As String = strZielPfad & "\" & AktuDateiname

                            ' Any exception from creating the folder, copying or deleting is
                            ' swallowed, so a failed move leaves the source file in place and the
                            ' loop goes on.
                            Try
                                If Directory.Exists(strZielPfad) = False Then
                                    System.IO.Directory.CreateDirectory(strZielPfad)
                                End If
                                'Wenn Verzeichniss erstellt wurde oder schon vorhanden ist
                                If Directory.Exists(strZielPfad) = True Then
                                    File.Copy(AktuellAusgeleseneDateiMB, strZielDatei, True)
                                    File.Delete(AktuellAusgeleseneDateiMB)
                                End If

                            Catch ex As Exception

                            End Try
                            ' Reset even when archiving failed, so the next day's file is only
                            ' moved after its own successful write.
                            InDBGeschriebenFlagMB = False
                        End If

                        ' Moves the query date forward one day per pass. Example: from the 10th
                        ' with today the 12th, the passes cover the 10th and 11th and the picker
                        ' ends on the 12th.
                        DTPAbfrageDatum.Value = VB.DateAdd(VB.DateInterval.Day, 1, DTPAbfrageDatum.Value)
                    Else
                        ' Setting the counter to its upper bound makes Next end the loop after
                        ' this pass, which is how a requested stop takes effect.
                        i = TageVonAbfrageDatumBisJetzt
                    End If
                Next
            End If
            'aktuellen Wert auslesen und speichern (Ab Datum ausgehackt)
        Else
            WertHolenAusQuelleAuto_WertInDBspeichern()
            MB_FehlendeFormelnBerechnen()
        End If


        ' Runs after either mode: OPC refreshing resumes, and the stop button and progress bar are
        ' hidden.
        TimerOPCaktualisieren.Start()
        Button10.Visible = False
        ProgressBar2.Visible = False

        'Zeitsteurung Kontrolle einschalten
        If ZeitsteuerungMB_Merker = True Then
            ' Re-checking runs CBZeitsteuerung_CheckedChanged again, which computes a fresh next
            ' run time and unchecks cbAbDatumEinlesen.
            CBZeitsteuerung.Checked = True
            ZeitsteuerungMB_Merker = False
        End If

        'Wenn auto logger ausschalten aktiv dann führe aus
        If cbLoggerNachAuslesenBeenden.Checked = True Then
            ' Starts the timer that ends the logger when that option is checked; the readout
            ' itself finishes first.
            TimerLoggerAusschalten.Start()
        End If

    End Sub

    ''' <summary>
    ''' Copies the leading non-empty entries of OPCAusgabeTextArr (indices 0 to 499) into
    ''' OPCAusgabeTextArrCopy, then clears the source and the stored previous fault date, text and
    ''' count. It does this only when OPCDBNrArrL has at least one entry.
    ''' </summary>
    Sub OPCAusgabeArrayKopieren()

        If (OPCDBNrArrL.Count - 1) >= 0 Then
            For i As Integer = 0 To 499
                ' A String compared with Nothing in VB is also equal for "", so the copy stops at
                ' the first null or empty entry. Later entries are not copied, and the copy keeps
                ' its old values from that index on. Both arrays need at least 500 elements.
                If OPCAusgabeTextArr(i) <> Nothing Then
                    OPCAusgabeTextArrCopy(i) = OPCAusgabeTextArr(i)
                Else
                    Exit For
                End If
            Next

            'Array löschen
            Array.Clear(OPCAusgabeTextArr, 0, OPCAusgabeTextArr.Length)
            strOPCStörungDatumAlt = ""
            strOPCStörungTextAlt = ""
            intOPCStörungAnz = 0
        End If

    End Sub


#Region "OPC Zeitsteuerung Monatsbericht"

    'Monatsbericht
    Private Sub TimerZeitsteuerungSetup_Tick(ByVal sender As Object, ByVal e As System.EventArgs) Handles TimerZeitsteuerungSetup.Tick
        ' While time control is on, the picker follows the current time on each tick.
        DTPAbfrageDatum.Value = VB.Now
    End Sub

    ''' <summary>
    ''' Turning time control on starts both timers and searches for the next run time. Turning it
    ''' off stops them and resets the next run time to today's midnight.
    ''' </summary>
    Private Sub CBZeitsteuerung_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles CBZeitsteuerung.CheckedChanged

        If CBZeitsteuerung.Checked = True Then
            TimerZeitsteuerungSetup.Start()
            TimerAbfrageZeiten.Start()

            ' A non-numeric cycle becomes 60 minutes and a non-numeric start minute becomes 0.
            ' Numeric but negative or fractional text passes and is later rounded by CInt.
            If Not IsNumeric(txtMinuten.Text) Then
                txtMinuten.Text = "60"
            End If
            Dim ZykVariable As String = txtMinuten.Text
            If Not IsNumeric(txtZyklusStartMinuteMB.Text) Then
                txtZyklusStartMinuteMB.Text = "0"
            End If
            Dim ZykVariable2 As String = txtZyklusStartMinuteMB.Text
            Dim NeuesDatum As Date
            NeuesDatum = VB.Now.Date
            bolNextAusgabeStartFlagMB = False

            ' Steps minute by minute from today's midnight until the minute equals the start
            ' minute, then adds the cycle length up to 1501 times until the time is later than
            ' now. Example: cycle 60, start 15, now 10:40 gives 00:15, then 01:15 and so on up to
            ' 11:15, the first time after now.
            For i As Integer = 0 To 60

                ' A start minute outside 0 to 59 never matches within the 61 steps, so
                ' NextAusgabeStartMB keeps its previous value and the flag stays False.
                If Not (NeuesDatum.Minute = CInt(ZykVariable2)) Then
                    'Zykluszeit (Minute)
                    NeuesDatum = VB.DateAdd(VB.DateInterval.Minute, 1, NeuesDatum)
                Else
                    NextAusgabeStartMB = NeuesDatum
                    For ii As Integer = 0 To 1500

                        If NextAusgabeStartMB > VB.Now Then
                            lbNextZykMB.Text = Format(NextAusgabeStartMB, "dd.MM.yyyy HH:mm")
                            bolNextAusgabeStartFlagMB = True
                            GoTo Ende
                        End If

                        'bis die nähste Ausgabe erreicht ist 
                        NextAusgabeStartMB = VB.DateAdd(VB.DateInterval.Minute, CInt(ZykVariable), NextAusgabeStartMB)
                        lbNextZykMB.Text = Format(NextAusgabeStartMB, "dd.MM.yyyy HH:mm")

                        ' This is also set before leaving, so a first slot already in the
                        ' future counts as well.
                        bolNextAusgabeStartFlagMB = True

                    Next
                End If
            Next
Ende:
            ' Catch-up reading and time control are not left on together; switching this on
            ' unchecks the catch-up option.
            cbAbDatumEinlesen.Checked = False
            CBZeitsteuerung.BackColor = Drawing.Color.LightGreen
            If Sprache = "e" Then
                CBZeitsteuerung.Text = "on "
            Else
                CBZeitsteuerung.Text = "Ein "
            End If

        Else
            ' Today's midnight serves as the value while scheduling is off.
            NextAusgabeStartMB = Date.Now.Date
            lbTimertickMB.Text = ""
            lbNextZykMB.Text = "-"
            TimerZeitsteuerungSetup.Stop()
            TimerAbfrageZeiten.Stop()
            CBZeitsteuerung.BackColor = Drawing.Color.LightPink
            If Sprache = "e" Then
                CBZeitsteuerung.Text = "off "
            Else
                CBZeitsteuerung.Text = "Aus "
            End If

        End If

    End Sub
#End Region

#Region "OPC Zeitsteuerung Tagesbericht"

    'Tagesbericht
    Private Sub TimerZeitsteuerungSetupTB_Tick(ByVal sender As Object, ByVal e As System.EventArgs) Handles TimerZeitsteuerungSetupTB.Tick
        ' While daily time control is on, the picker follows the current time on each tick.
        DTPAbfrageDatumTB.Value = VB.Now
    End Sub

    ''' <summary>
    ''' Same next-run search as the monthly handler, for the daily report. Unlike that handler, it
    ''' leaves cbAbDatumEinlesen alone, and it wraps everything in a Try that swallows any
    ''' exception, such as a CInt overflow, leaving any timers already started still running.
    ''' </summary>
    Private Sub CBZeitsteuerungTB_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles CBZeitsteuerungTB.CheckedChanged

        Try

            If CBZeitsteuerungTB.Checked = True Then
                TimerZeitsteuerungSetupTB.Start()
                TimerAbfrageZeitenTB.Start()

                'Eingabewerte Prüfen 1
                '---------------------
                If Not IsNumeric(txtMinutenTB.Text) Then
                    txtMinutenTB.Text = "60"
                End If
                Dim ZykVariable As String = txtMinutenTB.Text
                'Eingabewerte Prüfen 2
                '---------------------
                If Not IsNumeric(txtZyklusStartMinuteTB.Text) Then
                    txtZyklusStartMinuteTB.Text = "0"
                End If
                Dim ZykVariable2 As String = txtZyklusStartMinuteTB.Text
                If ZykVariable2 = "" Then
                    ZykVariable2 = "0"
                End If

                Dim NeuesDatum As Date
                NeuesDatum = VB.Now.Date
                ' Set to today's midnight before the search, so a start minute outside 0 to 59,
                ' which never matches, leaves midnight as the next run time.
                NextAusgabeStartTB = Date.Now.Date
                bolNextAusgabeStartFlagTB = False

                For i As Integer = 0 To 60

                    ' Example: cycle 30, start 0, now 08:10 gives 00:00, then steps of 30 minutes
                    ' up to 08:30, the first time after now.
                    If Not (NeuesDatum.Minute = CInt(ZykVariable2)) Then
                        'Zykluszeit (Minute)
                        NeuesDatum = VB.DateAdd(VB.DateInterval.Minute, 1, NeuesDatum)
                    Else
                        NextAusgabeStartTB = NeuesDatum

                        For ii As Integer = 0 To 1500

                            If NextAusgabeStartTB > VB.Now Then
                                lbNextZykTB.Text = Format(NextAusgabeStartTB, "dd.MM.yyyy HH:mm")
                                bolNextAusgabeStartFlagTB = True
                                GoTo Ende
                            End If

                            'bis die nähste Ausgabe erreicht ist 
                            NextAusgabeStartTB = VB.DateAdd(VB.DateInterval.Minute, CInt(ZykVariable), NextAusgabeStartTB)
                            lbNextZykTB.Text = Format(NextAusgabeStartTB, "dd.MM.yyyy HH:mm")

                            bolNextAusgabeStartFlagTB = True

                        Next
                    End If
                Next
Ende:
                CBZeitsteuerungTB.BackColor = Drawing.Color.LightGreen
                If Sprache = "e" Then
                    CBZeitsteuerungTB.Text = "on "
                Else
                    CBZeitsteuerungTB.Text = "Ein "
                End If
            Else
                TimerZeitsteuerungSetupTB.Stop()
                TimerAbfrageZeitenTB.Stop()

                NextAusgabeStartTB = Date.Now.Date
                lbTimerTickTB.Text = ""
                lbNextZykTB.Text = "-"

                CBZeitsteuerungTB.BackColor = Drawing.Color.LightPink
                If Sprache = "e" Then
                    CBZeitsteuerungTB.Text = "off "
                Else
                    CBZeitsteuerungTB.Text = "Aus "
                End If
            End If


        Catch ex As Exception

        End Try
    End Sub


    ''' <summary>
    ''' The Sonderbauwerk picker follows the current time; with cbAufVortagSB checked it is set one
    ''' day back, so queries target yesterday.
    ''' </summary>
    Private Sub TimerZeitsteuerungSetupSB_Tick(ByVal sender As Object, ByVal e As System.EventArgs) Handles TimerZeitsteuerungSetupSB.Tick
        dtpAbfrageDatumSB.Value = VB.Now
        If cbAufVortagSB.Checked = True Then
            dtpAbfrageDatumSB.Value = VB.DateAdd(VB.DateInterval.Day, -1, dtpAbfrageDatumSB.Value)
        End If

    End Sub


#End Region


End Class
