' Prepares and launches the external data logger for the currently selected plant when the start
' button is clicked. The click handler reads the plant name and path from the user settings,
' creates a Logger_<name> folder beside the program, and writes the name and path into
' LoggerStartBTB.ini files. It then picks one of two logger programs, depending on whether a key
' file exists. For the chosen program it copies the executable and its libraries into the plant
' folder, calls LoggerBereitstellen to fetch a built copy when none sits beside the program, and
' confirms the executable is there. It then brings the stored active and tray flags in line with
' the real process state, may ask before a second start, and finally starts the executable.
Imports ADODB
Imports System.IO
Imports System.Diagnostics
Imports System.Runtime.InteropServices
Imports VB = Microsoft.VisualBasic


Partial Public Class frmModule
    Inherits System.Windows.Forms.Form


#Region "Methods"
    ' ---------------------------------------------------
    ' opc daten erfassung
    ' ---------------------------------------------------
    Private Sub btDLStart_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btDLStart.Click

        Dim OPCDatenloggerIstAktivImTray As Boolean
        Dim OPCDatenloggerName, AktuBTB, LoggerStartIniPfad, AltOpcVorhanden, _
        BTBPfad, DatenloggerPfad, DatenloggerPath As String
        Dim OPCDatenloggerIstAktiv As Boolean
        AltOpcVorhanden = ""

        If frmMain.ZugangAdmin = False Then
        End If


        ' Every exit path below sets the cursor back to Default before leaving, so any new early
        ' return must do the same.
        Me.Cursor = Cursors.WaitCursor

        DatenloggerPath = ""


        ' Read from the VB user settings under "DALTETECBtNet". A missing value comes back as an
        ' empty string, which makes the folder below "Logger_".
        AktuBTB = GetSetting("DALTETECBtNet", "frmMain", "AktuBTB")
        BTBPfad = GetSetting("DALTETECBtNet", "frmMain", "PfadZumBTB")


        AltOpcVorhanden = GetSetting("DALTETECBtNet", AktuBTB, "AltOpcVorhanden", "1")


        ' neu-------------------------------------------------
        ' Die im Datenlogger-Ordner vorhandenen Dateien kontrollieren bzw. Ordner erstellen

        DatenloggerPfad = Path.GetDirectoryName(Application.StartupPath & "\")
        ' Example: with StartupPath C:\Prog and plant name AnlageA, DatenloggerPfad is C:\Prog
        ' (GetDirectoryName of C:\Prog\ strips the added backslash) and the folder is
        ' C:\Prog\Logger_AnlageA\, whose trailing separator lets later code append file names
        ' directly.
        OPCDatenloggerName = DatenloggerPfad & "\Logger_" & AktuBTB & "\"
        ' If the folder is missing it is created; if it still does not exist afterwards, the user
        ' is told in English or German according to Sprache and the whole start is abandoned.
        If Not Directory.Exists(OPCDatenloggerName) Then
            Directory.CreateDirectory(OPCDatenloggerName)
            If Not Directory.Exists(OPCDatenloggerName) Then
                Beep()
                If Sprache = "e" Then
                    MsgBox("Data logger folder could not be created." & vbCrLf & _
                            "Operation is canceled", _
                            vbOKOnly, Nothing)
                Else : MsgBox("Datenlogger-Ordner konnte nicht erstellt werden." & vbCrLf & _
                        "Vorgang wird abgebrochen", _
                      vbOKOnly, Nothing)
                End If
                OPCDatenloggerName = ""
                Me.Cursor = Cursors.Default
                Exit Sub
            End If
        End If

        ' Schreibe in den Programmordner:
        LoggerStartIniPfad = DatenloggerPfad & "\LoggerStartBTB.ini"
        ' The same two entries go to the ini in the program folder and, below, to the one in the
        ' plant's logger folder, so both folders hold the same current plant name and path.
        iniW("AktuBTBName", "AktuBTBName", AktuBTB, LoggerStartIniPfad)
        iniW("AktuBTBName", "AktuBTBPfad", BTBPfad, LoggerStartIniPfad)
        ' und in den Logger-Ordner des BTBs
        LoggerStartIniPfad = OPCDatenloggerName & "LoggerStartBTB.ini"
        iniW("AktuBTBName", "AktuBTBName", AktuBTB, LoggerStartIniPfad)
        iniW("AktuBTBName", "AktuBTBPfad", BTBPfad, LoggerStartIniPfad)


        ' Whether this key file exists decides which logger is prepared. If it is present, the OPC
        ' logger (FennoTia) is set up. Otherwise the older ZendaVex is set up.
        Dim KeyDatei As String = DatenloggerPfad & "\SBSOPC\Key-Permanent-ShareIt-1953227515-20141230.bin"
        Dim fiKey As New FileInfo(KeyDatei)
        If fiKey.Exists = True Then


            ' Each copy overwrites an older target. Any failure, such as an absent source file, is
            ' swallowed and stops the remaining copies in this block, leaving the existence check
            ' below to decide.
            Try
                IO.File.Copy(DatenloggerPfad & "\ADODB.dll", OPCDatenloggerName & "\ADODB.dll", True)
                IO.File.Copy(DatenloggerPfad & "\Interop.MSScriptControl.dll", OPCDatenloggerName & "\Interop.MSScriptControl.dll", True)
                IO.File.Copy(DatenloggerPfad & "\FennoTia.application", OPCDatenloggerName & "\FennoTia.application", True)
                IO.File.Copy(DatenloggerPfad & "\FennoTia.exe", OPCDatenloggerName & "\FennoTia.exe", True)
                IO.File.Copy(DatenloggerPfad & "\FennoTia.exe.config", OPCDatenloggerName & "\FennoTia.exe.config", True)
                IO.File.Copy(DatenloggerPfad & "\FennoTia.exe.manifest", OPCDatenloggerName & "\FennoTia.exe.manifest", True)
            Catch ex As Exception
            End Try


            ' Runs after the copies. When FennoTia.exe is absent beside the program it can still
            ' pull a built copy into the plant folder, so the check below sees the result of both
            ' routes.
            LoggerBereitstellen(DatenloggerPfad, OPCDatenloggerName, "FennoTia")
            'Ist die Datei FennoTia.exe auch wirklich vorhanden ?
            Try
                Dim fiOPC As System.IO.FileInfo
                ' DatenloggerPath is set before the check and keeps this value for the launch at
                ' the end of the handler.
                DatenloggerPath = OPCDatenloggerName & "FennoTia.exe"
                fiOPC = New System.IO.FileInfo(DatenloggerPath)
                If Not fiOPC.Exists Then

                    If Sprache = "e" Then
                        MsgBox("The file   'FennoTia.exe'   was not found." & vbCrLf & _
                          "This file is located in the program folder of the operating log" & vbCrLf & _
                          "in the subfolder 'Logger_Plant-Name' (Standard)" & vbCrLf & vbCrLf & _
                          "Operation is canceled.", _
                          MsgBoxStyle.Critical, _
                          "File load error")

                    Else : MsgBox("Die Datei   'FennoTia.exe'   wurde nicht gefunden." & vbCrLf & _
                        "Diese Datei befindet sich im Programmordner des Betriebstagebuchs" & vbCrLf & _
                        "im Unterordner 'Logger_Anlagenname' (Standard)" & vbCrLf & vbCrLf & _
                        "Vorgang wird abgebrochen.", _
                        MsgBoxStyle.Critical, _
                        "Datei Ladefehler")
                    End If

                    Me.Cursor = Cursors.Default
                    Exit Sub
                End If

                ' Only a confirmed executable is stored as OPC/_DatenloggerPath. The two flags
                ' come from the plant's own settings section and default to False when never
                ' written.
                SaveSetting("DALTETECBtNet", "OPC", "_DatenloggerPath", OPCDatenloggerName & "FennoTia.exe")
                OPCDatenloggerIstAktiv = CBool(GetSetting("DALTETECBtNet", AktuBTB, "_LoggerIstAktiv", CStr(False)))
                OPCDatenloggerIstAktivImTray = CBool(GetSetting("DALTETECBtNet", AktuBTB, "_LoggerIstAktivImTray", CStr(False)))
            Catch ex As Exception
            End Try

        Else
            ' Alte OPC-Datenerfassung

            Try
                ' Same copy set as the OPC branch, but with the ZendaVex files.
                IO.File.Copy(DatenloggerPfad & "\ADODB.dll", OPCDatenloggerName & "\ADODB.dll", True)
                IO.File.Copy(DatenloggerPfad & "\Interop.MSScriptControl.dll", OPCDatenloggerName & "\Interop.MSScriptControl.dll", True)
                IO.File.Copy(DatenloggerPfad & "\ZendaVex.application", OPCDatenloggerName & "\ZendaVex.application", True)
                IO.File.Copy(DatenloggerPfad & "\ZendaVex.exe", OPCDatenloggerName & "\ZendaVex.exe", True)
                IO.File.Copy(DatenloggerPfad & "\ZendaVex.exe.config", OPCDatenloggerName & "\ZendaVex.exe.config", True)
                IO.File.Copy(DatenloggerPfad & "\ZendaVex.exe.manifest", OPCDatenloggerName & "\ZendaVex.exe.manifest", True)
            Catch ex As Exception
            End Try

            ' Same fallback as in the other branch, looking in the 005_ZendaVex build folder by
            ' default.
            LoggerBereitstellen(DatenloggerPfad, OPCDatenloggerName, "ZendaVex")
            'Ist die Datei ZendaVex.exe auch wirklich vorhanden ?
            Try
                Dim fiTempOPC As System.IO.FileInfo
                DatenloggerPath = OPCDatenloggerName & "ZendaVex.exe"
                fiTempOPC = New System.IO.FileInfo(DatenloggerPath)
                If Not fiTempOPC.Exists Then


                    If Sprache = "e" Then
                        MsgBox("The file   'ZendaVex.exe'   was not found." & vbCrLf & _
                     "This file is located in the program folder of the operating log" & vbCrLf & _
                     "in the subfolder 'Logger_Plant-Name' (Standard)" & vbCrLf & vbCrLf & _
                     "Operation is canceled.", _
                     MsgBoxStyle.Critical, _
                     "File load error")

                    Else : MsgBox("Die Datei   'ZendaVex.exe'   wurde nicht gefunden." & vbCrLf & _
                       "Diese Datei befindet sich im Programmordner des Betriebstagebuchs" & vbCrLf & _
                       "im Unterordner 'Logger_Anlagenname' (Standard)" & vbCrLf & vbCrLf & _
                       "Vorgang wird abgebrochen.", _
                       MsgBoxStyle.Critical, _
                       "Datei Ladefehler")
                    End If

                    Me.Cursor = Cursors.Default
                    Exit Sub
                End If

                SaveSetting("DALTETECBtNet", "OPC", "_DatenloggerPath", OPCDatenloggerName & "ZendaVex.exe")
                OPCDatenloggerIstAktiv = CBool(GetSetting("DALTETECBtNet", AktuBTB, "_LoggerIstAktiv", CStr(False)))
                OPCDatenloggerIstAktivImTray = CBool(GetSetting("DALTETECBtNet", AktuBTB, "_LoggerIstAktivImTray", CStr(False)))
            Catch ex As Exception
            End Try
        End If


        ' Ist der Datenlogger schon gestartet ?
        If IsDataLoggerRunning() = False Then
            ' The stored _LoggerIstAktiv flag is overwritten with the live process state, so after
            ' this block OPCDatenloggerIstAktiv matches IsDataLoggerRunning.
            OPCDatenloggerIstAktiv = False
            SaveSetting("DALTETECBtNet", AktuBTB, "_LoggerIstAktiv", CStr(False))
        Else
            OPCDatenloggerIstAktiv = True
            SaveSetting("DALTETECBtNet", AktuBTB, "_LoggerIstAktiv", CStr(True))
        End If
        Dim DatenloggerIstLaufenderProzess As Boolean
        DatenloggerIstLaufenderProzess = IsDataLoggerRunning()

        ' Given the same answer from both calls, this only fires when no process runs but the tray
        ' flag is still True. Both flags are then reset and saved, so no "already open" prompt
        ' follows.
        If DatenloggerIstLaufenderProzess = False And (OPCDatenloggerIstAktiv = True Or OPCDatenloggerIstAktivImTray = True) Then
            OPCDatenloggerIstAktiv = False
            OPCDatenloggerIstAktivImTray = False
            SaveSetting("DALTETECBtNet", AktuBTB, "_LoggerIstAktiv", CStr(False))
            SaveSetting("DALTETECBtNet", AktuBTB, "_LoggerIstAktivImTray", CStr(False))
        End If

        ' With the tray flag set, English users only see a notice and the start goes on. German
        ' users get a Yes/No question defaulting to No, and No abandons the start.
        If OPCDatenloggerIstAktivImTray = True Then
            If Sprache = "e" Then
                MsgBox("The 'DALTETEC data logger' is already open" & vbCrLf & _
                        "and was minimized in the system tray.", _
                        MsgBoxStyle.Information, "Operating Log")

            Else : If MsgBoxResult.No = MsgBox("Der 'DALTETEC Datenlogger' ist bereits geöffnet" & vbCrLf & _
                       "und wurde in den Infobereich minimiert." & vbCrLf & vbCrLf & _
                       "Datenlogger trotzdem starten?", _
                       MsgBoxStyle.Question + MsgBoxStyle.YesNo + MsgBoxStyle.DefaultButton2, _
                       "Datenlogger Start") Then
                    Me.Cursor = Cursors.Default
                    Exit Sub
                End If
            End If
        Else
            ' Same pattern for a logger that is known to run but not in the tray.
            If OPCDatenloggerIstAktiv = True Then
                If Sprache = "e" Then
                    MsgBox("The 'DALTETEC data logger' is already open.", _
                            MsgBoxStyle.Information, "Operating Log")

                Else : If MsgBoxResult.No = MsgBox("Der 'DALTETEC Datenlogger' ist bereits geöffnet." & vbCrLf & vbCrLf & _
                           "Datenlogger trotzdem starten?", _
                           MsgBoxStyle.Question + MsgBoxStyle.YesNo + MsgBoxStyle.DefaultButton2, _
                           "Datenlogger Start") Then
                        Me.Cursor = Cursors.Default
                        Exit Sub
                    End If
                End If
            End If
        End If


        Me.Cursor = Cursors.Default

        ' Under Mono a path with "/" only, so the started logger finds its own folder (StartupPath, libraries).
        DatenloggerPath = DatenloggerPath.Replace("\"c, Path.DirectorySeparatorChar)
        ' The executable is launched with the argument "1" only when the file exists, and the
        ' handler then returns; any other case falls through to the not-found message below.
        If DatenloggerPath = "" Then
        Else

            Dim fi As System.IO.FileInfo
            fi = New System.IO.FileInfo(DatenloggerPath)
            If fi.Exists Then
                Process.Start(DatenloggerPath, "1")
                Exit Sub
            End If
        End If


        If Sprache = "e" Then
            MsgBox("The file 'ZendaVex.exe' was not found." & vbCrLf & _
                     "This file is stored in the program folder of the operating log. " & vbCrLf & vbCrLf & _
                     "Operation is canceled.", _
                     MsgBoxStyle.Critical, _
                     "File load error")

        Else : MsgBox("Die Datei   'ZendaVex.exe'   wurde nicht gefunden." & vbCrLf & _
                  "Diese Datei muss sich im Programmordner des Betriebstagebuchs befinden. " & vbCrLf & vbCrLf & _
                  "Vorgang wird abgebrochen.", _
                  MsgBoxStyle.Critical, _
                  "Datei Ladefehler")
        End If


        Me.Cursor = Cursors.Default
    End Sub

    ' No logger next to the program (a build, e.g. on Linux): take the built one from the folder of
    ' setting OPC/LoggerOrdner_<Name> (default: the suite's 005/006 build folder), with its libraries.
    Private Sub LoggerBereitstellen(ByVal Programmordner As String, ByVal Ziel As String, ByVal Name As String)
        ' Nothing is done when the executable already sits in the program folder, since the copy
        ' block in btDLStart_Click then supplies the plant folder.
        If File.Exists(Path.Combine(Programmordner, Name & ".exe")) Then Exit Sub
        ' The source folder comes from setting OPC/LoggerOrdner_<Name>. The default climbs five
        ' levels from the program folder: for example, C:\r\001_ObreRix\src\bin\Debug\net48
        ' becomes C:\r\006_FennoTia\src\bin\Debug\net48 for FennoTia, and any other name selects
        ' 005_ZendaVex.
        Dim Quelle As String = GetSetting("DALTETECBtNet", "OPC", "LoggerOrdner_" & Name, Path.GetFullPath(Path.Combine(Programmordner, "../../../../..", If(Name = "FennoTia", "006_FennoTia", "005_ZendaVex"), "src/bin/Debug/net48")))
        ' Without the executable in that source the target is left alone, so Ziel keeps whatever
        ' it has and the caller's existence check reports the miss.
        If Not File.Exists(Path.Combine(Quelle, Name & ".exe")) Then Exit Sub
        ' Only top-level files are copied; subfolders of the source are not visited.
        For Each f As String In Directory.GetFiles(Quelle)
            Dim z As String = Path.Combine(Ziel, Path.GetFileName(f))
            Try
                ' A file is copied when the target is missing or the source was written later. For
                ' example, a source from 10:05 replaces a 10:00 copy but not one from 10:10. A
                ' failure on one file is ignored and the loop moves on.
                If Not File.Exists(z) OrElse File.GetLastWriteTimeUtc(f) > File.GetLastWriteTimeUtc(z) Then File.Copy(f, z, True)
            Catch ex As Exception
            End Try
        Next
    End Sub
#End Region
End Class
