' Backs a settings form with these actions: setting up and starting a per-plant data logger,
' pruning old dated database backups, switching frmMain between a top toolbar and a left start
' panel, loading stored option values into controls when the form is shown, bilingual hover hints,
' date-range presets, and choosing the backup folder. Persistent state is split between the
' registry (GetSetting/SaveSetting under "DALTETECBtNet") and the INI file read and written
' through INI.iniR/iniW with the shared sb buffer. The backup folder path written here under
' "FreeBackupPfad" is the one Button27_Click reads back when pruning. Sprache = "e" selects the
' English text; any other value selects German.
Imports System.IO

Partial Public Class frmErstellen
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Keeps a folder "Logger_&lt;plant&gt;" next to the program filled with the logger executable
    ''' and its DLLs, then starts it unless registry flags report it as already running. The steps
    ''' run in a fixed order: create or refresh the folder, confirm the exe is there, store its
    ''' path, read the running flags, then start it.
    ''' </summary>
    Private Sub Button26_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)

        Dim Anlage As String
        Dim DateodicLOG As String = ""
        Dim LogPath As String
        Dim IstAktiv As Boolean
        Dim IstAktivDann As Boolean


        ' The plant name makes each plant's logger folder distinct. An empty setting gives a
        ' folder literally named "Logger_".
        Anlage = GetSetting("DALTETECBtNet", "frmMain", "AktuBTB")

        ' Appending "\" and taking the directory name yields the startup folder without a trailing
        ' separator, e.g. "C:\App" becomes "C:\App\" then "C:\App", so LogPath is
        ' "C:\App\Logger_Plant1\".
        Dim LogOrdner = Path.GetDirectoryName(Application.StartupPath & "\")

        LogPath = LogOrdner & "\Logger_" & Anlage & "\"


        ' First use for this plant: create the folder, copy the logger files in, and reset both
        ' running flags to False so a fresh copy is never reported as already open.
        If Not Directory.Exists(LogPath) Then
            Try
                Directory.CreateDirectory(LogPath)
                ' Re-checked after creation so a folder that silently failed to appear stops the
                ' action before any copy is attempted.
                If Not Directory.Exists(LogPath) Then
                    Beep()
                    If Sprache = "e" Then
                        MsgBox("Data logger folder could not be created." & vbCrLf & _
                        "Operation is canceled", MsgBoxStyle.OkOnly, "Operating Log NG")
                    Else
                        MsgBox("Datenlogger-Ordner konnte nicht erstellt werden." & vbCrLf & _
                        "Vorgang wird abgebrochen")
                    End If
                    LogPath = ""
                    Exit Sub
                Else
                    'Kopiere Dateien in den neuen Loggerordner
                    File.Copy(LogOrdner & "\ADODB.dll", LogPath & "\ADODB.dll", True)

                    File.Copy(LogOrdner & "\Interop.MSScriptControl.dll", LogPath & "\Interop.MSScriptControl.dll", True)
                    File.Copy(LogOrdner & "\Interop.OPCAutomation.dll", LogPath & "\Interop.OPCAutomation.dll", True)

                    ' Each copy overwrites an existing target. A missing source file throws into
                    ' the catch below, leaving the remaining files uncopied and the registry
                    ' values from this branch unwritten.
                    File.Copy(LogOrdner & "\ZendaVex.application", LogPath & "\ZendaVex.application", True)
                    File.Copy(LogOrdner & "\ZendaVex.exe", LogPath & "\ZendaVex.exe", True)
                    File.Copy(LogOrdner & "\ZendaVex.exe.config", LogPath & "\ZendaVex.exe.config", True)
                    File.Copy(LogOrdner & "\ZendaVex.exe.manifest", LogPath & "\ZendaVex.exe.manifest", True)

                    ' LogPath already ends in "\", so appending the file name gives a single
                    ' separator in the stored path.
                    SaveSetting("DALTETECBtNet", "OPC", "_DatenloggerPath", LogPath & "ZendaVex.exe")
                    SaveSetting("DALTETECBtNet", Anlage, "_LoggerIstAktiv", CStr(False))

                    SaveSetting("DALTETECBtNet", Anlage, "_LoggerIstAktivImTray", CStr(False))

                End If
            Catch ex As Exception
                ' After the error is shown the method does not return; the exe existence check
                ' below decides whether to go on.
                If Sprache = "e" Then
                    MsgBox(ex.Message, MsgBoxStyle.OkOnly, "Operating Log NG")
                Else
                    MsgBox(ex.Message, MsgBoxStyle.OkOnly, "Betriebstagebuch NG")
                End If

            End Try

        Else

            ' kontrolliere ob Datenlogger im Ordner auf aktuellem Stand ist
            Try
                ' Refresh check: only the calendar date of the last write time is compared. A
                ' source written at 14:00 and a copy written at 09:00 on the same day count as
                ' current; a copy from the day before triggers a full re-copy.
                Dim SourceLoggerDatei As String = LogOrdner & "\ZendaVex.exe"
                Dim FISource As FileInfo = New FileInfo(SourceLoggerDatei)
                Dim SourceDateiÄnderung As Date
                ' When a file is missing its date stays at the Date default, so a missing logger
                ' copy with a present source always differs and is re-copied.
                If FISource.Exists Then SourceDateiÄnderung = My.Computer.FileSystem.GetFileInfo(SourceLoggerDatei).LastWriteTime

                Dim LogerLoggerDate As String = LogPath & "\ZendaVex.exe"
                Dim FILoggerDate As FileInfo = New FileInfo(LogerLoggerDate)
                Dim LoggerDateiÄnderung As Date
                If FILoggerDate.Exists Then LoggerDateiÄnderung = My.Computer.FileSystem.GetFileInfo(LogerLoggerDate).LastWriteTime

                ' Any error here, such as a copy failing because the running logger holds its exe,
                ' is swallowed and the existing copy is used.
                If Not SourceDateiÄnderung.Date = LoggerDateiÄnderung.Date Then
                    'Kopiere Dateien in den Loggerordner
                    File.Copy(LogOrdner & "\ADODB.dll", LogPath & "\ADODB.dll", True)

                    File.Copy(LogOrdner & "\ZendaVex.exe", LogPath & "\ZendaVex.exe", True)
                    File.Copy(LogOrdner & "\ZendaVex.application", LogPath & "\ZendaVex.application", True)
                    File.Copy(LogOrdner & "\ZendaVex.exe.config", LogPath & "\ZendaVex.exe.config", True)
                    File.Copy(LogOrdner & "\ZendaVex.exe.manifest", LogPath & "\ZendaVex.exe.manifest", True)

                    File.Copy(LogOrdner & "\Interop.MSScriptControl.dll", LogPath & "\Interop.MSScriptControl.dll", True)
                    File.Copy(LogOrdner & "\Interop.OPCAutomation.dll", LogPath & "\Interop.OPCAutomation.dll", True)

                End If

            Catch ex As Exception
                ' tut nichts, macht nix, wenn die Uhrzeit nicht passt
            End Try

        End If


        ' Kontrolliere ob Datenlogger Programm im Ordner existiert
        Try
            ' Built from LogPath, which is only cleared on a path that has already exited, so from
            ' here on DateodicLOG holds a full exe path.
            DateodicLOG = LogPath & "ZendaVex.exe"
            Dim FII As FileInfo = New FileInfo(DateodicLOG)
            If Not FII.Exists Then
                If Sprache = "e" Then
                    MsgBox("The file 'ZendaVex.exe' was not found." & vbCrLf & _
                    "This file is located in the program folder of the operating log" & vbCrLf & _
                    "in the subfolder 'Logger_*' (Standard)" & vbCrLf & vbCrLf & _
                    "Operation is canceled.", MsgBoxStyle.Critical, "File load error")
                Else
                    MsgBox("Die Datei   'ZendaVex.exe'   wurde nicht gefunden." & vbCrLf & _
                    "Diese Datei befindet sich im Programmordner des Betriebstagebuchs" & vbCrLf & _
                    "im Unterordner 'Logger_Anlagenname' (Standard)" & vbCrLf & vbCrLf & _
                    "Vorgang wird abgebrochen.", MsgBoxStyle.Critical, "Datei Ladefehler")
                End If

                Exit Sub
            Else
                ' The path is saved again on every run, so the registry points at this plant's
                ' logger even when the folder already existed.
                SaveSetting("DALTETECBtNet", "OPC", "_DatenloggerPath", LogPath & "ZendaVex.exe")

                ' The stored strings "True"/"False" are converted implicitly to Boolean. Text that
                ' is not a boolean throws, the empty catch swallows it, and the flag stays False,
                ' so the logger is started.
                IstAktiv = GetSetting("DALTETECBtNet", Anlage, "_LoggerIstAktiv", CStr(False))
                IstAktivDann = GetSetting("DALTETECBtNet", Anlage, "_LoggerIstAktivImTray", CStr(False))
            End If
        Catch ex As Exception
        End Try

        ' The tray flag is checked first, so when both flags are set the "minimized in the tray"
        ' message wins over the plain "already running" one.
        If IstAktivDann Then
            If Sprache = "e" Then
                MsgBox("The 'DALTETEC data logger' is already running" & vbCrLf & _
                "and was minimized in the system tray.", MsgBoxStyle.Information, "Operating Log NG")
            Else
                MsgBox("Der 'DALTETEC Datenlogger' ist bereits geöffnet" & vbCrLf & _
                "und wurde in das Systemtray minimiert.", MsgBoxStyle.Information, "Betriebstagebuch NG")
            End If
        ElseIf IstAktiv Then

            If Sprache = "e" Then
                MsgBox("The 'DALTETEC data logger' is already running", MsgBoxStyle.Information, "Operating Log NG")
            Else
                MsgBox("Der 'DALTETEC Datenlogger' ist bereits geöffnet.", MsgBoxStyle.Information, "Betriebstagebuch NG")
            End If

        Else
            ' Starts the logger with the argument "1" and returns. The not-found message below is
            ' reached only if the exe has disappeared since the earlier check.
            If DateodicLOG = "" Then
            Else
                Dim FI As FileInfo = New FileInfo(DateodicLOG)
                If FI.Exists Then
                    Process.Start(DateodicLOG, CStr(1))
                    Exit Sub
                End If
            End If

            If Sprache = "e" Then
                MsgBox("The file 'ZendaVex.exe' was not found." & vbCrLf & _
                "This file is located in the program folder of the operating log." & vbCrLf & vbCrLf & _
                "Operation is canceled.", MsgBoxStyle.Critical, "File load error!")
            Else
                MsgBox("Die Datei   'ZendaVex.exe'   wurde nicht gefunden." & vbCrLf & _
                "Diese Datei muss sich im Programmordner des Betriebstagebuchs befinden. " & vbCrLf & vbCrLf & _
                "Vorgang wird abgebrochen.", MsgBoxStyle.Critical, "Datei Ladefehler")
            End If
        End If

    End Sub

    ''' <summary>
    ''' Removes the error log file, then deletes backup ".mdb" files whose names start with a date
    ''' more than 31 days old. It counts first, asks for confirmation, and only then deletes. The
    ''' error log is closed and deleted before the question is asked, so answering No does not bring
    ''' it back.
    ''' </summary>
    Private Sub Button27_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button27.Click

        ' The writer is closed first so the handle it may hold on the error log does not block the
        ' delete two lines below.
        frmMain.swErrorDatei.Close()

        Dim ErrorDatei As String = Application.StartupPath & "\ErrorLogDatei.txt"
        Dim FIE As FileInfo = New FileInfo(ErrorDatei)
        If FIE.Exists Then File.Delete(ErrorDatei)

        Dim DBOrdner As String = System.IO.Path.GetDirectoryName(DBDatei)
        Dim BackupFolder As String
        ' Reads the user-chosen backup folder through the shared sb buffer. An empty value falls
        ' back to a "Backup" subfolder beside the database file.
        INI.iniR("My.Settings", "FreeBackupPfad", "", sb, sb.Capacity, INIDatei)
        MyString = sb.ToString()
        BackupFolder = MyString

        If BackupFolder = "" Then BackupFolder = DBOrdner & "\Backup"


        ' The cutoff is the current moment minus 31 days. Names convert to midnight of their date,
        ' so a file dated exactly 31 days ago is earlier than the cutoff and counts as old, while
        ' one dated 30 days ago does not.
        Dim stichtag As Date = DateAdd("d", -31, Date.Now)
        Dim AnzahlDateien As Integer = 0
        Dim AnzahlDateienZuLöschen As Integer = 0

        If Not Directory.Exists(BackupFolder) Then
            Beep()
            If Sprache = "e" Then
                MsgBox("The output folder was not found." & vbCrLf & "Operation is canceled.", MsgBoxStyle.OkOnly, "Operating Log NG")
            Else
                MsgBox("Der Ausgabeordner wurde nicht gefunden." & vbCrLf & "Vorgang wird abgebrochen")
            End If
            BackupFolder = ""
        End If
        If BackupFolder = "" Then Exit Sub

        Dim di As New DirectoryInfo(BackupFolder)
        ' The first pass only counts. AnzahlDateien counts every file in the folder, not just
        ' database files, so the total shown can exceed the number of ".mdb" backups.
        For Each Datei As FileInfo In di.GetFiles
            Dim Dateiname As String = Datei.Name
            Dim datum As Date
            AnzahlDateien = AnzahlDateien + 1
            ' Only names ending in ".mdb" whose first ten characters parse as a date under the
            ' current culture qualify. A shorter name is passed whole to IsDate, and names that do
            ' not parse are never counted or deleted.
            If Dateiname.EndsWith(".mdb") And IsDate(Strings.Left(Dateiname, 10)) Then
                datum = CDate(Strings.Left(Dateiname, 10))
                If datum < stichtag Then AnzahlDateienZuLöschen = AnzahlDateienZuLöschen + 1
            End If
        Next

        If Sprache = "e" Then
            If MsgBox("Delete old database files that are older than 1 month " & vbCrLf & _
                            "from the backup folder ?" & vbCrLf & vbCrLf & _
                            "Path: " & BackupFolder & vbCrLf & vbCrLf & _
                            "Number of database files: " & AnzahlDateien & vbCrLf & _
                            "Number of old database files: " & AnzahlDateienZuLöschen, MsgBoxStyle.Question + MsgBoxStyle.YesNo) = MsgBoxResult.No Then Exit Sub
        Else
            If MsgBox("Anzahl Datenbankdateien gesamt:  " & AnzahlDateien & vbCrLf & _
                             "Anzahl alte Datenbankdateien:  " & AnzahlDateienZuLöschen & vbCrLf & _
                             "Dateipfad zum Backupordner: " & BackupFolder & vbCrLf & vbCrLf & _
                             "Alte Datenbankdateien, die älter als 1 Monat sind " & vbCrLf & _
                             "aus dem Backupordner löschen ?", MsgBoxStyle.Question + MsgBoxStyle.YesNo, "Backup - Alte Datenbankdateien löschen") = MsgBoxResult.No Then Exit Sub
        End If

        ' The counters are reset so the second pass reports what it actually deleted. The file
        ' list is read again, so files added or removed after the question are judged afresh
        ' against the same cutoff.
        AnzahlDateien = 0
        AnzahlDateienZuLöschen = 0

        Dim DI1 As New DirectoryInfo(BackupFolder)
        For Each Datei As FileInfo In DI1.GetFiles
            Dim Dateiname As String = Datei.Name
            Dim datum As Date
            AnzahlDateien = AnzahlDateien + 1
            If Dateiname.EndsWith(".mdb") And IsDate(Strings.Left(Dateiname, 10)) Then
                datum = CDate(Strings.Left(Dateiname, 10))
                If datum < stichtag Then
                    ' The same name test and cutoff as the counting pass apply. A delete that
                    ' throws is not caught and ends the loop.
                    File.Delete(BackupFolder & "\" & Dateiname)
                    AnzahlDateienZuLöschen = AnzahlDateienZuLöschen + 1
                End If
            End If
        Next
        If Sprache = "e" Then
            ' The English message reports only the deleted count; the German one also gives the
            ' total file count.
            MessageBox.Show(AnzahlDateienZuLöschen & " old backup files have been deleted.", "Delete", MessageBoxButtons.OK, MessageBoxIcon.Information)
        Else
            MessageBox.Show("Es wurden " & AnzahlDateienZuLöschen & " alte Backup-Dateien von " & AnzahlDateien & " gelöscht.", "Löschen", MessageBoxButtons.OK, MessageBoxIcon.Information)
        End If
    End Sub

    ''' <summary>
    ''' Reads "MenuOben" from the registry, defaulting to True. True shows the top toolbar and hides
    ''' the left start panels; otherwise the left panel is shown and pnStartMenu is sized to fill
    ''' pnStart. The button caption always names the other layout, the one a click would switch to.
    ''' </summary>
    Sub HauptmenuEinstellen()
        Dim Onlinemenu As Boolean
        Onlinemenu = GetSetting("DALTETECBtNet", "frmMain", "MenuOben", True)
        If Onlinemenu = True Then
            frmMain.ToolStrip1.Visible = True
            frmMain.Label2.Visible = True
            frmMain.pnStart.Visible = False
            frmMain.pnOben.Visible = False
            btHauptMenuOL.Text = "Hauptmenü links anzeigen"
        Else
            frmMain.ToolStrip1.Visible = False
            frmMain.Label2.Visible = False
            frmMain.pnStart.Visible = True
            frmMain.pnStartMenu.Top = frmMain.pnStart.Top
            frmMain.pnStartMenu.Height = frmMain.pnStart.Height
            frmMain.pnOben.Visible = True
            btHauptMenuOL.Text = "Hauptmenü OBEN anzeigen"
        End If
    End Sub

    ''' <summary>
    ''' Fills the option controls from the INI file and registry each time the form is shown, then
    ''' records itself on frmMain as the active form.
    ''' </summary>
    Private Sub frmErstellen_Shown(ByVal sender As Object, _
                                   ByVal e As System.EventArgs) Handles Me.Shown
        Dim MMMM As Integer = 0
        HauptmenuEinstellen()

        btMenu_Muster.BackColor = frmMain.ToolStrip1.BackColor
        btMenu_Muster.Image = frmMain.ToolStripButton1.Image
        ' Val returns 0 for non-numeric text, which selects the first colour entry. An index
        ' beyond the list is not caught.
        INI.iniR("My.Settings", "Menüfarbe", "0", sb, sb.Capacity, INIDatei)
        cbFarben.SelectedIndex = Val(sb.ToString)
        INI.iniR("My.Settings", "MenüfarbeIcons", "0", sb, sb.Capacity, INIDatei)
        cbFarbenIcons.SelectedIndex = Val(sb.ToString)
        CheckBox28.Checked = GetSetting("DALTETECBtNet", "frmMain", "LetzterBerichtAutostart", CStr(False))

        ' The last two branches produce the same caption, so any unrecognized licensing source
        ' reads as no licence file.
        If frmMain.LizenzierungsQuelle = "LizenzBackup.ini" Then
            lbLizenzierungsQuelle.Text = "Lizenzdatei: LizenzBackup.ini"
        ElseIf frmMain.LizenzierungsQuelle = "BTBOpenLiz.ini" Then
            lbLizenzierungsQuelle.Text = "Lizenzdatei: BTBOpenLiz.ini"
        ElseIf frmMain.LizenzierungsQuelle = "NormaleLizenzierung" Then
            lbLizenzierungsQuelle.Text = "Lizenzdatei:  Keine (Standard)"
        Else : lbLizenzierungsQuelle.Text = "Lizenzdatei:  Keine (Standard)"
        End If

        ' Non-numeric text makes CInt throw, and a number outside the control's Minimum..Maximum
        ' throws when assigned. Both cases reset the control and the INI entry to 9.
        Try
            INI.iniR("My.Settings", "MenüSchriftGr", "9", sb, sb.Capacity, INIDatei)
            MyString = sb.ToString()
            udGridSchrift.Value = CInt(MyString)
        Catch ex As Exception
            udGridSchrift.Value = 9
            INI.iniW("My.Settings", "MenüSchriftGr", "9", INIDatei)
        End Try

        ' Same fallback pattern, with 90 as the default for PerzentilMax.
        Try
            INI.iniR("My.Settings", "PerzentilMax", "90", sb, sb.Capacity, INIDatei)
            MyString = sb.ToString()
            UpD_PerzentilMax.Value = CInt(MyString)
        Catch ex As Exception
            UpD_PerzentilMax.Value = 90
            INI.iniW("My.Settings", "PerzentilMax", "90", INIDatei)
        End Try

        ' The short maintenance number is compared with the current year counted from 2000, e.g.
        ' 25 years on gives 25. A short number of 25 or more shows "Aktuell", 24 shows
        ' "Abgelaufen". Non-numeric text there makes CInt throw and is not caught.
        If frmMain.PflegeNummer = "" Or frmMain.PflegeNummerKurz = "" Then
            lbPflegenummer.Text = "Ihre Programm Pflegenummer:  -"
        Else
            lbPflegenummer.Text = "Ihre Programm Pflegenummer: " & frmMain.PflegeNummer
            MMMM = Date.Now.Year - 2000
            If MMMM <= CInt(frmMain.PflegeNummerKurz) Then
                lbStatusOK.Text = "Aktuell"
                lbStatusOK.Visible = True
                lbStatusAbgelaufen.Visible = False
            Else
                lbStatusAbgelaufen.Text = "Abgelaufen"
                lbStatusAbgelaufen.Visible = True
                lbStatusOK.Visible = False
            End If
        End If

        ' Reinstallation stays disabled while no plant is selected or the demo entry is active.
        If frmMain.cbMainAnlage.Text = "" Or frmMain.cbMainAnlage.Text = "Demo-Version" Then
            btNeuinstallation.Enabled = False
        Else : btNeuinstallation.Enabled = True
        End If

        ' Marks this form as the active one on frmMain.
        frmMain.xAktiveForm = "frmErstellen"
    End Sub

    ''' <summary>
    ''' The four MouseEnter handlers only replace the InfoBox text with a bilingual hint for the
    ''' hovered option.
    ''' </summary>
    Private Sub CheckBox6_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles CheckBox6.MouseEnter
        If Sprache = "e" Then
            InfoBox.Text = "The formula column (gray) ONLY will be calculated" & vbCrLf & _
                            " if the weather key = 1 or 2 "
        Else
            InfoBox.Text = "Die Formelspalte (grau) wird NUR dann berechnet" & vbCrLf & _
                           "wenn der Wetterschlüssel ein TW-Tag (Wetter 1 oder 2) ist."
        End If

    End Sub

    Private Sub CheckBox4_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles CheckBox4.MouseEnter
        If Sprache = "e" Then
            InfoBox.Text = "The monthly report, the cell is colored yellow" & vbCrLf & _
                           "if the weather key = 1 or 2 "
        Else
            InfoBox.Text = "Im Monatsbericht wird die Zelle gelb eingefärbt" & vbCrLf & _
                           "wenn der Wetterschlüssel ein TW-Tag (Wetter 1 oder 2) ist."
        End If

    End Sub

    Private Sub CheckBox3_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles CheckBox3.MouseEnter
        If Sprache = "e" Then
            InfoBox.Text = "For this parameter, the sum is calculated in the " & vbCrLf & _
                           "monthly report in the evaluation."
        Else
            InfoBox.Text = "Für diesen Parameter wird im Monatsbericht" & vbCrLf & _
                           "in der Auswertung die Summe berechnet."
        End If

    End Sub

    Private Sub CheckBox5_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles CheckBox5.MouseEnter
        If Sprache = "e" Then
            InfoBox.Text = "Limit violations are shown in the" & vbCrLf & _
                           "monthly report in red."
        Else
            InfoBox.Text = "Grenzwertüberschreitungen werden im Monatsbericht" & vbCrLf & _
                           "in roter Schrift dargestellt."
        End If

    End Sub

    ''' <summary>
    ''' The flag must be set before calling frmMain's toolbar handler directly, with no sender or
    ''' event arguments. The wait cursor and status text cover that synchronous call and are reset
    ''' once it returns.
    ''' </summary>
    Private Sub Button19_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button19.Click
        Cursor = Cursors.WaitCursor
        ToolStripStatusLabel4.Text = "Datenaufbereitung läuft    ..bitte warten"
        ToolStripStatusLabel4.Visible = True

        frmMain.ÄnderungenAnzeigenFlag = True
        frmMain.ToolStripButton4_Click(Nothing, Nothing)
        ToolStripStatusLabel4.Visible = False
        ToolStripStatusLabel4.Text = ""
        Cursor = Cursors.Default
    End Sub

    Private Sub Button15_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button15.Click
        ' 1 May to 31 October of the current year.
        DateTimePicker1.Value = New Date(Date.Now.Year, 5, 1)
        DateTimePicker2.Value = New Date(Date.Now.Year, 10, 31)
    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        ' The whole current year, 1 January to 31 December.
        DateTimePicker1.Value = New Date(Date.Now.Year, 1, 1)
        DateTimePicker2.Value = New Date(Date.Now.Year, 12, 31)
    End Sub

    ''' <summary>
    ''' Lets the user pick a backup folder, starting at My Documents. Cancelling keeps the previous
    ''' text. Only an existing folder is written to "FreeBackupPfad", the key Button27_Click reads;
    ''' a path that does not exist is cleared and nothing is saved.
    ''' </summary>
    Private Sub Button28_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button28.Click

        Dim dlg As New FolderBrowserDialog

        If Sprache = "e" Then
            dlg.Description = "Backup folder for the database backup" & vbCrLf & _
                               "Please Select ...  "
        Else
            dlg.Description = "Backupordner für die Datensicherung der Datenbank" & vbCrLf & _
                              "Bitte wählen ...  "
        End If


        dlg.ShowNewFolderButton = True
        dlg.RootFolder = System.Environment.SpecialFolder.Desktop
        dlg.SelectedPath = My.Computer.FileSystem.SpecialDirectories.MyDocuments

        If dlg.ShowDialog = DialogResult.OK Then
            txBackupOrdner.Text = dlg.SelectedPath
        End If

        If txBackupOrdner.Text = "" Then
            If Sprache = "e" Then
                MsgBox("The output folder was not found." & vbCrLf & "Operation is canceled", MsgBoxStyle.OkOnly, "Operating Log NG")
            Else
                MsgBox("Der Ausgabeordner wurde nicht gefunden." & vbCrLf & "Vorgang wird abgebrochen")
            End If
        Else

            If Not Directory.Exists(txBackupOrdner.Text) Then
                Beep()
                If Sprache = "e" Then
                    MsgBox("The output folder was not found." & vbCrLf & "Operation is canceled", MsgBoxStyle.OkOnly, "Operating Log NG")
                Else
                    MsgBox("Der Ausgabeordner wurde nicht gefunden." & vbCrLf & "Vorgang wird abgebrochen")
                End If
                txBackupOrdner.Text = ""
            Else
                INI.iniW("My.Settings", "FreeBackupPfad", txBackupOrdner.Text, INIDatei)
            End If

        End If

    End Sub

    ''' <summary>
    ''' An empty box is saved as empty, which makes the pruning action fall back to the database's
    ''' Backup subfolder. A folder that does not exist is cleared and the method leaves before
    ''' saving, so the INI keeps its previous value. e.Cancel is never set, so focus can still leave
    ''' the box.
    ''' </summary>
    Private Sub txBackupOrdner_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles txBackupOrdner.Validating

        If txBackupOrdner.Text = "" Then
        Else

            If Not Directory.Exists(txBackupOrdner.Text) Then
                Beep()
                If Sprache = "e" Then
                    MsgBox("The output folder was not found." & vbCrLf & "Operation is canceled", MsgBoxStyle.OkOnly, "Operating Log NG")
                Else
                    MsgBox("Der Ausgabeordner wurde nicht gefunden." & vbCrLf & "Vorgang wird abgebrochen")
                End If
                txBackupOrdner.Text = ""
                Exit Sub
            End If
        End If
        INI.iniW("My.Settings", "FreeBackupPfad", txBackupOrdner.Text, INIDatei)
    End Sub

End Class
