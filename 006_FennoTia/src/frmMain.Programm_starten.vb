' Starts the logger's main form. It fills the option lists in the language chosen by Sprache, then
' works out which plant's logger to use: first from an INI file beside the executable, then from
' the registry's license slots, and otherwise falls back to a demo database. It then opens the two
' Jet database connections and loads the per-logger settings and file names. The Shown handler
' must call Start before it builds the status text, auto-selects a parameter or restores the last
' OPC session, because those steps read the checkboxes, list items and AktuBTB2 that Start sets
' up.
Imports System
Imports ADODB
Imports System.Environment
Imports System.IO
Imports System.Text
Imports System.Drawing.Printing


Imports Microsoft.Win32

Imports System.Windows.Forms

Imports System.Threading
Imports System.Security.Cryptography

Imports OpcLabs.EasyOpc.DataAccess
Imports OpcLabs.EasyOpc.DataAccess.OperationModel

Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Connection to the main database named by DBDatei. It is opened in Start only when both
    ''' database files exist, and stays Nothing otherwise.
    ''' </summary>
    Public Cn As ADODB.Connection
    ''' <summary>
    ''' Connection to the second database at DBPfadTB. It is opened right after Cn, under the same
    ''' rule.
    ''' </summary>
    Public CnTB As ADODB.Connection

    ''' <summary>
    ''' Copy of DBPfad taken at the end of Start. An empty value makes Start return before any
    ''' connection is opened.
    ''' </summary>
    Dim DBDatei As String
    Dim DBPfad As String
    ''' <summary>
    ''' Path of the second database. It comes from the same license slot as DBPfad, or from the demo
    ''' fallback.
    ''' </summary>
    Dim DBPfadTB As String
    ''' <summary>
    ''' Parameter name restored from the last OPC session during autostart. It is shown after
    ''' "Parameter: " in Label27.
    ''' </summary>
    Dim selLV1Parameter As String

    ''' <summary>
    ''' Name of the selected logger, as shown in lbBTB. It also names the registry section holding
    ''' that logger's settings, and is empty when nothing was selected.
    ''' </summary>
    Dim AktuBTB2 As String
    ''' <summary>
    ''' The six temp-file paths are set only when a logger is selected. Each is built from the
    ''' startup path, a fixed prefix and the logger name, so logger "A" gives ...\OPCData_A.tmp.
    ''' </summary>
    Dim OPCDatei As String
    Dim OPCDatei2 As String
    Dim OPCDateiTB As String
    Dim OPCDateiTB2 As String
    Dim OPCDateiSB As String
    Dim OPCDateiSB2 As String

    ''' <summary>
    ''' Runs once the form is first shown. It fills the option lists before Start so that settings
    ''' loaded there can select among their entries.
    ''' </summary>
    Private Sub frmMain_Shown(sender As Object, e As EventArgs) Handles Me.Shown

        ' The English and German lists differ in length. Here English has three targets and German
        ' four, so index 3 exists only in German.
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

            CBZielCSV.SelectedIndex = 0

        End If
        ' The offset field is taken from the application settings, not from the registry.
        txOffsetBh.Text = My.Settings.OPCoffset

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

        ' Index 3 preselects "120", and below, index 2 preselects "Mittelwert".
        cbVerdichtungTB.Items.Add("15")
        cbVerdichtungTB.Items.Add("30")
        cbVerdichtungTB.Items.Add("60")
        cbVerdichtungTB.Items.Add("120")
        cbVerdichtungTB.Items.Add("720")
        cbVerdichtungTB.Items.Add("1440")
        cbVerdichtungTB.SelectedIndex = 3

        cbVerdichtungsArtTB.Items.Add("Summe")
        cbVerdichtungsArtTB.Items.Add("Min")
        cbVerdichtungsArtTB.Items.Add("Mittelwert")
        cbVerdichtungsArtTB.Items.Add("Max")
        cbVerdichtungsArtTB.Items.Add("Momentwert")
        cbVerdichtungsArtTB.SelectedIndex = 2

        CBTypDB.Items.Add("")
        CBTypDB.Items.Add("mdb")
        CBTypDB.Items.Add("accdb")
        CBTypDB.SelectedIndex = 0

        If Sprache = "e" Then

            CBZielDB.Items.Add("Monthly Report")
            CBZielDB.Items.Add("Disturbance message")
            CBZielDB.SelectedIndex = 0
        Else

            CBZielDB.Items.Add("Monatsbericht")
            CBZielDB.Items.Add("Störungsmeldung")
            CBZielDB.SelectedIndex = 0
        End If

        CBTypXLS.Items.Add("")
        CBTypXLS.Items.Add("xls_1")
        CBTypXLS.Items.Add("xls_2")
        CBTypXLS.Items.Add("xlsx_1")
        CBTypXLS.Items.Add("xlsx_2")
        CBTypXLS.SelectedIndex = 0

        If Sprache = "e" Then

            CBZielXLS.Items.Add("Monthly Report")
            CBZielXLS.Items.Add("Disturbance message")
            CBZielXLS.SelectedIndex = 0
        Else

            CBZielXLS.Items.Add("Monatsbericht")
            CBZielXLS.Items.Add("Störungsmeldung")
            CBZielXLS.SelectedIndex = 0
        End If

        CBTypOPC.Items.Add("")
        CBTypOPC.Items.Add("OPC(DA)")
        CBTypOPC.Items.Add("OPC(UA)")
        CBTypOPC.SelectedIndex = 0

        ' The order differs between languages: index 1 is the disturbance message in English but
        ' the daily report in German. Code that reads SelectedIndex therefore sees a different
        ' target for each language.
        If Sprache = "e" Then

            CBZielOPC.Items.Add("Monthly Report")
            CBZielOPC.Items.Add("Disturbance message")
            CBZielOPC.SelectedIndex = 0
        Else

            CBZielOPC.Items.Add("Monatsbericht")
            CBZielOPC.Items.Add("Tagesbericht")
            CBZielOPC.Items.Add("Sonderbauwerk")
            CBZielOPC.Items.Add("Störungsmeldung")
            CBZielOPC.SelectedIndex = 0
        End If

        ' Both languages keep the same order for these nine entries, so an index means the same
        ' conversion in either language.
        If Sprache = "e" Then

            cbOPCsummeEinheit.Items.Add("Sum")
            cbOPCsummeEinheit.Items.Add("Max - Min")
            cbOPCsummeEinheit.Items.Add("l/s in m³")
            cbOPCsummeEinheit.Items.Add("m³/h in m³")
            cbOPCsummeEinheit.Items.Add("l/h in l")
            cbOPCsummeEinheit.Items.Add("kW in kWh")
            cbOPCsummeEinheit.Items.Add("h (Item= True,False)")
            cbOPCsummeEinheit.Items.Add("h (Item= On,Off)")
            cbOPCsummeEinheit.Items.Add("h (Item= 1,0)")
            cbOPCsummeEinheit.SelectedIndex = 0
        Else

            cbOPCsummeEinheit.Items.Add("Summe")
            cbOPCsummeEinheit.Items.Add("Max - Min")
            cbOPCsummeEinheit.Items.Add("l/s in m³")
            cbOPCsummeEinheit.Items.Add("m³/h in m³")
            cbOPCsummeEinheit.Items.Add("l/h in l")
            cbOPCsummeEinheit.Items.Add("kW in kWh")
            cbOPCsummeEinheit.Items.Add("Bh (Item= True,False)")
            cbOPCsummeEinheit.Items.Add("Bh (Item= Ein,Aus)")
            cbOPCsummeEinheit.Items.Add("Bh (Item= 1,0)")
            cbOPCsummeEinheit.SelectedIndex = 0
        End If

        ' The dashed entries act as group headings but are still ordinary, selectable items. Only
        ' the German list adds the OPC group at the end.
        If Sprache = "e" Then

            cbTypAlle.Items.Add("Generally")
            cbTypAlle.Items.Add("Textfile -------")
            cbTypAlle.Items.Add("csv_1")
            cbTypAlle.Items.Add("csv_2")
            cbTypAlle.Items.Add("csv_3")
            cbTypAlle.Items.Add("csv_4")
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
            cbTypAlle.Items.Add("csv_4")
            cbTypAlle.Items.Add("Datenbank -------")
            cbTypAlle.Items.Add("mdb")
            cbTypAlle.Items.Add("accdb")
            cbTypAlle.Items.Add("Exceldatei ------")
            cbTypAlle.Items.Add("xls_1")
            cbTypAlle.Items.Add("xls_2")
            cbTypAlle.Items.Add("xlsx_1")
            cbTypAlle.Items.Add("xlsx_2")
            cbTypAlle.Items.Add("OPC -------------")
            cbTypAlle.Items.Add("OPC(DA)")
            cbTypAlle.Items.Add("OPC(UA)")

        End If
        DateTimePickerCSV.Value = Now

        ' Start may show an error, close the form and return early. Execution still continues here
        ' afterwards.
        Start()
        ' Four cases: exit after readout only, readout at start only, both, or neither (empty
        ' text). Readout counts as requested when any of the three "read at start" boxes is
        ' checked.
        If Sprache = "e" Then
            If cbLoggerNachAuslesenBeenden.Checked = True And ((cbLoggerBeimStartAuslesen.Checked = False) And (cbLoggerBeimStartAuslesenTB.Checked = False) And (cbLoggerBeimStartAuslesenSB.Checked = False)) Then
                ToolStripStatusLabel1.Text = "Data logger automatically stop after the readout.     (Click to Stop)"
            ElseIf cbLoggerNachAuslesenBeenden.Checked = False And (cbLoggerBeimStartAuslesen.Checked = True Or cbLoggerBeimStartAuslesenTB.Checked = True Or cbLoggerBeimStartAuslesenSB.Checked = True) Then
                ToolStripStatusLabel1.Text = "The readout of the source data starts in 10 seconds     (Click to Stop)"
            ElseIf cbLoggerNachAuslesenBeenden.Checked = True And (cbLoggerBeimStartAuslesen.Checked = True Or cbLoggerBeimStartAuslesenTB.Checked = True Or cbLoggerBeimStartAuslesenSB.Checked = True) Then
                ToolStripStatusLabel1.Text = "The readout of the source data will start in 10 seconds. Subsequently, the data logger is terminated.     (Click to Stop)"
            Else
                ToolStripStatusLabel1.Text = ""
            End If
        Else
            If cbLoggerNachAuslesenBeenden.Checked = True And ((cbLoggerBeimStartAuslesen.Checked = False) And (cbLoggerBeimStartAuslesenTB.Checked = False) And (cbLoggerBeimStartAuslesenSB.Checked = False)) Then
                ToolStripStatusLabel1.Text = "Datenlogger wird nach dem Auslesen automatisch beendet.     (Klick hier, um abzubrechen)"
            ElseIf cbLoggerNachAuslesenBeenden.Checked = False And (cbLoggerBeimStartAuslesen.Checked = True Or cbLoggerBeimStartAuslesenTB.Checked = True Or cbLoggerBeimStartAuslesenSB.Checked = True) Then
                ToolStripStatusLabel1.Text = "Das Auslesen der Quelldaten startet in 10 s     (Klick hier, um abzubrechen)"
            ElseIf cbLoggerNachAuslesenBeenden.Checked = True And (cbLoggerBeimStartAuslesen.Checked = True Or cbLoggerBeimStartAuslesenTB.Checked = True Or cbLoggerBeimStartAuslesenSB.Checked = True) Then
                ToolStripStatusLabel1.Text = "Das Auslesen der Quelldaten startet in 10 s. Anschließend wird den Datenlogger beendet.     (Klick hier, um abzubrechen)"
            Else
                ToolStripStatusLabel1.Text = ""
            End If



        End If

        ' Shows the folder the running executable was started from.
        Dim Loggerpfad As String
        Loggerpfad = My.Application.Info.DirectoryPath
        If Sprache = "e" Then
            lbLoggerpfad.Text = "Info: Path to the data logger." & vbCrLf & Loggerpfad
        Else
            lbLoggerpfad.Text = "Info: Pfad zum Datenlogger." & vbCrLf & Loggerpfad
        End If

        '------------------------------------------
        '-- auf ersten Eintrag klicken -----------
        '------------------------------------------
        If Label6.Text = "Parameter:" Then
            ' Simulates a user click on the first parameter. ListView1_MouseUp is called with
            ' Nothing for both arguments, so it must not depend on sender or e.
            If ListView1.Items.Count > 0 Then

                ListView1.Items(0).Selected = True
                ListView1_MouseUp(Nothing, Nothing)
            End If
        End If

        '----------------------------------------------
        '-- Logger mit OLD automatisch starten falls - 
        '-- mit letzter Einstellung beendet wurde ------
        '----------------------------------------------
        Dim OPCTyp As String
        ' These stay unassigned when AktuBTB2 is empty, so the test below then sees no stored
        ' parameter.
        Dim OPCParameter As String
        Dim OPCServer As String
        Dim OPCItem As String

        ' The last OPC session is stored per plant in the registry section named by AktuBTB2.
        ' Absent values read as "", and so do all four when no plant is selected (the demo
        ' fallback), as an empty section cannot be read.
        If AktuBTB2 <> "" Then
            OPCTyp = GetSetting("DALTETECBtNet", AktuBTB2, "OPCTyp", "")
            OPCParameter = GetSetting("DALTETECBtNet", AktuBTB2, "OPCParameter", "")
            OPCServer = GetSetting("DALTETECBtNet", AktuBTB2, "OPCServer", "")
            OPCItem = GetSetting("DALTETECBtNet", AktuBTB2, "OPCItem", "")
        End If

        ' Only checked entries are candidates, and the first one whose text equals the stored
        ' parameter wins.
        If cbOPCAutostart.Checked = True And OPCParameter <> "" Then
            Try
                Dim i As Integer
                For i = 0 To ListView1.Items.Count - 1
                    If ListView1.Items(i).Checked = True Then

                        ' Restores type, server and item into the OPC fields before starting,
                        ' because the start handler reads those controls.
                        If OPCParameter = ListView1.Items(i).Text Then
                            ListView1.Items(i).Selected = True
                            CBTypOPC.Text = OPCTyp
                            txtServerName.Text = OPCServer
                            txtItemName.Text = OPCItem
                            selLV1Parameter = OPCParameter
                            Label27.Text = "Parameter: " & selLV1Parameter
                            ' Starts the OPC session as if the button had been pressed.
                            butStartQuickOPC_Click(Nothing, Nothing)
                            ' Blocks the UI thread for 500 ms before refreshing the selection
                            ' through the same click handler. Any exception in this block is
                            ' swallowed and the form keeps running.
                            System.Threading.Thread.Sleep(500)
                            ListView1_MouseUp(Nothing, Nothing)
                            Exit For

                        End If

                    End If
                Next
            Catch ex As Exception

            End Try

        End If


        ' Runs after all setup, so the form is fully filled before the Button4 handler acts on it.
        If cbMinimiertStarten.Checked = True Then
            Call Button4_Click(Nothing, Nothing)

        End If

    End Sub

    ''' <summary>
    ''' Decides the active plant and its database paths, opens the connections and loads the
    ''' settings for the selected logger. Along the way it may show a message, close the form and
    ''' return early.
    ''' </summary>
    Public Sub Start()
        ' Only indices 0 to 20 are filled, one per registry license slot "Liz0" to "Liz20".
        Dim tempAnlage(100) As String
        Dim tempLizenz(100) As String
        Dim tempPfad(100) As String
        Dim tempPfadTB(100) As String
        Dim tempOPCLogger(100) As String

        Dim AktuBTB As String
        Dim PfadZumBTB As String
        Dim AktuBTBName As String
        Dim AktuBTBPfad As String
        Dim BTBName As String
        Dim BTBLiz As String
        Dim BTBPfad As String
        Dim BTBPfadTB As String
        Dim BTBOPC As String

        Dim anglDB As Integer
        Dim anglDBBTB As Integer
        Dim anglOPC As Integer
        Dim DemoVersion As String

        '-------------------------------
        '--  Datumsvariablen -----------
        '-------------------------------
        DateTimePickerCSV.Value = Now
        DateTimePickerMDB.Value = Now
        DTPAbfrageDatum.Value = Now

        lbBTB.Items.Clear()
        Dim StartPfad As String
        Dim BTBDateiPfad_Name As String


        ' Adding "\" and taking the directory name removes any trailing separator, so StartupPath
        ' P becomes P without a final backslash.
        StartPfad = System.IO.Path.GetDirectoryName(Application.StartupPath & "\")
        BTBDateiPfad_Name = StartPfad & "\LoggerStartBTB.ini"
        '-----------------------------
        '-- aktuellen BTB auslesen ---
        '-----------------------------
        AktuBTBName = ""
        AktuBTBPfad = ""
        ' iniR fills the shared StringBuilder sb, and each result is copied out before the next
        ' call overwrites it.
        iniR("AktuBTBName", "AktuBTBName", "", sb, sb.Capacity, BTBDateiPfad_Name)
        AktuBTBName = sb.ToString
        iniR("AktuBTBName", "AktuBTBPfad", "", sb, sb.Capacity, BTBDateiPfad_Name)
        AktuBTBPfad = sb.ToString

        '-----------------------------
        If AktuBTBName = "" Or AktuBTBPfad = "" Then
            ' The registry values are used only when the INI file lacks either the name or the
            ' path. The INI file thus wins only if it has both.
            AktuBTB = GetSetting("DALTETECBtNet", "frmMain", "AktuBTB")
            PfadZumBTB = GetSetting("DALTETECBtNet", "frmMain", "PfadZumBTB")
        Else
            AktuBTB = AktuBTBName
            PfadZumBTB = AktuBTBPfad

        End If

        ' anglDBBTB counts matching slots whose database file exists, and anglOPC counts those
        ' that also name an OPC logger.
        anglDBBTB = 0
        BTBOPC = ""
        BTBName = ""
        DemoVersion = ""

        '----------------------------------------------
        '----  alle BTB suchen und Liste fuellen ------
        '----------------------------------------------
        For anglDB = 0 To 20

            ' Missing registry values come back as "". Every slot is read into the temp arrays
            ' even after others matched, until the early exit below.
            BTBName = GetSetting("DALTETECBtNet", "Liz" & CStr(anglDB), "NameAnlage")
            BTBLiz = GetSetting("DALTETECBtNet", "Liz" & CStr(anglDB), "LizenzNr")
            BTBPfad = GetSetting("DALTETECBtNet", "Liz" & CStr(anglDB), "DBPfad")
            BTBPfadTB = GetSetting("DALTETECBtNet", "Liz" & CStr(anglDB), "DBPfadTB")
            BTBOPC = GetSetting("DALTETECBtNet", "Liz" & CStr(anglDB), "BTBOPC")

            tempAnlage(anglDB) = BTBName
            tempLizenz(anglDB) = BTBLiz
            tempPfad(anglDB) = BTBPfad
            tempPfadTB(anglDB) = BTBPfadTB
            tempOPCLogger(anglDB) = BTBOPC

            '---------------------------------------------------------------------
            '---- wenn vorcher gewählter BTB in Liste, komplette Schleife beenden
            '----------------------------------------------------------------------
            If BTBName = AktuBTB Then
                ' A slot counts only if its name equals the current plant and its database file
                ' exists on disk.
                If BTBPfad <> "" Then
                    Dim bbb As New FileInfo(BTBPfad)
                    If Not bbb.Exists Then
                    Else
                        anglDBBTB += 1
                        ' The first such slot that also names an OPC logger adds that name to
                        ' lbBTB and ends the search. Without an OPC name, the loop goes on to
                        ' later slots.
                        If BTBOPC <> "" Then
                            anglOPC += 1
                            lbBTB.Items.Add(BTBOPC)
                            Exit For
                        End If
                    End If
                End If
            End If
        Next

        '------------------------------------------------------------
        '--- keinen echten BTB gefunden, dann Demo-Version starten
        '------------------------------------------------------------
        If anglDBBTB = 0 Then
            ' Demo mode is chosen when no slot matched with an existing database. The demo file
            ' name depends on the language.
            DemoVersion = "Demo-Version"
            BTBLiz = ""
            If Sprache = "e" Then
                BTBPfad = PfadZumBTB & "\Demo_Database.mdb"
            Else
                BTBPfad = PfadZumBTB & "\Demo_Datenbank.mdb"
            End If

            Dim fmas3 As New FileInfo(BTBPfad)
            ' A missing demo database only beeps and shows the message; Start continues anyway.
            If Not fmas3.Exists Then
                Beep()

                If Sprache = "e" Then
                    MsgBox("The installation is corrupted. Important files were not found!" & vbCrLf & "Please reinstall the operating log." & vbCrLf, MsgBoxStyle.Critical, "Error")
                Else
                    MsgBox("Die Installation ist beschädigt. Es wurden wichtige Dateien nicht gefunden!" & vbCrLf & "Bitte installieren Sie das Betriebstagebuch neu." & vbCrLf, MsgBoxStyle.Critical, "Installationsfehler")
                End If
            End If
            ' No slot matched here, so BTBOPC still holds whatever slot 20 returned.
            If BTBOPC <> "" Then
                lbBTB.Items.Add(BTBOPC)
            End If

        End If


        '--------------------------------------------------------------------------------------
        '-- für OPC-Logger kein Logger im kostenlosen Modus, nur beim Einlesen von OPC-Daten
        '----------------------------------------------------------------------------------------
        If DemoVersion <> "Demo-Version" Then
            ' A matching licensed plant with no OPC logger name ends the module: the form closes
            ' and Start returns.
            If anglOPC = 0 Then
                If Sprache = "e" Then
                    MsgBox("The DALTETEC data logger requires a PRO version of the operating log." & vbCrLf & vbCrLf & "Would you like to automatically import external data, " & vbCrLf & "please contact the GARRAVAN.    Many Thanks." & vbCrLf & "The module will now exit.", MsgBoxStyle.Critical, "Licensing")
                Else
                    MsgBox("Der DALTETEC Datenlogger benötigt eine PRO-Version des Betriebstagebuchs." & vbCrLf & vbCrLf & "Möchten Sie externe Daten automatisch einlesen, dann wenden Sie" & vbCrLf & "sich bitte an die GARRAVAN (Zenneria).    Vielen Dank." & vbCrLf & "Das Modul wird nun beendet.", MsgBoxStyle.Critical, "Lizenzfehler")
                End If
                Me.Close()
                Exit Sub
            End If

        End If

        '-----------------------------------------
        '-- alle BTB suchen und Liste fuellen
        '-----------------------------------------
        For anglDB = 0 To 20
            ' The second pass searches the slots' OPC logger names, not their plant names, because
            ' lbBTB lists OPC logger names.
            BTBName = tempOPCLogger(anglDB)
            If BTBName = "" Then
                Continue For
            Else
                ' An exact match with the current plant takes that slot's license and paths and
                ' stops the search.
                If BTBName = AktuBTB Then
                    BTBLiz = tempLizenz(anglDB)
                    DBPfad = tempPfad(anglDB)
                    DBPfadTB = tempPfadTB(anglDB)

                    lbBTB.SelectedItem = AktuBTB

                    Exit For
                Else
                    ' Without a match, each non-empty slot overwrites the paths in turn, so the
                    ' last non-empty slot's values are left.
                    If BTBName <> "" Then
                        BTBLiz = tempLizenz(anglDB)
                        DBPfad = tempPfad(anglDB)
                        DBPfadTB = tempPfadTB(anglDB)

                        lbBTB.SelectedItem = BTBName

                        ' A slot counts as usable only with a license, a path and a name all
                        ' non-empty.
                        If BTBLiz <> "" And DBPfad <> "" And BTBName <> "" Then
                            anglDBBTB += 1
                        End If

                    End If
                End If
            End If
        Next

        '----------------------------------------
        '-- wenn kein BTB gefunden und Demo möglich
        '----------------------------------------
        If anglDBBTB = 0 And DemoVersion = "Demo-Version" Then
            ' Used only when nothing usable was found and the demo was chosen. The list then shows
            ' a single, disabled "Demo-Version" entry.
            BTBLiz = ""
            BTBName = "Demo-Version"
            DBPfad = PfadZumBTB & "\Demo_Datenbank.mdb"
            DBPfadTB = PfadZumBTB & "\DemoTB_.mdb"
            lbBTB.Items.Add("Demo-Version")
            lbBTB.Enabled = False
        End If

        '-- wenn kein AktuBTB vorhanden (neu installiert), dann Item 0 anklicken
        If DBPfad = "" Then
            ' An empty DBPfad with usable slots means no plant was stored yet, so the first entry
            ' is selected.
            If anglDBBTB > 0 Then
                lbBTB.SelectedIndex = 0
            End If
        End If

        DBDatei = DBPfad

        ' With no database path, Start returns without connections, logger name or temp-file
        ' paths.
        If DBDatei = "" Then
            Exit Sub
        End If

        ' The main file is checked through FileInfo and the second through File.Exists. Both must
        ' exist before either connection is opened.
        Dim DBDateiInfo As New FileInfo(DBDatei)
        ' If the main or the daily-report database is missing, the form closes and neither
        ' connection is opened.
        If Not DBDateiInfo.Exists Or Not File.Exists(DBPfadTB) Then
            If Sprache = "e" Then

                MsgBox("Database was not found. Operation is canceled", MsgBoxStyle.Critical, "Error")
            Else

                MsgBox("Datenbank wurde nicht gefunden. Vorgang wird abgebrochen", MsgBoxStyle.Critical, "Datenbankfehler")
            End If

            Me.Close()
            Exit Sub
        Else

            Cn = New ADODB.Connection
            With Cn
                ' The Jet 4.0 OLE DB provider with client-side cursors. The data source is set
                ' through the Properties collection before Open.
                .Provider = "Microsoft.Jet.OLEDB.4.0"
                .CursorLocation = ADODB.CursorLocationEnum.adUseClient
                .Properties("Data Source").Value = DBDatei
                .Open()
            End With

            CnTB = New ADODB.Connection
            With CnTB
                .Provider = "Microsoft.Jet.OLEDB.4.0"
                .CursorLocation = ADODB.CursorLocationEnum.adUseClient
                .Properties("Data Source").Value = DBPfadTB
                .Open()
            End With
        End If

        ' Appending "" turns a missing selection (Nothing) into "", so the test below needs no
        ' null check.
        AktuBTB2 = lbBTB.SelectedItem & ""
        If Not AktuBTB2 = "" Then
            ' Marks this logger as active in its own registry section.
            SaveSetting("DALTETECBtNet", AktuBTB2, "_LoggerIstAktiv", True)

            ' Each logger gets its own six temp files, so several loggers in one folder do not
            ' share files.
            OPCDatei = Application.StartupPath & "\OPCData_" & lbBTB.SelectedItem & ".tmp"
            OPCDatei2 = Application.StartupPath & "\OPCData2_" & lbBTB.SelectedItem & ".tmp"
            OPCDateiTB = Application.StartupPath & "\OPCDataTB_" & lbBTB.SelectedItem & ".tmp"
            OPCDateiTB2 = Application.StartupPath & "\OPCDataTB2_" & lbBTB.SelectedItem & ".tmp"
            OPCDateiSB = Application.StartupPath & "\OPCDataSB_" & lbBTB.SelectedItem & ".tmp"
            OPCDateiSB2 = Application.StartupPath & "\OPCDataSB2_" & lbBTB.SelectedItem & ".tmp"

            ' Loads the saved program settings. The checkbox tests below therefore see the loaded
            ' states.
            ProgEinstellungenLaden()

            If CBAufVortag.Checked = True Then
            End If

            If CBAufVortagTB.Checked = True Then
            End If

            If cbAufVortagSB.Checked = True Then
                ' Moves the query date back one day from its current value, for example from the
                ' 5th to the 4th.
                dtpAbfrageDatumSB.Value = DateAdd(DateInterval.Day, -1, dtpAbfrageDatumSB.Value)
            End If


            ' Fills the parameter list. The list is disabled when no logger entry exists.
            ListViewfüllen()

            If lbBTB.Items.Count = 0 Then
                ListView1.Enabled = False
            End If

        End If

    End Sub

End Class
