' Sets up and shuts down the main logger window. The constructor reads the stored language and
' switches the culture before the designer builds the controls. Load then applies English texts,
' checks whether an instance is already running, restores the window bounds and picks the
' configuration file paths. Window position, the executable path and the per-log active flags are
' kept in the per-user settings store through GetSetting and SaveSetting, so the keys written on
' close are read back on the next start. On close, FormClosing may ask for confirmation and
' cancel, and FormClosed repeats the settings writes and closes the shared database connections.
Imports Microsoft.Win32
Imports System
Imports System.IO
Imports System.Text
Imports System.Data.OleDb

Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Shown in the window title built in frmMain_Load.
    ''' </summary>
    Public LoggerVersion As String = "25.07"
    Public AnzDurchlauf As Integer = 0
    Dim LTBeinlesenflag As Boolean
    Dim MBeinlesenflag As Boolean
    ''' <summary>
    ''' The constructor overwrites this from the settings store, with "d" as the default. Every
    ''' language branch here tests only for "e", so any other stored value takes the German path.
    ''' </summary>
    Dim Sprache As String = "d" 'd = Deutsch  /  e = English
    ''' <summary>
    ''' Read in the constructor but never used to choose the culture, which follows Sprache alone.
    ''' </summary>
    Dim Land As String = "de-DE" 'de-DE / en-GB
    'Variablendefiniton
    Dim AusgabeMBFlag As Boolean = False
    Dim AusgabeTBFlag As Boolean = False
    Dim AusgabeSBFlag As Boolean = False
    Dim AusgabeAPFlag As Boolean = False
    ''' <summary>
    ''' When this flag is set, frmMain_FormClosed skips its settings writes once and clears the flag
    ''' again; the connections are still closed.
    ''' </summary>
    Public MultiStart_EndeFlag As Boolean = False
    Dim ZielTB As String = ""

    ''' <summary>
    ''' Replaces control texts and tooltips with English ones only when Sprache is "e"; for any
    ''' other value nothing changes, so the texts set by InitializeComponent remain. It needs the
    ''' controls to exist, which is why frmMain_Load calls it first and the constructor does not.
    ''' Tab pages are addressed by index, 0 to 6 for TabControl6 and 0 for TabControl1, so
    ''' reordering the tabs would put the labels on the wrong pages.
    ''' </summary>
    Public Sub Res()

        If Sprache = "e" Then
            Label3.Text = "Operating log"
            Label2.Text = "Hook enabled = Data transfer ON" & vbCrLf & "Hook disabled = Data transfer OFF"
            Label23.Text = "Datalogger"
            Label24.Text = "This module searches data sources and stores the " & vbCrLf & "obtained data in the Operating log."
            TabControl6.TabPages.Item(0).Text = "Text file (csv)"
            TabControl6.TabPages.Item(1).Text = "Database"
            TabControl6.TabPages.Item(2).Text = "MS-Excel"
            TabControl6.TabPages.Item(3).Text = "OPC"
            TabControl6.TabPages.Item(4).Text = ">> Output"
            TabControl6.TabPages.Item(5).Text = "Help"
            TabControl6.TabPages.Item(6).Text = "Settings"
            Label1.Text = "Type"
            Label5.Text = "Target"

            Label21.Text = "Data separator"

            Label4.Text = "File path to the source folder or to the source files"
            RBQuelleGleich.Text = "Source file always has the same file name (eg. output.csv)"
            ToolTip1.SetToolTip(RBQuelleGleich, "The source file always has the same file name.")
            RBQuelleNeueste.Text = "Source file is the newest file in folder (file date)"
            ToolTip1.SetToolTip(RBQuelleNeueste, "The source file is the latest file (date) in the specified folder." & vbCrLf & "Other files are ignored.")
            RBQuelleMitDatum.Text = "Source file contains the date in the file name (file identifier (ID) required)"
            ToolTip1.SetToolTip(RBQuelleMitDatum, "The source file has the file date in the file name. Are any of the" & vbCrLf & _
                                "files in the folder, the matching file is automatically" & vbCrLf & _
                                "determined in the folder.")
            Label8.Text = "File identifier (ID)"
            Label7.Text = "The 'File ID' is required, if the date" & vbCrLf & "is included in some form in the file name" & vbCrLf & "and be used for data collection."
            ' Label7 and Label8 receive exactly the same example tooltip.
            ToolTip1.SetToolTip(Label7, "Examples of the file identifier" & vbCrLf & "-----------------------------" & vbCrLf & "Days file: " & vbCrLf & "Filename = 'TB16.05.2014.csv' (for 16.May 2014)" & vbCrLf & "-> input = xxddxmmxyyyy" & vbCrLf & vbCrLf & "Monthly file: " & vbCrLf & "Filename = 'mr0514.csv' (for May 2014) " & vbCrLf & "-> input = xxmmyy ")
            ToolTip1.SetToolTip(Label8, "Examples of the file identifier" & vbCrLf & "-----------------------------" & vbCrLf & "Days file: " & vbCrLf & "Filename = 'TB16.05.2014.csv' (for 16.May 2014)" & vbCrLf & "-> input = xxddxmmxyyyy" & vbCrLf & vbCrLf & "Monthly file: " & vbCrLf & "Filename = 'mr0514.csv' (for May 2014) " & vbCrLf & "-> input = xxmmyy ")

            ' An empty string removes any tooltip from the group box.
            ToolTip1.SetToolTip(GroupBoxDateiname, "")
            Label90.Text = "Indicators file ID"
            ToolTip1.SetToolTip(Label90, "Note:" & vbCrLf & "Daily and monthly numbers must always be 2 digits. (e.g. 09)" & vbCrLf & "Year numbers must be 2 digits or 4 digits. (for example, 15 or 2015)")
            Label9.Text = "Any text string = x"
            Label11.Text = "Day digits = dd"
            Label10.Text = "Month digits = mm"
            Label12.Text = "Year digits = yy"
            Label13.Text = "Year digits = yyyy"

            GroupBox1.Text = "Position of the desired value in the source file"
            Label15.Text = "Date row"
            Label16.Text = "Date column"
            Label17.Text = "Value row"
            Label18.Text = "Value column"

            GroupBox2.Text = "Function test"
            Label19.Text = "Found value ="

            Button10_Speichern.Text = "Save Settings"

            Button24.Text = "Copy"
            Button25.Text = "Paste"
            Button2.Text = "Delete"
            Button4.Text = "Shrink in notification area"

            Label30.Text = "Remarks about the parameter"
            ToolTip1.SetToolTip(Button24, "Copy parameter settings." & vbCrLf & "Then, these can be transferred to another parameter.")
            ToolTip1.SetToolTip(Button25, "Copied parameter settings -> transfer to the new parameter")
            ToolTip1.SetToolTip(Button2, "Delete parameter settings")
            ToolTip1.SetToolTip(Button4, "")


            Label40.Text = "Type"
            Label39.Text = "Target"

            Label48.Text = "File path to the MS-Access database (*.mdb)"
            GroupBox5.Text = "Position of the desired value within the database"
            Label53.Text = "Name of the database table"
            Label52.Text = "Fieldname - Parameter"
            Label50.Text = "Fieldname - Date"
            GroupBox7.Text = "Function test"
            Label55.Text = "Found value ="

            Label42.Text = "Type"
            Label41.Text = "Target"

            Label49.Text = "File path to the MS-Excel file (*.xls  *.xlsx)"

            GroupBox9.Text = "Position of the desired value within the Excel file"
            Label58.Text = "Name of the Excel spreadsheet"
            Label57.Text = "Column No. of parameter (e.g. 11)"
            Label56.Text = "Column No. of Date (e.g. 1)"
            GroupBox8.Text = "Function test"
            Label54.Text = "Found value ="

            TabControl1.TabPages.Item(0).Text = "Time control"
            Label29.Text = "Transmission of the measured values in the operating log"
            RBAlleParameter.Text = "Read out of all parameters with activated hooks."
            RBEinParameter.Text = "Read out a single parameter."

            Label64.Text = "Start time - (reading the source data)"
            RBUhrzeit.Text = "At                         clock"
            RBAlleMinuten.Text = "Every                  minutes"
            ButtonSofort.Text = "Start reading immediately"
            CBWertÜberschreiben.Text = "Overwrite the existing value in the operating log"

            Label61.Text = "Date of storage in the operating log"
            CBAufVortag.Text = "Setting the storage date on the previous day" & vbCrLf & "(Only active when timecontrol is on)"
            cbAbDatumEinlesen.Text = "Data import from that date until today"
            ToolTip1.SetToolTip(CBZeitsteuerung, "Time control OFF" & vbCrLf & "Import the source data will only manually" & vbCrLf & _
                                                 "Time control ON " & vbCrLf & _
                                                 "Import the source data is automatically at start time")
            ToolTip1.SetToolTip(RBAlleParameter, "")
            ToolTip1.SetToolTip(RBEinParameter, "")
            ToolTip1.SetToolTip(Label64, "Time control is enabled (On)." & vbCrLf & _
                                         "The reading of the source data is started automatically at a preset time.")
            ToolTip1.SetToolTip(Label61, "The captured data are stored in the monthly report, on the day, where the date is set. ")
            ToolTip1.SetToolTip(CBWertÜberschreiben, "Watch Out! Already existing values in the operating log" & vbCrLf & _
                                                     "are overwritten without prompting.")
            ToolTip1.SetToolTip(CBEinParameter, "")

            Label47.Text = "Type"
            Label59.Text = "Please choose a topic from the list."
            Label60.Text = "The source file must be updated daily by " & vbCrLf & _
                           "the process control system, and are stored " & vbCrLf & _
                           "in an unchanging folder on the hard disk."

            ' Only the English branch hides this group box; for German it keeps the visibility it
            ' already had.
            GroupBox14.Visible = False
            GroupBox14.Text = "Tutorials"
            Label62.Text = "Import of external data"
            Label63.Text = "Setting the OPC connection"

            GroupBox13.Text = "Data Logger Boot Options"
            GroupBox3.Text = "Functions are performed after a delay of 10 s."
            cbLoggerBeimStartAuslesen.Text = "Read source data immediately after the start of the data logger."
            cbLoggerBeimStartAuslesenTB.Text = "Read source data of Daily Report immediately after the start of the data logger."
            cbLoggerBeimStartAuslesenSB.Text = "Read source data immediately after the start of the data logger."
            cbLoggerNachAuslesenBeenden.Text = "Exit the data logger after reading the source data."

            GroupBox16.Text = "Restoring factory defaults."
            Button3.Text = "Reset..."
            Label31.Text = "Watch Out!" & vbCrLf & _
                          "All data logger settings from the selected" & vbCrLf & _
                          "Operations log will be deleted and reset."

        End If

    End Sub
 
    ''' <summary>
    ''' Saves the window geometry and the executable path first. Unless either the no-notice box or
    ''' the exit-after-reading box is checked, it asks whether to quit, with No as the default
    ''' button, and answering No cancels the close. Only a close that goes ahead clears the active
    ''' flags, so a cancelled close leaves the logger marked as running.
    ''' </summary>
    Private Sub frmMain_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing

        Dim strBTB As String, strPfad As String

        ' A minimized window has no useful bounds, so nothing is stored for it. When maximized,
        ' only Max=1 is written, so the last normal bounds stay stored for the next restore.
        If Not WindowState = FormWindowState.Minimized Then
            If WindowState = FormWindowState.Maximized Then
                SaveSetting("DALTETECBtNet", "OPC", "Max", 1)
            Else
                SaveSetting("DALTETECBtNet", "OPC", "Max", 0)
                SaveSetting("DALTETECBtNet", "OPC", "Left", Me.Left)
                SaveSetting("DALTETECBtNet", "OPC", "Top", Me.Top)
                SaveSetting("DALTETECBtNet", "OPC", "Width", Me.Width)
                SaveSetting("DALTETECBtNet", "OPC", "Height", Me.Height)
            End If
        End If

        strPfad = Application.ExecutablePath
        ' Concatenating with an empty string turns a missing selection (Nothing) into "", which
        ' the check below uses to skip the per-log flags.
        strBTB = lbBTB.SelectedItem & ""

        ' Written on every close attempt, including one the user cancels below.
        SaveSetting("DALTETECBtNet", "OPC", "_DatenloggerPath", strPfad)

        If Not cbLoggerKeinHinweisBeimBeenden.Checked Then

            If Not cbLoggerNachAuslesenBeenden.Checked Then

                Dim loggerEnde As Boolean
                If Sprache = "e" Then

                    ' loggerEnde is True when the answer is No, meaning the user does not want to
                    ' quit.
                    loggerEnde = Microsoft.VisualBasic.MsgBoxResult.No = _
                     MsgBox("After completion of the data logger " & vbCrLf & _
                    "automatic data no longer for the operating log will be provided! " & vbCrLf & _
                    "Do you want to quit?", _
                    MsgBoxStyle.YesNo Or _
                    MsgBoxStyle.Question Or _
                    MsgBoxStyle.DefaultButton2, _
                    "Operating log NG")


                Else

                    loggerEnde = Microsoft.VisualBasic.MsgBoxResult.No = _
                       MsgBox("Nach dem Beenden des Datenloggers werden keine automatischen " & vbCrLf & _
                      "Daten mehr für das Betriebstagebuch zur Verfügung gestellt!" & vbCrLf & vbCrLf & _
                      "Möchten Sie wirklich beenden?", _
                      MsgBoxStyle.YesNo Or _
                       MsgBoxStyle.Question Or _
                        MsgBoxStyle.DefaultButton2, _
                                "Sicherheitsabfrage")
                End If

                ' Setting Cancel keeps the form open, and FormClosed is then not raised.
                If loggerEnde Then e.Cancel = True
            End If
        End If

        ' These flags are written only when the close goes ahead.
        If Not e.Cancel Then
            If strBTB <> "" Then
                ' The section name is the selected log, so each log keeps its own pair of active
                ' flags.
                SaveSetting("DALTETECBtNet", strBTB, "_LoggerIstAktiv", False)
                SaveSetting("DALTETECBtNet", strBTB, "_LoggerIstAktivImTray", False)
            End If
            ' Both switches are stored as the string "0" whichever log is selected.
            SaveSetting("DALTETECBtNet", "frmMain", "LoggerEinAus", "0")
            SaveSetting("DALTETECBtNet", "frmMain", "LoggerOPCEinAus", "0")
        End If

    End Sub


    ''' <summary>
    ''' Runs only after a close that was not cancelled and repeats the writes of
    ''' frmMain_FormClosing, so in the usual path the same values are stored twice;
    ''' MultiStart_EndeFlag suppresses this once. It then closes the Cn, CnTB and CnSQL connection
    ''' fields and sets them to Nothing.
    ''' </summary>
    Private Sub frmMain_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles MyBase.FormClosed
        Try

            If MultiStart_EndeFlag Then
                MultiStart_EndeFlag = False
            Else
        
                ' Same geometry rule as on closing: nothing is stored for a minimized window, and
                ' only Max for a maximized one.
                If Not WindowState = FormWindowState.Minimized Then
                    If WindowState = FormWindowState.Maximized Then
                        SaveSetting("DALTETECBtNet", "OPC", "Max", 1)
                    Else
                        SaveSetting("DALTETECBtNet", "OPC", "Max", 0)
                        SaveSetting("DALTETECBtNet", "OPC", "Left", Me.Left)
                        SaveSetting("DALTETECBtNet", "OPC", "Top", Me.Top)
                        SaveSetting("DALTETECBtNet", "OPC", "Width", Me.Width)
                        SaveSetting("DALTETECBtNet", "OPC", "Height", Me.Height)
                    End If
                End If

                Dim strBTB As String, strPfad As String

                strPfad = Application.ExecutablePath
                strBTB = lbBTB.SelectedItem & ""

                SaveSetting("DALTETECBtNet", "OPC", "_DatenloggerPath", strPfad)
                If strBTB <> "" Then
                    SaveSetting("DALTETECBtNet", strBTB, "_LoggerIstAktiv", False)
                    SaveSetting("DALTETECBtNet", strBTB, "_LoggerIstAktivImTray", False)
                End If
                SaveSetting("DALTETECBtNet", "frmMain", "LoggerEinAus", "0")
                SaveSetting("DALTETECBtNet", "frmMain", "LoggerOPCEinAus", "0")

            End If

            ' Cn and CnTB are closed without an inner Try, so an exception from either jumps to
            ' the outer Catch below.
            Cn.Close()
            Cn = Nothing

            CnTB.Close()
            CnTB = Nothing

            ' CnSQL has its own Try, so an error here is swallowed without reaching the outer
            ' Catch.
            Try
                CnSQL.Close()
                CnSQL = Nothing
            Catch ex As Exception

            End Try

        Catch ex As Exception
        
            ' Retries both closes after any earlier error and discards a second failure, so this
            ' handler does not raise from here.
            Try
                Cn.Close()
                Cn = Nothing
                CnTB.Close()
                CnTB = Nothing
            Catch

            End Try

        End Try

    End Sub


    ''' <summary>
    ''' Reads the language before InitializeComponent and sets both the UI culture and the
    ''' formatting culture, so the designer code already runs under that culture. is64BitProcess and
    ''' is64BitOperatingSystem are ReadOnly and can only be assigned here.
    ''' </summary>
    Public Sub New()
        MyBase.New()

        ' A pointer is 8 bytes only in a 64-bit process; an IntPtr.Size of 4 gives False.
        is64BitProcess = (IntPtr.Size = 8)
        ' A 64-bit process implies a 64-bit system. For a 32-bit process the result comes from
        ' InternalCheckIsWow64, and OrElse skips that call when the first part is already True.
        is64BitOperatingSystem = is64BitProcess OrElse InternalCheckIsWow64()

        Sprache = GetSetting("DALTETECBtNet", "frmMain", "Sprache", "d")
        Land = GetSetting("DALTETECBtNet", "frmMain", "Land", "de-DE")

        ' Any value other than "e" selects de-DE for both cultures.
        If Sprache = "e" Then
            My.Application.ChangeUICulture("en-GB")
            My.Application.ChangeCulture("en-GB")
        Else
            My.Application.ChangeUICulture("de-DE")
            My.Application.ChangeCulture("de-DE")
        End If

        ' Dieser Aufruf ist für den Designer erforderlich.
        InitializeComponent()

    End Sub

    ''' <summary>
    ''' Applies the language texts and resolves the current log name. It stops the start if the user
    ''' declines a second instance, then restores the window bounds and sets input limits and
    ''' default dates. Finally it starts TimerLoggerEinAusInRegistry and picks the path of
    ''' BTBConfig.ini.
    ''' </summary>
    Private Sub frmMain_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Res()

        Dim strStartIni As String
        Dim bolLoggerAktiv As Boolean
        ' Appending a backslash makes GetDirectoryName return the startup folder itself with no
        ' trailing separator. For example, C:\Logger becomes C:\Logger\ and comes back as
        ' C:\Logger, so the file name below joins with a single backslash.
        Dim strOrdner As String = Path.GetDirectoryName(Application.StartupPath & "\")
        strStartIni = strOrdner & "\LoggerStartBTB.ini"

        AktuBTB2 = ""
        ' The value is read into the shared sb buffer with its capacity as the limit. AktuBTB2 is
        ' then taken from sb, not from the argument passed in.
        INI.iniR("AktuBTBName", "AktuBTBName", AktuBTB2, sb, sb.Capacity, strStartIni)
        AktuBTB2 = sb.ToString()

        Dim strMax As String

        ' The settings store is used only when the INI file gave an empty name.
        If AktuBTB2 = "" Then AktuBTB2 = GetSetting("DALTETECBtNet", "frmMain", "AktuBTB", "")

        bolLoggerAktiv = AktuBTB2 <> "" AndAlso CBool(GetSetting("DALTETECBtNet", AktuBTB2, "_LoggerIstAktiv", False))

        ' The running check sets the flag in both branches, replacing the value read just above.
        ' For a named log it also writes the result back, so the stored flag matches what was
        ' found.
        If Not IsAppRunning(My.Application.Info.DirectoryPath & "\" & My.Application.Info.AssemblyName, True, eActionState.DoNothing) Then
            bolLoggerAktiv = False
            If AktuBTB2 <> "" Then SaveSetting("DALTETECBtNet", AktuBTB2, "_LoggerIstAktiv", False)
        Else
            bolLoggerAktiv = True
            If AktuBTB2 <> "" Then SaveSetting("DALTETECBtNet", AktuBTB2, "_LoggerIstAktiv", True)
        End If

        ' End stops the process at once when the user answers No, without running FormClosing or
        ' FormClosed, so none of the closing writes happen.
        If bolLoggerAktiv Then
            If Sprache = "e" Then
                If Microsoft.VisualBasic.MsgBoxResult.No = _
                    MsgBox("The data logger for the operating log  " & vbCrLf & "'" & AktuBTB2 & "'" & vbCrLf & _
                           "is already active. Please use this instance. " & vbCrLf & _
                           "Open a new instance anyway?", _
                           MsgBoxStyle.YesNo Or MsgBoxStyle.Question Or MsgBoxStyle.DefaultButton2, _
                           "Operating log NG") Then End
            Else
                If Microsoft.VisualBasic.MsgBoxResult.No = _
                    MsgBox("Der Datenlogger für das Betriebstagebuch " & vbCrLf & "'" & AktuBTB2 & "'" & vbCrLf & _
                           "ist bereits aktiv. Bitte nutzen Sie diese Instanz. " & vbCrLf & _
                           "Neue Instanz trotzdem öffnen?", _
                           MsgBoxStyle.YesNo Or MsgBoxStyle.Question Or MsgBoxStyle.DefaultButton2) Then End
            End If
        End If

        ' Max comes back as a string, and only "1" maximizes. Any other value restores the stored
        ' bounds, defaulting to 10, 10, 800 and 600 when none were saved; CInt throws if a stored
        ' value is not numeric.
        strMax = GetSetting("DALTETECBtNet", "OPC", "Max", 0)
        If strMax = "1" Then
            WindowState = FormWindowState.Maximized
        Else
            Me.Left = CInt(GetSetting("DALTETECBtNet", "OPC", "Left", 10))
            Me.Top = CInt(GetSetting("DALTETECBtNet", "OPC", "Top", 10))
            Me.Width = CInt(GetSetting("DALTETECBtNet", "OPC", "Width", 800))
            Me.Height = CInt(GetSetting("DALTETECBtNet", "OPC", "Height", 600))
        End If

        If Sprache = "e" Then
            ' Both language variants embed LoggerVersion in the title.
            Me.Text = "DALTETEC Datalogger Version " & LoggerVersion & " -   for Rentetix DALTETEC Operating log NG"
        Else
            Me.Text = "DALTETEC Datenlogger Version " & LoggerVersion & " -   für das Rentetix DALTETEC Betriebstagebuch NG"
        End If

        ' The remarks box and the three source path boxes share the same 249-character input
        ' limit.
        txBemerkungen.MaxLength = 249
        txtQuellpfad_CSV.MaxLength = 249
        txtQuellpfad_MDB.MaxLength = 249
        txtQuellpfad_XLS.MaxLength = 249

        ' All three query date pickers start at today's date with the time part cleared.
        DTPAbfrageDatum.Value = Now.Date
        DTPAbfrageDatumTB.Value = Now.Date
        dtpAbfrageDatumSB.Value = Now.Date

        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Inherit

        ' These are reset on each load before the timer starts, so the first tick sees these
        ' values.
        StartFlag = True
        btnConnectFlag = False
        OpcAktivFlag = False

        TimerLoggerEinAusInRegistry.Start()

        ' A stored folder gets \BTBConfig.ini appended, so it must not end in a backslash; without
        ' a stored folder, the file is expected next to the executable.
        BTBINIDatei = GetSetting("DALTETECBtNet", "frmMain", "PfadZumBTB", "")
        If Not BTBINIDatei = "" Then
            BTBINIDatei &= "\BTBConfig.ini"
        Else
            BTBINIDatei = Application.StartupPath & "\BTBConfig.ini"
        End If

    End Sub

    ''' <summary>
    ''' Both take the date and time at which the form instance is created, since field initializers
    ''' run before the constructor body.
    ''' </summary>
    Dim AusgabeDatumTB As Date = Now()
    Dim DatumFürVortagUndAktutagTB As Date = Now()

    ''' <summary>
    ''' Set once in the constructor from the pointer size and the WOW64 check.
    ''' </summary>
    Public ReadOnly is64BitOperatingSystem As Boolean
    Public ReadOnly is64BitProcess As Boolean
    Dim SchleifeExit As Boolean = False
    Dim ZugangAdmin As Boolean = True

    Dim arrText4TB As New ArrayList
    Public GMWertArrList As New ArrayList

    Public Typcsv4 As String = ""

    '########################################
    Dim bolNextAusgabeStartFlagTB As Boolean = False
    Dim bolNextAusgabeStartFlagMB As Boolean = False
    Dim eeBolWertInDbSchreiben As Boolean = True
    Dim bolNextAusgabeStartFlagSB As Boolean = False

    '####################################################################################
    '#######################################################################
    'OPC_MB_GM.
    'MB - Moderne GMs
    Dim OPCServerArrL As New ArrayList

    Dim OPCItemArrL As New ArrayList
    Dim OPCItemArrL2 As New ArrayList


    Dim OPCUpdateRate As Integer = 1000 'ms

    Dim GesAnz As Integer = 0

    '######################################################

    Dim OPC_LoggerNeustartErforderlich As Boolean = False

    'Tabelle G - Alle Wekte die dem Logger, egal welcher Art, zugeordnet sind
    Dim opcItemName As New ArrayList                                    ' Apwendungp, Bezeichnung des Item
    Dim OPCDBNrArrL As New ArrayList

    Dim OPCAusgabeWertArrL As New ArrayList             'Beide Arrayl; Wie eine Tabelle
    Dim OPCAusgabeWertArrLCopy As New ArrayList         'und die Spalte suchen, bzw. holen, die gefunden wurde.
    Dim OPCAusgabeWertArrLTB As New ArrayList
    Dim OPCAusgabeWertArrLCopyTB As New ArrayList
    Dim OPCAusgabeWertArrLSB As New ArrayList
    Dim OPCAusgabeWertArrLCopySB As New ArrayList

    ''' <summary>
    ''' VB array declarations give the upper index, so each of these holds 1001 strings, indexes 0
    ''' to 1000.
    ''' </summary>
    Dim OPCAusgabeTextArr(1000) As String
    Dim OPCAusgabeTextArrCopy(1000) As String


    Dim MussOPCDateienLöschenFlag As Boolean = False
    Dim MussOPCDateienLöschenFlagTB As Boolean = False
    Dim MussOPCDateienLöschenFlagSB As Boolean = False

    Dim OPCistTrueSBFlag As Boolean = False
    Dim InDBGeschriebenFlagTB As Boolean = False
    Dim AktuellAusgeleseneDateiTB As String = ""
    Dim InDBGeschriebenFlagMB As Boolean = False
    Dim AktuellAusgeleseneDateiMB As String = ""

    Dim QuelldateiVerschiebenGenehmigungTB As Boolean = False
    Dim QuelldateiVerschiebenGenehmigungMB As Boolean = False

    Dim ZeitsteuerungTB_Merker As Boolean = False
    Dim ZeitsteuerungMB_Merker As Boolean = False
    Dim ZeitsteuerungSB_Merker As Boolean = False

    Dim ZeitsteuerungVortagTB_Merker As Boolean = False
    Dim ZeitsteuerungVortagMB_Merker As Boolean = False
    Dim ZeitsteuerungVortagSB_Merker As Boolean = False
    Dim dblPausenZeitDauer As Double = 0.0

    Dim ListView1SperreFlag As Boolean = False

    Dim cbDLSchreibschutzAdminSTATUS As Boolean = False

    '---------------------------------------------------------------------------------------------------------
    Dim INIDatei As String = Application.StartupPath & "\LoggerConfig.ini"   'Name der INI-Datei:

    ''' <summary>
    ''' Stays empty until frmMain_Load stores the full path of BTBConfig.ini here.
    ''' </summary>
    Dim BTBINIDatei As String = ""

    ''' <summary>
    ''' Buffer that INI.iniR fills in frmMain_Load; its 4096 capacity is passed as the read limit.
    ''' </summary>
    Dim sb As New System.Text.StringBuilder(4096)
    Dim MyBool As Boolean = False
    Dim MyString As String = ""

    ''' <summary>
    ''' Separate from AktuBTB2, which is the name frmMain_Load resolves and checks.
    ''' </summary>
    Dim AktuBTB As String = ""

End Class
