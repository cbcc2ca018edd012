' Runs the immediate read-outs of the main form: one for the daily report (TB) and one for the
' special-structure report (SB), plus the startup auto read, digit-only input filters, tab
' switching by CSV target and help launchers. Control flows from the startup timer or the buttons
' through ButtonSofortTB_Click / ButtonSofortSB_Click into SofortAuslesenTagesbericht /
' SofortAuslesenSBW. Those call WertHolenAusQuelleAuto_WertInDBspeichern once per day processed.
' Shared form state ties them together: the Ausgabe*Flag trio marks which report is being
' produced, SchleifeExit cancels a date loop, and the *_Merker flags remember a time-control
' checkbox that was switched off so it can be restored. TimerOPCaktualisieren is paused for the
' whole run.
Imports System.IO.Ports
Imports System.IO
Imports ADODB
Imports System.Threading
Imports System.Runtime.InteropServices
Imports System.Text.Encoding

Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' One-shot startup read-out; the timer is stopped on its first tick, so the reads run once per
    ''' start, in the order TB, then the handler behind ButtonSofort_Click, then SB.
    ''' </summary>
    Private Sub TimerAusleseverzBeimStart_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TimerAusleseverzBeimStart.Tick
        '----------------------------------------------------------------------------
        ' Funktion :    Ausleseverzögerung Log-Dateien beim Programmstart (TB+SB)
        ' Übergabe :    -
        ' Rückgabe :    -
        '----------------------------------------------------------------------------

        Dim i As Integer = 3

        ' The initial 3 is always overwritten by the numeric up-down, so the look-back span comes
        ' from nudStartTage alone.
        i = System.Convert.ToInt32(nudStartTage.Value)

        ToolStripStatusLabel1.Text = ""
        ' Stopping before the reads matters, because the reads pump messages with DoEvents and the
        ' same tick could otherwise fire again while they are still running.
        TimerAusleseverzBeimStart.Stop()

        If cbLoggerBeimStartAuslesenTB.Checked Then
            '2017-11-06
            If cbBeiStart3TageVorherAuslesen.Checked Then
                ' Moves the TB start date back i days, e.g. 3 days before the current picker date.
                ' Together with the checked range box on the next line, the TB read then walks day
                ' by day from there up to DTPAbfrageBisDatumTB.
                DTPAbfrageDatumTB.Value = DateAdd(DateInterval.Day, -i, DTPAbfrageDatumTB.Value)
                cbAbDatumEinlesenTB.Checked = True
                ' Called with Nothing arguments, because the click handler reads only form state
                ' and never its sender or event args.
                ButtonSofortTB_Click(Nothing, Nothing)
            Else
                ButtonSofortTB_Click(Nothing, Nothing)
            End If
            '2017-11-06
        End If

        If cbLoggerBeimStartAuslesen.Checked Then
            ' Gives the previous read 10 seconds of settling time; Pause keeps the UI responsive
            ' with DoEvents while waiting.
            Pause(10)
            ButtonSofort_Click(Nothing, Nothing)
        End If

        If cbLoggerBeimStartAuslesenSB.Checked Then
            Pause(10)
            ButtonSofortSB_Click(Nothing, Nothing)
        End If
    End Sub

    ''' <summary>
    ''' This is a busy wait on the clock time, with DoEvents. Other
    ''' event handlers, including button clicks, can run during the wait.
    ''' </summary>
    Sub Pause(ByVal pau As Single)
        '--> pausiert Programmausführung pau Sekunden lang. Keine großen Werte einsetzen,
        '--> sonst reagiert Programm nicht mehr.
        Dim time2 As Date

        ' The end time is taken from the wall clock once; the loop below compares against it. A
        ' clock change during the wait therefore lengthens or shortens the pause.
        time2 = Now.AddSeconds(pau)
        Do While Now < time2
            System.Windows.Forms.Application.DoEvents()
        Loop

    End Sub

    Private Sub PictureBox16_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PictureBox16.Click
        Try
            ' Any failure from Process.Start, such as a missing file or no associated program, is
            ' caught and shown as a generic message instead of being raised.
            System.Diagnostics.Process.Start(My.Application.Info.DirectoryPath & "\Hilfe\opc.swf.html")
        Catch
            MsgBox("Lernvideo konnte nicht geladen werden.")
        End Try
    End Sub

    Private Sub PictureBox15_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PictureBox15.Click
        Try
            System.Diagnostics.Process.Start(My.Application.Info.DirectoryPath & "\Hilfe\opc.swf")
        Catch
            MsgBox("Lernvideo konnte nicht geladen werden.")
        End Try
    End Sub

    Private Sub PictureBox18_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PictureBox18.Click
        Try
            System.Diagnostics.Process.Start(My.Application.Info.DirectoryPath & "\Hilfe\csv.swf.html")
        Catch
            MsgBox("Lernvideo konnte nicht geladen werden.")
        End Try
    End Sub

    Private Sub PictureBox17_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PictureBox17.Click
        Try
            System.Diagnostics.Process.Start(My.Application.Info.DirectoryPath & "\Hilfe\csv.swf")
        Catch
            MsgBox("Lernvideo konnte nicht geladen werden.")
        End Try
    End Sub

    Private Sub TimerLoggerEinAusInRegistry_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TimerLoggerEinAusInRegistry.Tick
        ' Every tick writes "1" to the current user's VB settings key under DALTETECBtNet\frmMain.
        SaveSetting("DALTETECBtNet", "frmMain", "LoggerEinAus", "1")
    End Sub

    Private Sub PictureBox25_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PictureBox25.Click
        Try
            System.Diagnostics.Process.Start("http://www.vendor.example/downloadNG/csv.swf")
        Catch
            MsgBox("Lernvideo konnte nicht geladen werden.")
        End Try
    End Sub

    Private Sub PictureBox26_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PictureBox26.Click
        Try
            System.Diagnostics.Process.Start("http://www.vendor.example/downloadNG/opc.swf")
        Catch
            MsgBox("Lernvideo konnte nicht geladen werden.")
        End Try
    End Sub

    Private Sub cbLoggerBeimStartAuslesen_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)

    End Sub

    Private Sub cbLoggerNachAuslesenBeenden_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)

    End Sub


    ''' <summary>
    ''' Wipes every row of tblOPC after a Yes/No confirmation in the UI language. DefaultButton2
    ''' makes No the default, so pressing Enter cancels.
    ''' </summary>
    Private Sub Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button3.Click
        '*************************************************************************************************
        'Einstellungen in Tabelle tblOPC zurücksetzen
        '*************************************************************************************************
        If Sprache = "e" Then
            If MsgBoxResult.No = MsgBox("Do you want to reset all data logger settings ?" & vbCrLf & "The settings of all parameters will be deleted.", MsgBoxStyle.Question + MsgBoxStyle.YesNo + MsgBoxStyle.DefaultButton2, "Watch Out !") Then
                Exit Sub
            End If
        Else
            If MsgBoxResult.No = MsgBox("Achtung !" & vbCrLf & "Möchten Sie alle Datenlogger-Einstellungen der ausgewählten Betriebstagebuch Datenbank zurücksetzen ?" & vbCrLf & "Die Einstellungen aller Parameter werden gelöscht.", MsgBoxStyle.Question + MsgBoxStyle.YesNo + MsgBoxStyle.DefaultButton2, "Achtung !") Then
                Exit Sub
            End If
        End If
        '**************
        rsOPCAdo = dbOpenRsTBL(Cn, "tblOPC", CursorTypeEnum.adOpenDynamic, LockTypeEnum.adLockOptimistic, CursorLocationEnum.adUseClient)  '22.03.2010 

        ' On an empty table EOF is already True, so the loop below never runs and only the close
        ' and the list refresh happen.
        If rsOPCAdo.EOF = False Then rsOPCAdo.MoveFirst()
        Do While rsOPCAdo.EOF = False
            ' Each row is deleted and the cursor moved on until EOF, so every logger parameter
            ' setting in the table is removed.
            rsOPCAdo.Delete()
            rsOPCAdo.MoveNext()
        Loop
        rsOPCAdo.Close()
        rsOPCAdo = Nothing
        ' Runs after the recordset is closed, so the list view is filled only once the deletions
        ' are finished.
        ListViewfüllen()

    End Sub

    Private Sub Button10_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button10.Click
        ' SchleifeExit is checked at the top of every pass of the date loops in
        ' SofortAuslesenTagesbericht and SofortAuslesenSBW. Clicking this during a run (possible
        ' because those loops call DoEvents) finishes the current day and skips the rest.
        SchleifeExit = True
        cbAbDatumEinlesen.Checked = False
    End Sub

    Private Sub cbAbDatumEinlesen_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles cbAbDatumEinlesen.MouseUp

        ' Only when the box has just become checked. CBZeitsteuerung and CBAufVortag are then
        ' turned off, and the *_Merker flags record that each was on before.
        If cbAbDatumEinlesen.Checked Then

            If CBZeitsteuerung.Checked Then
                ZeitsteuerungMB_Merker = True
                CBZeitsteuerung.Checked = False
            End If

            If CBAufVortag.Checked Then
                ZeitsteuerungVortagMB_Merker = True
                CBAufVortag.Checked = False
            End If
        End If
    End Sub

    Private Sub txtUpdateRate_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs)
        '***************************************************************************************
        'Bei Eingabe nur Zahlen (integer) zulassen
        'chr(0 bis 47)  Steuerzeichen und Interpunktionsz. 
        'chr(58 - 64)   Satz und Sonderzeichen 
        'chr(91 - 96)   Satz und Sonderzeichen 
        'chr(123 - 255) Satz und Sonderzeichen 
        '***************************************************************************************
        Select Case AscW(e.KeyChar)
            ' Accepts only the digits 0–9 (codes 48–57) and backspace (8). For example, '5' (53)
            ' passes, while '-' (45) or a Ctrl+V paste (22) is swallowed by setting Handled.
            Case 48 To 57, 8
                'Keys auf die reagiert wird:
                '0 bis 9 (48-57) und back space (8)

            Case Else
                'Keys auf die nicht reagiert wird (unterdrücken)
                e.Handled = True
        End Select

    End Sub


    Private Sub ButtonSofortTB_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonSofortTB.Click

        ' The wait cursor is reset right after the read returns; the read is synchronous, so the
        ' cursor covers its whole duration.
        Me.Cursor = Cursors.WaitCursor
        ' Marks TB as the only active output for the duration of the read, with the SB and MB
        ' flags cleared.
        AusgabeTBFlag = True
        AusgabeSBFlag = False
        AusgabeMBFlag = False


        SofortAuslesenTagesbericht()
        Me.Cursor = Cursors.Default

        ' Clears the archive-move flags after the run, so a later read cannot move a file based on
        ' an earlier run's state.
        InDBGeschriebenFlagTB = False
        QuelldateiVerschiebenGenehmigungTB = False
        AusgabeTBFlag = False

        ToolStripStatusLabel3.Text = ""
        ToolStripStatusLabel3.Visible = False


    End Sub

    ''' <summary>
    ''' Reads TB values in one of three modes. With cbAbDatumEinlesenTB it processes one pass per
    ''' day of a date range. Without it, cbWerteVortagUndAktutagTB reads the previous and the
    ''' current day; otherwise a single read is done. Every path that passes the parameter check
    ''' ends by restarting the OPC timer.
    ''' </summary>
    Sub SofortAuslesenTagesbericht()

        '------------------------------------------------------------------------------------
        'Funktion : Auslesen und Betriebstagebuch ausgeben aktueller Wert/nicht ab Datum 
        'Aufruf   : ButtonSofort,timerAutostart
        'Übergabe : keine 
        '------------------------------------------------------------------------------------

        Dim ZaehlerCheckboxenTest = 0

        Dim i = 0
        Dim Differenz As Integer 
        ' 4 cast to DateInterval is DateInterval.Day, so the DateDiff below counts whole calendar
        ' days between the two pickers.
        Differenz = 4
        Dim AnzahlWerte As Integer = 0
        Dim DBWerte As Integer = 1

        ' The OPC refresh timer is paused during the read. The early exit below and the normal end
        ' both restart it.
        TimerOPCaktualisieren.Stop()

        ' Stamps the start time of this read-out into the shared RowZeitTBMBSB string as HH:mm:ss.
        RowZeitTBMBSB = Format(Now, "HH:mm:ss")
        ProgressBar2.Visible = False

        '*****************************************************************************************
        'Prüfen, ob Items aktiviert sind durch Zählen
        '*****************************************************************************************
        Dim li As ListViewItem

        For Each li In ListView1.Items
            If li.Checked = True Then
                ZaehlerCheckboxenTest += 1
            End If
        Next


        ' With no checked parameter in ListView1, nothing is read; the user is told in the UI
        ' language and the method returns.
        If ZaehlerCheckboxenTest = 0 Then
            If Me.Sprache = "e" Then
                MsgBox("No parameter enabled !", MsgBoxStyle.Information)
            Else
                MsgBox("Es wurde kein Parameter aktiviert !", MsgBoxStyle.Information)
            End If
            TimerOPCaktualisieren.Start()
            Exit Sub
        End If
        '******************************************************************************************
        If cbAbDatumEinlesenTB.Checked Then

            'Autostart ausschalten, falls angemacht
            If CBZeitsteuerungTB.Checked = True Then
                ' Automatic time control is switched off for the range run and remembered in
                ' ZeitsteuerungTB_Merker, so it can be switched back on at the end of this method.
                ZeitsteuerungTB_Merker = True
                CBZeitsteuerungTB.Checked = False
            End If



            SchleifeExit = False

            ' Range example: from the 1st to the 4th gives 3, so the loop below runs 4 passes (1st
            ' to 4th). Equal dates give 0, which becomes 1, so 2 passes run. A from-date after the
            ' to-date gives a negative value, clamped to 0, so nothing is read.
            AnzahlWerte = DateDiff(CType(Differenz, DateInterval), Me.DTPAbfrageDatumTB.Value.Date, Me.DTPAbfrageBisDatumTB.Value.Date)
            If AnzahlWerte < 0 Then
                AnzahlWerte = 0
            ElseIf AnzahlWerte = 0 Then
                AnzahlWerte = 1
            End If

            If AnzahlWerte > 0 Then
                ProgressBarTB.Visible = True
                ProgressBarTB.Minimum = 0
                ' The maximum is AnzahlWerte + 1 to match the pass count of the loop, one
                ' PerformStep per pass.
                ProgressBarTB.Maximum = AnzahlWerte + 1
                Button11.Visible = True

                ' A cancel sets DBWerte to AnzahlWerte + 1 in the Else branch. The following Next
                ' pushes it past the limit, which ends the loop.
                For DBWerte = 1 To AnzahlWerte + 1

                    If Not SchleifeExit Then

                        Me.ProgressBarTB.PerformStep()
                        ' DoEvents lets the stop button and the progress bar update while the loop
                        ' runs on the UI thread.
                        System.Windows.Forms.Application.DoEvents()
                        Me.Refresh()

                        If cbWerteVortagUndAktutagTB.Checked Then
                            ' Starts one day before the current range date. With the picker on the
                            ' 5th, the two inner passes read the 4th and then the 5th.
                            DatumFürVortagUndAktutagTB = DateAdd(DateInterval.Day, -1, Me.DTPAbfrageDatumTB.Value.Date)

                            For i = 1 To 2

                                WertHolenAusQuelleAuto_WertInDBspeichern()

                                If Me.cbTagInMonat.Checked = True Then
                                    MB_FehlendeFormelnBerechnen()
                                End If
                                DatumFürVortagUndAktutagTB = DateAdd(DateInterval.Day, 1, DatumFürVortagUndAktutagTB)

                            Next i
                        Else
                            WertHolenAusQuelleAuto_WertInDBspeichern()

                            If Me.cbTagInMonat.Checked = True Then
                                MB_FehlendeFormelnBerechnen()

                            End If

                        End If


                        '***DB-Datei nach Auslesen und Speicher in Archivordner verschieben
                        If InDBGeschriebenFlagTB = True And cbInArchivTB.Checked = True And QuelldateiVerschiebenGenehmigungTB = True Then

                            ' Archive example: a source file C:\Daten\x.db is copied to
                            ' C:\Daten\Archiv\x.db, overwriting any existing copy, and the
                            ' original is then deleted.
                            Dim zaPfad As String = Path.GetDirectoryName(AktuellAusgeleseneDateiTB)
                            Dim ArchivPfad As String = zaPfad & "\Archiv"
                            Dim DateiName As String = Path.GetFileName(AktuellAusgeleseneDateiTB)

                            Dim DestinPfadUndDateiName As String = ArchivPfad & "\" & DateiName

                            ' Any I/O error is swallowed. If the copy fails, the delete is skipped
                            ' and the source file stays where it was.
                            Try


                                'Verzeichnis, Archivverzeichnis anlegen wenn nicht vorhanden
                                If Not Directory.Exists(ArchivPfad) Then
                                    Directory.CreateDirectory(ArchivPfad)
                                End If

                                If Directory.Exists(ArchivPfad) Then
                                    System.IO.File.Copy(AktuellAusgeleseneDateiTB, DestinPfadUndDateiName, True)
                                    System.IO.File.Delete(AktuellAusgeleseneDateiTB)
                                End If

                            Catch ex As Exception
                            End Try

                            ' The written-to-DB flag is cleared even when the move failed, so the
                            ' same file is not handled again on the next pass.
                            InDBGeschriebenFlagTB = False
                        End If
                        '***

                        'Datum um einen Tag erhöhen
                        DTPAbfrageDatumTB.Value = DateAdd(DateInterval.Day, 1, DTPAbfrageDatumTB.Value)

                    Else
                        ' Picker advance example: after passes for the 1st to the 4th, the TB
                        ' picker is left on the 5th. The date advance is skipped on cancelled
                        ' passes.
                        DBWerte = AnzahlWerte + 1
                    End If


                Next DBWerte
            End If

        Else

            ' Without a date range: either the previous-day-plus-current-day pair, or a single
            ' read for the current settings.
            If cbWerteVortagUndAktutagTB.Checked Then

                SchleifeExit = False

                If CBZeitsteuerungTB.Checked = True Then
                    ZeitsteuerungTB_Merker = True
                    CBZeitsteuerungTB.Checked = False
                End If

                ' With the picker on the 10th, the two passes below read the 9th and then the
                ' 10th. The picker itself is not changed in this branch.
                DatumFürVortagUndAktutagTB = DateAdd(DateInterval.Day, -1, DTPAbfrageDatumTB.Value.Date)

                For DBWerte = 1 To 2

                    WertHolenAusQuelleAuto_WertInDBspeichern()

                    If Me.cbTagInMonat.Checked = True Then
                        MB_FehlendeFormelnBerechnen()
                    End If
                    DatumFürVortagUndAktutagTB = DateAdd(DateInterval.Day, 1, DatumFürVortagUndAktutagTB)

                Next DBWerte

                '***DB-Datei nach Auslesen und Speicher in Archivordner verschieben
                If InDBGeschriebenFlagTB = True And cbInArchivTB.Checked = True And QuelldateiVerschiebenGenehmigungTB = True Then

                    Dim zaPfad As String = Path.GetDirectoryName(AktuellAusgeleseneDateiTB)
                    Dim ArchivPfad As String = zaPfad & "\Archiv"
                    Dim DateiName As String = Path.GetFileName(AktuellAusgeleseneDateiTB)

                    Dim DestinPfadUndDateiName As String = ArchivPfad & "\" & DateiName

                    Try

                        'Verzeichnis, Archivverzeichnis anlegen wenn nicht vorhanden
                        If Not Directory.Exists(ArchivPfad) Then
                            Directory.CreateDirectory(ArchivPfad)
                        End If

                        If Directory.Exists(ArchivPfad) Then
                            System.IO.File.Copy(AktuellAusgeleseneDateiTB, DestinPfadUndDateiName, True)
                            System.IO.File.Delete(AktuellAusgeleseneDateiTB)
                        End If

                    Catch ex As Exception
                    End Try

                    InDBGeschriebenFlagTB = False
                    '***

                End If

            Else
                ' The plain single read leaves CBZeitsteuerungTB untouched, since only the two
                ' other modes switch it off.
                WertHolenAusQuelleAuto_WertInDBspeichern()
                If Me.cbTagInMonat.Checked = True Then
                    MB_FehlendeFormelnBerechnen()
                End If

            End If
        End If

        'OPC Timer wieder einschalten
        TimerOPCaktualisieren.Start()
        ' Stop button and progress bar are hidden on every normal end, including after a cancel.
        Button11.Visible = False
        ProgressBarTB.Visible = False

        'Flag 
        cbAbDatumEinlesenTB.Checked = False

        ToolStripStatusLabel3.Visible = False

        'Autostart einschalten, falls vorher an gewesen
        If ZeitsteuerungTB_Merker Then
            ' Restores automatic time control only if one of the modes above switched it off, then
            ' clears the marker.
            CBZeitsteuerungTB.Checked = True
            ZeitsteuerungTB_Merker = False
        End If
    End Sub

    Private Sub txtMinutenTB_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtMinutenTB.KeyPress
        '***************************************************************************************
        'Bei Eingabe nur Zahlen (integer) zulassen
        'chr(0 bis 47)  Steuerzeichen und Interpunktionsz. 
        'chr(58 - 64)   Satz und Sonderzeichen 
        'chr(91 - 96)   Satz und Sonderzeichen 
        'chr(123 - 255) Satz und Sonderzeichen 
        '***************************************************************************************
        Select Case AscW(e.KeyChar)
            ' Same filter as txUpdateRate: digits 0–9 and backspace only.
            Case 48 To 57, 8
                'Keys auf die reagiert wird:
                '0 bis 9 (48-57) und back space (8)

            Case Else
                'Keys auf die nicht reagiert wird (unterdrücken)
                e.Handled = True
        End Select

    End Sub

    ''' <summary>
    ''' Runs after focus leaves the field. A number is clamped to 15..1440 minutes, so "5" becomes
    ''' "15" and "2000" becomes "1440". Non-numeric or empty text becomes "60".
    ''' </summary>
    Private Sub txtMinutenTB_Validated(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtMinutenTB.Validated
        'checken, ob eingegebener Wert zwischen 15 und 1440 ist
        If IsNumeric(Me.txtMinutenTB.Text) Then
            If CLng(Me.txtMinutenTB.Text) > 1440 Then
                txtMinutenTB.Text = "1440"
            ElseIf CLng(Me.txtMinutenTB.Text) < 15 Then
                txtMinutenTB.Text = "15"
            End If
        Else
            txtMinutenTB.Text = "60"
        End If
    End Sub

    ''' <summary>
    ''' TimerAbfrageZeitenSB is started on every key press, including keys that the filter below
    ''' rejects.
    ''' </summary>
    Private Sub txtMinutenSB_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtMinutenSB.KeyPress
        '***************************************************************************************
        'Bei Eingabe nur Zahlen (integer) zulassen
        'chr(0 bis 47)  Steuerzeichen und Interpunktionsz. 
        'chr(58 - 64)   Satz und Sonderzeichen 
        'chr(91 - 96)   Satz und Sonderzeichen 
        'chr(123 - 255) Satz und Sonderzeichen 
        '***************************************************************************************
        TimerAbfrageZeitenSB.Start()
        Select Case AscW(e.KeyChar)
            Case 48 To 57, 8
                'Keys auf die reagiert wird:
                '0 bis 9 (48-57) und back space (8)

            Case Else
                'Keys auf die nicht reagiert wird (unterdrücken)
                e.Handled = True
        End Select

    End Sub

    Private Sub txtMinutenSB_Validated(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtMinutenSB.Validated
        ' Only "0" or an empty field is replaced by "60". Other values, such as "00" or "5000",
        ' are kept as typed.
        If Me.txtMinutenSB.Text = "0" Or Me.txtMinutenSB.Text = "" Then
            txtMinutenSB.Text = "60"
        End If
    End Sub

    ''' <summary>
    ''' Picks the settings tab for the chosen CSV target. Tagesbericht, Monatsbericht and
    ''' Störungsmeldung go to tab 0. Sonderbauwerk goes to tab 2 for type csv_4 and to tab 1
    ''' otherwise. Any other text leaves the tab as it is.
    ''' </summary>
    Private Sub CBZielCSV_SelectionChangeCommitted(ByVal sender As Object, ByVal e As System.EventArgs) Handles CBZielCSV.SelectionChangeCommitted
        If CBZielCSV.Text = "Tagesbericht" Then
            ' cbVerdichtungTB is enabled for Tagesbericht but not disabled again here for the
            ' other targets.
            cbVerdichtungTB.Enabled = True
            TabControl2.SelectTab(0)

        ElseIf CBZielCSV.Text = "Monatsbericht" Then
            TabControl2.SelectTab(0)

        ElseIf CBZielCSV.Text = "Störungsmeldung" Then
            TabControl2.SelectTab(0)

        ElseIf CBZielCSV.Text = "Sonderbauwerk" Then

            If CBTypCSV.Text = "csv_4" Then
                TabControl2.SelectTab(2)
            Else
                TabControl2.SelectTab(1)
            End If

        End If
    End Sub

    Private Sub TextBox8_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txBEHmaxZeit.TextChanged

    End Sub

    Private Sub Label126_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Label81.Click

    End Sub

    Private Sub Timer1_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TimerZeitsteuerungSetupSB.Tick

    End Sub


    ''' <summary>
    ''' Marks SB as the only active output, runs the SB read, then resets the range box, progress
    ''' bar and stop button. No wait cursor is set for this read.
    ''' </summary>
    Private Sub ButtonSofortSB_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonSofortSB.Click
        AusgabeSBFlag = True
        AusgabeMBFlag = False
        AusgabeTBFlag = False

        SofortAuslesenSBW()
        ToolStripStatusLabel3.Text = ""
        ToolStripStatusLabel3.Visible = False


        cbAbDatumEinlesenSB.Checked = False
        ProgressBarSB.Visible = False
        ProgressBarSB.Minimum = 0
        ProgressBarSB.Value = 0
        btStopSB.Visible = False


    End Sub

    ''' <summary>
    ''' Reads the SB values either once or once per day of the
    ''' dtpAbfrageDatumSB..dtpAbfrageBisDatumSB range. It then deletes the two SB source files if
    ''' they exist, clears OPCAusgabeWertArrLCopySB and restarts the OPC timer.
    ''' </summary>
    Sub SofortAuslesenSBW()

        '------------------------------------------------------------------------------------
        'Funktion : Auslesen und Sondebauwerksbericht ausgeben aktueller Wert/nicht ab Datum 
        'Aufruf   : Für Zuldatei, update Zählerliste
        '------------------------------------------------------------------------------------

        Dim ZaehlerCheckboxenTest As Integer = 0

        Dim FileInfo As System.IO.FileInfo
        Dim FileInfo2 As System.IO.FileInfo

        Dim DBWerte As Integer = 1
        Dim AnzahlWerte As Integer = 0

        TimerOPCaktualisieren.Stop()

        RowZeitTBMBSB = Format(Now, "HH:mm:ss")
        ProgressBar2.Visible = False

        '*****************************************************************************************
        'Prüfen, ob Items aktiviert sind durch Zählen
        '*****************************************************************************************
        Dim li As ListViewItem

        For Each li In ListView1.Items
            If li.Checked = True Then
                ZaehlerCheckboxenTest += 1
            End If
        Next


        ' Same guard as for TB: without any checked parameter, the method returns before touching
        ' the SB source files.
        If ZaehlerCheckboxenTest = 0 Then
            If Me.Sprache = "e" Then
                MsgBox("No parameter enabled !", MsgBoxStyle.Information)
            Else
                MsgBox("Es wurde kein Parameter aktiviert !", MsgBoxStyle.Information)
            End If
            TimerOPCaktualisieren.Start()
            Exit Sub
        End If
        '****************************************************************************************
        If cbAbDatumEinlesenSB.Checked Then

            ' Time control for SB is switched off and remembered in ZeitsteuerungSB_Merker;
            ' restoring it is not done in this method.
            If cbZeitsteuerungSB.Checked = True Then
                ZeitsteuerungSB_Merker = True
                cbZeitsteuerungSB.Checked = False
            End If

            SchleifeExit = False


            Dim Differenz As Integer = 4

            ' Unlike the TB loop, the pass count here is the day difference itself. From the 1st
            ' to the 4th gives 3 passes (1st to 3rd). Equal dates give 0, which becomes 1, so 1
            ' pass runs. A reversed range gives 0 passes.
            AnzahlWerte = DateDiff(CType(Differenz, DateInterval), Me.dtpAbfrageDatumSB.Value.Date, Me.dtpAbfrageBisDatumSB.Value.Date)
            If AnzahlWerte < 0 Then
                AnzahlWerte = 0
            ElseIf AnzahlWerte = 0 Then
                AnzahlWerte = 1
            End If

            If AnzahlWerte > 0 Then
                ProgressBarSB.Visible = True
                ProgressBarSB.Minimum = 0
                ProgressBarSB.Maximum = AnzahlWerte
                ProgressBarSB.Value = 0
                btStopSB.Visible = True


                For DBWerte = 1 To AnzahlWerte
                    If Not SchleifeExit Then

                        ' If PerformStep throws, the bar is reset to 0 and the read still
                        ' proceeds.
                        Try
                            Me.ProgressBarSB.PerformStep()
                        Catch ex As Exception
                            Me.ProgressBarSB.Value = 0
                        End Try

                        System.Windows.Forms.Application.DoEvents()

                        WertHolenAusQuelleAuto_WertInDBspeichern()


                        'Datum um einen Tag erhöhen
                        dtpAbfrageDatumSB.Value = DateAdd(DateInterval.Day, 1, dtpAbfrageDatumSB.Value)


                    Else
                        ' Setting DBWerte to AnzahlWerte makes the following Next exceed the limit
                        ' and leave the loop. The progress bar and stop button are hidden at once
                        ' on cancel.
                        DBWerte = AnzahlWerte
                        ProgressBarSB.Visible = False
                        ProgressBarSB.Minimum = 0
                        btStopSB.Visible = False
                    End If

                Next DBWerte

            End If

        Else

            ' Without a date range, a single read is done with the current SB settings.
            WertHolenAusQuelleAuto_WertInDBspeichern()

        End If

        'Alte SAckdateien löschen
        FileInfo = New System.IO.FileInfo(OPCDateiSB)
        ' Runs after every read path, so the SB source files are removed once their values have
        ' been processed.
        If FileInfo.Exists = True Then
            System.IO.File.Delete(OPCDateiSB)
        End If

        FileInfo2 = New System.IO.FileInfo(OPCDateiSB2)
        If FileInfo2.Exists = True Then
            System.IO.File.Delete(OPCDateiSB2)
        End If

        ' Clears the copied SB output values so the next run starts with an empty list.
        OPCAusgabeWertArrLCopySB.Clear()
        TimerOPCaktualisieren.Start()
        Button10.Visible = False
        ProgressBar2.Visible = False

        'Flag 
        cbAbDatumEinlesenSB.Checked = False

    End Sub

    Private Sub PictureBox5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PictureBox5.Click

        If Sprache = "e" Then

            Try
                ' The help path comes from the PfadZumBTB registry value. When it is empty,
                ' nothing opens and no message appears. The UI language picks the English or the
                ' German help file.
                Dim PfadZu As String = GetSetting("DALTETECBtNet", "frmMain", "PfadZumBTB", "")
                If PfadZu <> "" Then
                    System.Diagnostics.Process.Start(PfadZu & "\Help\OLNG_Help.chm")
                End If

            Catch
                MsgBox("Help could not be loaded.")
            End Try

        Else

            Try

                Dim PfadZu As String = GetSetting("DALTETECBtNet", "frmMain", "PfadZumBTB", "")
                If PfadZu <> "" Then
                    System.Diagnostics.Process.Start(PfadZu & "\Hilfe\BTNG_Hilfe.chm")
                End If
            Catch
                MsgBox("Hilfe konnte nicht geladen werden.")
            End Try
        End If

    End Sub

End Class
