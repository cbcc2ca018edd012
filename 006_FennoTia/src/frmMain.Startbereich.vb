' Main form startup and shutdown for a data logger that reads values from CSV, Access, Excel and
' OPC sources. The constructor reads the language setting from the registry and sets the culture
' before the designer builds the controls. Load then applies English captions through Res, finds
' the current operating log name, warns about a running instance and restores the saved window
' bounds. FormClosing does the reverse: it saves the window bounds, asks for confirmation and
' clears the active flags in the registry. Sprache is shared by all four methods, and the registry
' section "OPC" is written on close and read at the next load.
Imports System.IO
Imports System.Timers
Imports System.Runtime.InteropServices
Imports System.Text
Imports Microsoft.Win32
Imports System.Data.Odbc
Imports System.Data.OleDb
Imports System.ComponentModel
Imports System.Net.Mail
Imports OpcLabs.EasyOpc.DataAccess
Imports System.Data.SqlClient

Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

#Region "Deklarationen (privat)"
    ''' <summary>
    ''' Shown in the window title built in Load, for both languages.
    ''' </summary>
    Private LoggerVersion As String = "24.00"

    ''' <summary>
    ''' Language code read from the registry in the constructor; "e" selects English everywhere in
    ''' this class, and any other value leaves the German texts and culture.
    ''' </summary>
    Private Sprache As String = "d"
    ''' <summary>
    ''' Culture name read from the registry together with Sprache; the culture set in the
    ''' constructor is chosen from Sprache alone, not from this value.
    ''' </summary>
    Private Land As String = "de-DE"

    ''' <summary>
    ''' Per-target state is kept as separate copies for the TB, MB and SB suffixes, so each output
    ''' path keeps its own flags and lists.
    ''' </summary>
    Private AusgabeMBFlag As Boolean = False
    Private AusgabeTBFlag As Boolean = False
    Private AusgabeSBFlag As Boolean = False
    Private MultiStart_EndeFlag As Boolean = False

    Private ZielTB As String = ""

    ''' <summary>
    ''' Now is evaluated once, when the form instance is created, so both dates start at
    ''' construction time rather than at Load.
    ''' </summary>
    Private AusgabeDatumTB As Date = Now
    Private DatumFürVortagUndAktutagTB As Date = Now

    Private SchleifeExit As Boolean = False

    Private arrText4TB As New ArrayList
    Private Typcsv4 As String = ""

    Private bolNextAusgabeStartFlagTB As Boolean = False
    Private bolNextAusgabeStartFlagMB As Boolean = False
    Private bolNextAusgabeStartFlagSB As Boolean = False

    ''' <summary>
    ''' Declared Friend, unlike most fields here, so other code in the same assembly can read and
    ''' fill these lists.
    ''' </summary>
    Friend OPCServerArrL As New ArrayList
    Friend OPCItemArrL As New ArrayList
    Dim OPCItemArrL2 As New ArrayList
    Friend OPCUpdateRate As Integer = 1000
    Dim GesAnz As Integer = 0

    Dim OPC_LoggerNeustartErforderlich As Boolean = False

    Dim opcItemName As New ArrayList

    Dim OPCDBNrArrL As New ArrayList

    Dim OPCAusgabeWertArrL As New ArrayList
    Dim OPCAusgabeWertArrLCopy As New ArrayList

    Dim OPCAusgabeWertArrLTB As New ArrayList
    Dim OPCAusgabeWertArrLCopyTB As New ArrayList

    Dim OPCAusgabeWertArrLSB As New ArrayList
    Dim OPCAusgabeWertArrLCopySB As New ArrayList

    ''' <summary>
    ''' A VB upper bound of 500 gives 501 slots, indices 0 through 500, in both the array and its
    ''' copy.
    ''' </summary>
    Dim OPCAusgabeTextArr(500) As String
    Dim OPCAusgabeTextArrCopy(500) As String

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

    Dim dblPausenZeitDauer As Double = 0

    Dim ListView1SperreFlag As Boolean = False

    ''' <summary>
    ''' Built once at field initialisation from the start-up folder, so the file is expected next to
    ''' the executable.
    ''' </summary>
    Dim INIDatei As String = Application.StartupPath & "\LoggerConfig.ini"

    Dim ZugangAdmin As Boolean = True
    Dim cbDLSchreibschutzAdminSTATUS As Boolean = False

    ''' <summary>
    ''' Shared buffer: Load passes it, with its capacity of 4096, to the INI read and then takes the
    ''' result with ToString.
    ''' </summary>
    Dim sb As New StringBuilder(4096)

    Dim MyBool As Boolean = False
    ''' <summary>
    ''' IntPtr.Size is 8 only in a 64-bit process.
    ''' </summary>
    Dim is64BitProcess As Boolean = (IntPtr.Size = 8)
    ''' <summary>
    ''' A 64-bit process implies a 64-bit OS; OrElse calls InternalCheckIsWow64 only for a 32-bit
    ''' process.
    ''' </summary>
    Dim is64BitOperatingSystem As Boolean = is64BitProcess OrElse InternalCheckIsWow64()
#End Region


#Region "Startbereich"

    ''' <summary>
    ''' Initialisierungen beim Start 
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub New()
        ' Base Form construction has to come first, before any setting or culture work.
        MyBase.New()

        ' Defaults "d" and "de-DE" apply when the registry has no stored value, for example on the
        ' first start.
        Sprache = GetSetting("DALTETECBtNet", "frmMain", "Sprache", "d")
        Land = GetSetting("DALTETECBtNet", "frmMain", "Land", "de-DE")

        ' ChangeUICulture affects resource lookup and ChangeCulture affects date and number
        ' formatting; both are set before InitializeComponent so that controls are created under
        ' the chosen culture.
        If Sprache = "e" Then
            ' gb, eng  ,  de, ger
            My.Application.ChangeUICulture("en-GB")
            My.Application.ChangeCulture("en-GB")
        Else
            My.Application.ChangeUICulture("de-DE")
            My.Application.ChangeCulture("de-DE")
        End If
        ' This call is required by the Windows Form Designer.
        InitializeComponent()
        ' Add any initialization after the InitializeComponent() call.
    End Sub

    ''' <summary>
    ''' Beschriftungen und Hinweise auf Englisch setzen, wenn Englisch gewählt ist
    ''' </summary>
    ''' <remarks></remarks>
    Sub Res()
        ' Runs only for English; German captions are left as set in the designer, so this method
        ' changes nothing when Sprache is not "e".
        If Sprache = "e" Then
            Label3.Text = "Operating log"
            Label2.Text = "Hook enabled = Data transfer ON" + vbNewLine + "Hook disabled = Data transfer OFF"
            Label23.Text = "Datalogger"
            Label24.Text = "This module searches data sources and stores the " + vbNewLine + "obtained data in the Operating log."
            ' Pages are renamed by index in designer order; this needs at least seven pages and
            ' must run before the removal below, which shifts the later indices.
            TabControl6.TabPages.Item(0).Text = "Text file (csv)"
            TabControl6.TabPages.Item(1).Text = "Database"
            TabControl6.TabPages.Item(2).Text = "MS-Excel"
            TabControl6.TabPages.Item(3).Text = "OPC"
            TabControl6.TabPages.Item(4).Text = ">> Output"
            TabControl6.TabPages.Item(5).Text = "Help"
            TabControl6.TabPages.Item(6).Text = "Settings"

            ' Removes the OPC page entirely in English mode, so its controls are not reachable
            ' there.
            TabControl6.TabPages.Remove(Me.TabOPC)

            Label1.Text = "Type"
            Label5.Text = "Target"
            Label21.Text = "Data separator"
            Label4.Text = "File path to the source folder or to the source files"
            RBQuelleGleich.Text = "Source file always has the same file name (eg. output.csv)"
            ToolTip1.SetToolTip(RBQuelleGleich, "The source file always has the same file name.")
            RBQuelleNeueste.Text = "Source file is the newest file in folder (file date)"
            ToolTip1.SetToolTip(RBQuelleNeueste, "The source file is the latest file (date) in the specified folder." + vbNewLine + "Other files are ignored.")
            RBQuelleMitDatum.Text = "Source file contains the date in the file name (file identifier (ID) required)"
            ToolTip1.SetToolTip(RBQuelleMitDatum, "The source file has the file date in the file name. Are any of the" + vbNewLine + "files in the folder, the matching file is automatically" + vbNewLine + "determined in the folder.")
            Label8.Text = "File identifier (ID)"
            Label7.Text = "The 'File ID' is required, if the date" + vbNewLine + "is included in some form in the file name" + vbNewLine + "and be used for data collection."
            ' Worked example from the tooltip: 'TB16.05.2014' has twelve characters and matches
            ' the twelve-character ID xxddxmmxyyyy, with x for T, B and each dot, dd for 16, mm
            ' for 05 and yyyy for 2014. Label7 and Label8 get the same text.
            ToolTip1.SetToolTip(Label7, "Examples of the file identifier" + vbNewLine + "-----------------------------" + vbNewLine + "Days file: " + vbNewLine + "Filename = 'TB16.05.2014.csv' (for 16.May 2014)" + vbNewLine + "-> input = xxddxmmxyyyy" + vbNewLine + vbNewLine + "Monthly file: " + vbNewLine + "Filename = 'mr0514.csv' (for May 2014) " + vbNewLine + "-> input = xxmmyy ")
            ToolTip1.SetToolTip(Label8, "Examples of the file identifier" + vbNewLine + "-----------------------------" + vbNewLine + "Days file: " + vbNewLine + "Filename = 'TB16.05.2014.csv' (for 16.May 2014)" + vbNewLine + "-> input = xxddxmmxyyyy" + vbNewLine + vbNewLine + "Monthly file: " + vbNewLine + "Filename = 'mr0514.csv' (for May 2014) " + vbNewLine + "-> input = xxmmyy ")
            ToolTip1.SetToolTip(GroupBoxDateiname, "")
            Label90.Text = "Indicators file ID"
            ' The two-digit rule keeps each marker at a fixed width, so positions in the ID line
            ' up with the characters of the file name.
            ToolTip1.SetToolTip(Label90, "Note:" + vbNewLine + "Daily and monthly numbers must always be 2 digits. (e.g. 09)" + vbNewLine + "Year numbers must be 2 digits or 4 digits. (for example, 15 or 2015)")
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
            ToolTip1.SetToolTip(Button24, "Copy parameter settings." + vbNewLine + "Then, these can be transferred to another parameter.")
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

            Label14.Text = "Type"
            Label32.Text = "Target"
            Label33.Text = "OPC Server name"
            Label35.Text = "Access path (item name)"
            Label44.Text = "Connect to Server"
            GroupBox4.Text = "Output options"
            RBOPCmomentan.Text = "Current value"
            RBOPCmin.Text = "Min value"
            RBOPCmittel.Text = "Average"
            RBOPCmax.Text = "Max value"
            RBOPCsum.Text = "Sum"
            Label36.Text = "Item raw value"
            Label45.Text = "Output value"
            lbInfo.Text = "-"
            GroupBox11.Text = "Correction options"
            Label46.Text = "Result x factor"
            ckNegIstNull.Text = "Output value lower"
            Label38.Text = "Recorded OPC item raw values ..."

            'Zeitsteuerung
            TabControl1.TabPages(0).Text = "Time control"
            Label29.Text = "Transmission of the measured values in the operating log"
            RBAlleParameter.Text = "Read out of all parameters with activated hooks."
            RBEinParameter.Text = "Read out a single parameter."
            Label64.Text = "Start time - (reading the source data)"
            RBUhrzeit.Text = "At                         clock"
            RBAlleMinuten.Text = "Every                  minutes"
            ButtonSofort.Text = "Start reading immediately"
            CBWertÜberschreiben.Text = "Overwrite the existing value in the operating log"
            Label61.Text = "Date of storage in the operating log"
            CBAufVortag.Text = "Setting the storage date on the previous day" + vbNewLine + "(Only active when timecontrol is on)"
            cbAbDatumEinlesen.Text = "Data import from that date until today"

            ToolTip1.SetToolTip(CBZeitsteuerung, "Time control OFF" + vbNewLine + "Import the source data will only manually" + vbNewLine + "Time control ON " + vbNewLine + "Import the source data is automatically at start time")
            ToolTip1.SetToolTip(RBAlleParameter, "")
            ToolTip1.SetToolTip(RBEinParameter, "")
            ToolTip1.SetToolTip(Label64, "Time control is enabled (On)." + vbNewLine + "The reading of the source data is started automatically at a preset time.")
            ToolTip1.SetToolTip(Label61, "The captured data are stored in the monthly report, on the day, where the date is set. ")
            ToolTip1.SetToolTip(CBWertÜberschreiben, "Watch Out! Already existing values in the operating log" + vbNewLine + "are overwritten without prompting.")
            ToolTip1.SetToolTip(CBEinParameter, "")


            'info 
            Label47.Text = "Type"
            Label59.Text = "Please choose a topic from the list."
            Label60.Text = "The source file must be updated daily by " + vbNewLine + "the process control system, and are stored " + vbNewLine + "in an unchanging folder on the hard disk."

            'Tutorials
            GroupBox14.Visible = False
            ' This group is also hidden in English mode, so only its caption is translated here.
            GroupBox14.Text = "Tutorials"
            Label62.Text = "Import of external data"
            Label63.Text = "Setting the OPC connection"

            'Logger starten
            GroupBox13.Text = "Data Logger Boot Options"
            GroupBox3.Text = "Functions are performed after a delay of 10 s."
            cbLoggerBeimStartAuslesen.Text = "Read source data immediately after the start of the data logger."
            cbLoggerBeimStartAuslesenTB.Text = "Read source data of Daily Report immediately after the start of the data logger."
            cbLoggerBeimStartAuslesenSB.Text = "Read source data immediately after the start of the data logger."
            cbLoggerNachAuslesenBeenden.Text = "Exit the data logger after reading the source data."

            'OPC: Logger starten
            GroupBox15.Visible = False
            ' Hidden in English mode, just like the tutorials group.
            GroupBox15.Text = "OPC startup options"
            cbOPCAutostart.Text = "Automatically restore active OPC connections " + vbNewLine + "when the data logger is started."

            'Initialisieren Starten
            GroupBox16.Text = "Restoring factory defaults."
            Button3.Text = "Reset..."
            Label31.Text = "Watch Out!" + vbNewLine + "All data logger settings from the selected" + vbNewLine + "Operations log will be deleted and reset."


        End If
    End Sub


    ''' <summary>
    ''' Beendigung vorbereiten - Daten sichern
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub frmMain_FormClosing(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing

        ' Name of the operating log selected in the list at closing time, which can differ from
        ' the name Load read from the INI file.
        Dim strBTB As String
        Dim AppPath As String

        'Fenster speichern
        If Me.WindowState <> FormWindowState.Minimized Then
            ' Nothing is stored while minimized, so the last normal or maximized state survives.
            ' When maximized, only Max is written, so the earlier Left, Top, Width and Height stay
            ' stored for a later normal start.
            If WindowState = FormWindowState.Maximized Then
                SaveSetting("DALTETECBtNet", "OPC", "Max", CStr(1))
            Else
                ' These four values are written as integer strings, matching the CInt reads in
                ' Load.
                SaveSetting("DALTETECBtNet", "OPC", "Max", CStr(0))
                SaveSetting("DALTETECBtNet", "OPC", "Left", CStr(Me.Left))
                SaveSetting("DALTETECBtNet", "OPC", "Top", CStr(Me.Top))
                SaveSetting("DALTETECBtNet", "OPC", "Width", CStr(Me.Width))
                SaveSetting("DALTETECBtNet", "OPC", "Height", CStr(Me.Height))
            End If
        End If


        AppPath = System.Windows.Forms.Application.ExecutablePath
        ' Appending "" turns a missing selection (Nothing) into an empty string, so the later
        ' comparison with "" works.
        strBTB = lbBTB.SelectedItem & ""

        ' The executable path is stored on every close attempt, even if the user then cancels.
        SaveSetting("DALTETECBtNet", "OPC", "_DatenloggerPath", AppPath)

        ' The question appears only when both checkboxes are unchecked; either one skips it and
        ' closing goes ahead.
        If cbLoggerKeinHinweisBeimBeenden.Checked = False Then
            If cbLoggerNachAuslesenBeenden.Checked = False Then

                'Abfrage
                If Sprache = "e" Then
                    If MsgBoxResult.No = MsgBox("After completion of the data logger " + vbNewLine + "automatic data no longer for the operating log will be provided! " + vbNewLine + "Do you want to quit?", MsgBoxStyle.YesNo + MsgBoxStyle.Question + MsgBoxStyle.DefaultButton2, "Operating log NG") Then
                        ' DefaultButton2 makes No the default answer, so pressing Enter keeps the
                        ' form open; cancelling also skips the registry resets below.
                        e.Cancel = True
                    End If
                Else
                    If MsgBoxResult.No = MsgBox("Nach dem Beenden des Datenloggers werden keine automatischen " + vbNewLine + "Daten mehr für das Betriebstagebuch zur Verfügung gestellt!" + vbNewLine + vbNewLine + "Möchten Sie wirklich beenden?", MsgBoxStyle.YesNo + MsgBoxStyle.Question + MsgBoxStyle.DefaultButton2, "Sicherheitsabfrage") Then
                        e.Cancel = True
                    End If
                End If

            End If

        End If

        ' The resets run only when the close really goes ahead.
        If Not e.Cancel Then
            If strBTB <> "" Then
                ' Clearing the flags in the section of the selected log tells a later start that
                ' no logger is active for it.
                SaveSetting("DALTETECBtNet", strBTB, "_LoggerIstAktiv", CStr(False))
                SaveSetting("DALTETECBtNet", strBTB, "_LoggerIstAktivImTray", CStr(False))
            End If
            ' Both switches are reset to "0" whatever log is selected.
            SaveSetting("DALTETECBtNet", "frmMain", "LoggerEinAus", "0")
            SaveSetting("DALTETECBtNet", "frmMain", "LoggerOPCEinAus", "0")
        End If

        Exit Sub

    End Sub

    ''' <summary>
    ''' Module laden, Initialisierung und Einstellungen vornehmen
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub frmMain_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load

        'Titeltext
        Res()

        Dim bolLoggerNG_IstAktiv As Boolean = False
        Dim SaveWindowState As String


        ' Appending a separator and taking GetDirectoryName gives the start-up folder itself:
        ' "C:\App" becomes "C:\App\" and then "C:\App" again.
        Dim UpperPath As String = System.IO.Path.GetDirectoryName(System.Windows.Forms.Application.StartupPath & "\")

        Dim SaveDatenLoggerPath As String

        SaveDatenLoggerPath = UpperPath & "\LoggerStartBTB.ini"

        'Auslesen des aktuellen Namens des Betriebstagebuches aus der INI-Datei
        AktuBTB2 = ""
        ' The value is read through the shared sb buffer with its capacity as the size; if the INI
        ' has no entry, the registry value "AktuBTB" is used as the fallback.
        INI.iniR("AktuBTBName", "AktuBTBName", AktuBTB2, sb, sb.Capacity, SaveDatenLoggerPath)
        AktuBTB2 = sb.ToString
        If AktuBTB2 = "" Then
            AktuBTB2 = GetSetting("DALTETECBtNet", "frmMain", "AktuBTB", "")
        End If

        ' The result of IsAppRunning is written to the registry section of the current operating
        ' log in both branches when a name is known, before the user is asked anything.
        If Not IsAppRunning(My.Application.Info.DirectoryPath & "\" & My.Application.Info.AssemblyName, True, eActionState.DoNothing) Then
            bolLoggerNG_IstAktiv = False
            If AktuBTB2 <> "" Then SaveSetting("DALTETECBtNet", AktuBTB2, "_LoggerIstAktiv", CStr(False))
        Else
            bolLoggerNG_IstAktiv = True
            If AktuBTB2 <> "" Then SaveSetting("DALTETECBtNet", AktuBTB2, "_LoggerIstAktiv", CStr(True))
        End If

        ' If another instance is found, No (also the default button) stops this process with End,
        ' which ends it at once without raising FormClosing, so the active flag just written stays
        ' set.
        If bolLoggerNG_IstAktiv Then
            If Sprache = "e" Then
                If MsgBoxResult.No = MsgBox("The data logger for the operating log  " + vbNewLine + "'" + AktuBTB2 + "'" + vbNewLine + "is already active. Please use this instance. " + vbNewLine + "Open a new instance anyway?", _
                                             MsgBoxStyle.YesNo + MsgBoxStyle.Question + MsgBoxStyle.DefaultButton2, "Operating log NG") Then
                    End
                End If
            Else
                If MsgBoxResult.No = MsgBox("Der Datenlogger für das Betriebstagebuch " + vbNewLine + "'" + AktuBTB2 + "'" + vbNewLine + "ist bereits aktiv. Bitte nutzen Sie diese Instanz. " + vbNewLine + "Neue Instanz trotzdem öffnen?", _
                                            MsgBoxStyle.YesNo + MsgBoxStyle.Question + MsgBoxStyle.DefaultButton2) Then
                    End
                End If
            End If
        End If

        ' Windowstate, Textlength anpassungen
        ' Size Werte einlesen
        SaveWindowState = GetSetting("DALTETECBtNet", "OPC", "Max", CStr(0))
        ' "1" restores a maximized window. Otherwise the bounds are read with the defaults 10, 10,
        ' 800 and 600 when nothing was saved.
        If SaveWindowState = "1" Then
            Me.WindowState = FormWindowState.Maximized
        Else
            Me.Left = CInt(GetSetting("DALTETECBtNet", "OPC", "Left", CStr(10)))
            Me.Top = CInt(GetSetting("DALTETECBtNet", "OPC", "Top", CStr(10)))
            Me.Width = CInt(GetSetting("DALTETECBtNet", "OPC", "Width", CStr(800)))
            Me.Height = CInt(GetSetting("DALTETECBtNet", "OPC", "Height", CStr(600)))
        End If

        If Sprache = "e" Then
            Me.Text = "DALTETEC Datalogger Version " & LoggerVersion & " -   for Rentetix DALTETEC Operating log NG"
        Else
            Me.Text = "DALTETEC Datenlogger Version " & LoggerVersion & " -   für das Rentetix DALTETEC Betriebstagebuch NG"
        End If

        ' MaxLength limits only what the user types; text assigned in code is not cut to these
        ' lengths.
        Me.txBemerkungen.MaxLength = 249
        Me.txtItemName.MaxLength = 199
        Me.txtServerName.MaxLength = 199
        Me.txtQuellpfad_CSV.MaxLength = 249
        Me.txtQuellpfad_MDB.MaxLength = 249
        Me.txtQuellpfad_XLS.MaxLength = 249

        'Skalierungspecing
        Me.AutoScaleMode = Windows.Forms.AutoScaleMode.Inherit

        'Startflagg auf True
        StartFlag = True
        ' These flags get their start values here, before the registry timer is started on the
        ' last line.
        btnConnectFlag = False

        OpcAktivFlag = False

        ' Started last, after Res, the instance check and the window restore are done.
        TimerLoggerEinAusInRegistry.Start()

    End Sub

    Private Sub frmMain_LostFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.LostFocus
    End Sub
#End Region

End Class
