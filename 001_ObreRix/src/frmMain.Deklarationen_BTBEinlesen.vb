' Sets up the main form's startup state: the constructor chooses the UI language from saved
' settings or the thread's culture, and BTBEinlesen fills the two plant combo boxes with the
' operating logs that may be opened. BTBEinlesen takes one of two paths. If the OpenLiz INI file
' exists, it loads a single log from it. Otherwise it restores empty registry license slots from
' the backup INI and then reads up to 21 registry slots into the parallel Arr* arrays. Both paths
' check that the database files exist, clear registry paths that point nowhere, and run a one-time
' database repair through frmErstellen when the stored update number differs from
' DBAktualisierungsNr.
Option Explicit On
Option Infer Off
Imports System.Windows
Imports System.ComponentModel
Imports System.Runtime.InteropServices
Imports System.Threading
Imports System
Imports System.Text
Imports System.Security.Permissions
Imports System.Runtime.CompilerServices
Imports System.Data.Odbc
Imports System.Data.OleDb
Imports System.Windows.Forms

Imports Microsoft
Imports Microsoft.VisualBasic
Imports Microsoft.Win32 

Imports System.IO
Imports ADODB
Imports ADOX

Imports JRO

Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

#Region " Version and Configuration"

    Public VersionsNr As String = "25.07"

    ''' <summary>
    ''' Compared with each plant's registry value "DBupdateMachen". When they differ, the repair
    ''' runs once and this number is stored, so raising it makes every plant repair once more on its
    ''' next load.
    ''' </summary>
    Dim DBAktualisierungsNr As Integer = 33
    Public PflegeNummer As String = ""
    Public PflegeNummerKurz As String = ""

    Public ArchivPfadJahr As String = ""

    Public ArchivPfadZuDatenbank As String = ""
    Public ArchivAnlagenName As String = ""
    Public ArchivPfad As String = ""
    Public AnlagenName As String = ""

#End Region

#Region "Declarations"

    Public StartSeitenMenuBericht As String = ""

    ''' <summary>
    ''' Created with the form instance, before the constructor body runs. The file is opened in
    ''' append mode (True) with Unicode encoding and stays open while the form exists, so a locked
    ''' or unwritable startup folder makes construction of the form throw.
    ''' </summary>
    Public swErrorDatei As New StreamWriter(Application.StartupPath & "\ErrorLogDatei.txt", True, System.Text.Encoding.Unicode)

    Dim Web As New System.Net.WebClient
    Public AufUpdatePruefenFertig As Boolean = False

    ''' <summary>
    ''' These defaults are replaced in the constructor by saved or detected values.
    ''' </summary>
    Public Sprache As String = "d"
    Public Land As String = "de-DE"
    Public SchriftGr As Integer = 9
    Public ErsterStartDerDemoFlag As Boolean = False
    Public UMSVersion As String = "False"
    Public ÄnderungenAnzeigenFlag As Boolean = False
    ''' <summary>
    ''' Parallel arrays indexed by license slot, with indexes 0 to 30. BTBEinlesen fills slots 0 to
    ''' 20, and one index refers to the same log in every array.
    ''' </summary>
    Public ArrNameAnlage(30) As String
    Public ArrBTBtyp(30) As String
    Public ArrLizenzNr(30) As String
    Public ArrDBPfad(30) As String
    Public ArrDBPfadTB(30) As String
    Public ArrUMSVersion(30) As String

    Public ZugangAdmin As Boolean = True
    Public ZugangBenTag As Boolean = False
    Public ZugangBenWK As Boolean = False
    Public ZugangNurLesen As Boolean = False
    Public BTBgesperrt As Boolean = True

    Public PasswortZugangAbgebrochen As Boolean = False

    ''' <summary>
    ''' All three INI files are expected next to the executable. Whether BTBOpenLiz.ini exists
    ''' decides which path BTBEinlesen takes.
    ''' </summary>
    Public INIDatei As String = Application.StartupPath & "\BTBConfig.ini"
    Public INILizenzDatei As String = Application.StartupPath & "\LizenzBackup.ini"
    Public INIOpenLizDatei As String = Application.StartupPath & "\BTBOpenLiz.ini"
    Dim boolOPENLiz As Boolean = False
#End Region

#Region "Unused Code"

    Dim MyBool As Boolean = False
    Dim MyString As String = ""
    Dim MyStringIcon As String = ""
    Dim MySchriftGr As String = ""
    Dim sb As New StringBuilder(4096)

#End Region

    Dim intKeinBTBgewähltAnzahl As Integer = 0

    Public StartMenuSichtbar As Boolean = True
    Public frmModuleStartModul As String = ""
    Public LizenzierungsQuelle As String = ""
    Dim WakaInfo As Boolean = False
    Dim PlanerInfo As Boolean = False
    Dim UpdateInfo As Boolean = False

    Public Sub New()
        ' GetSetting returns the given default "" when nothing has been saved, and the block below
        ' treats that as the first start.
        Sprache = GetSetting("DALTETECBtNet", "frmMain", "Sprache", "")
        Land = GetSetting("DALTETECBtNet", "frmMain", "Land", "")

        Dim KulturName As String
        If Sprache = "" Then
            KulturName = System.Threading.Thread.CurrentThread.CurrentCulture.EnglishName
            ' A culture whose English name contains "English", such as "English (United States)",
            ' gets English with en-GB. Every other culture falls back to German. Both values are
            ' saved, so later starts skip this detection.
            If KulturName.Contains("English") Or KulturName.Contains("english") Then
                Sprache = "e"
                Land = "en-GB"
                SaveSetting("DALTETECBtNet", "frmMain", "Sprache", Sprache)
                SaveSetting("DALTETECBtNet", "frmMain", "Land", Land)
            Else
                Sprache = "d"
                Land = "de-DE"
                SaveSetting("DALTETECBtNet", "frmMain", "Sprache", Sprache)
                SaveSetting("DALTETECBtNet", "frmMain", "Land", Land)
            End If
        End If

        ' Only Sprache decides here; a stored Land is not used. The cultures are switched before
        ' InitializeComponent, so localized form resources load in the chosen language. Any value
        ' other than "e" selects de-DE.
        If Sprache = "e" Then
            My.Application.ChangeUICulture("en-GB")
            My.Application.ChangeCulture("en-GB")
        Else
            My.Application.ChangeUICulture("de-DE")
            My.Application.ChangeCulture("de-DE")
        End If

        InitializeComponent()
    End Sub

#Region "BTB auswählen"

    ''' <summary>
    ''' Rebuilds the plant lists and leaves NameAnlage, BTBtyp and LizenzNr set to the chosen log.
    ''' The combo box change handler is detached while the lists are rebuilt, so filling them does
    ''' not fire selection logic.
    ''' </summary>
    Public Sub BTBEinlesen()
        '                                                                           Programmhistorie:
        ' 17.09.07     Die Betriebstagebücher jetzt aus der BTBOpenLiz.ini einlesen.
        Dim NameAktuBTB As String
        Dim Anzahl As Integer
        Dim strBTBOPC As String
        Dim DBPfadTB As String
        Dim lngCounter As Integer
        Dim MyString As String = ""
        DBPfadTB = ""
        Dim strUMSVersion As String = "False"
        Dim blnRechteOK As Boolean = False
        Dim strTestFile As String = ""
        Dim BTBOPCFileOLiz As String = ""
        Dim BTBtypFileOLiz As String = ""
        Dim DBPfadFileOLiz As String = ""
        Dim DBPfadTBFileOLiz As String = ""
        Dim NameAnlageFileOLiz As String = ""
        Dim LizenzNrFileOLiz As String = ""
        Dim UMSVersionFileOLiz As String = ""

        ' The buffer's capacity is passed as the read length. One buffer serves every read, so
        ' each value is taken with ToString right after its read, before the next read overwrites
        ' it.
        Dim sb As New System.Text.StringBuilder(4096)
        Dim OLizfile As New System.IO.FileInfo(INIOpenLizDatei)

        If OLizfile.Exists = True Then

            '                                  section,    schlüssel,    wert,    stringbuilder, Kapazität, Dateiname
            INI.iniR("OpenLiz1", "NameAnlage", "", sb, sb.Capacity, INIOpenLizDatei)
            NameAnlageFileOLiz = sb.ToString

            ' The type is read from key "BTBtyp2", while the registry stores it under "BTBtyp".
            INI.iniR("OpenLiz1", "BTBtyp2", "", sb, sb.Capacity, INIOpenLizDatei)
            BTBtypFileOLiz = sb.ToString

            INI.iniR("OpenLiz1", "DBPfad", "", sb, sb.Capacity, INIOpenLizDatei)
            DBPfadFileOLiz = sb.ToString

            INI.iniR("OpenLiz1", "DBPfadTB", "", sb, sb.Capacity, INIOpenLizDatei)
            DBPfadTBFileOLiz = sb.ToString


            ' Plant types written as text in the INI are replaced by the numeric codes 121 and
            ' 221. Any other value, including one already numeric, is kept as read.
            If BTBtypFileOLiz = "Kläranlage" Then
                BTBtypFileOLiz = "121"
            ElseIf BTBtypFileOLiz = "Wasserwerk" Then
                BTBtypFileOLiz = "221"
            End If



            ' All four values must be non-empty. Otherwise nothing in this branch runs: the lists
            ' are not cleared, the handler is left as it is, and the backup-license path is not
            ' taken either.
            If NameAnlageFileOLiz <> "" And BTBtypFileOLiz <> "" _
            And DBPfadFileOLiz <> "" And DBPfadTBFileOLiz <> "" Then

                NameAnlage = NameAnlageFileOLiz
                BTBtyp = BTBtypFileOLiz
                PfadZurDB = DBPfadFileOLiz
                DBPfadTB = DBPfadTBFileOLiz

                ' Mirrors the INI entries into registry section OpenLiz1. BTBOPC receives the
                ' plant name.
                SaveSetting("DALTETECBtNet", "OpenLiz1", "NameAnlage", NameAnlage)
                SaveSetting("DALTETECBtNet", "OpenLiz1", "BTBOPC", NameAnlage)
                SaveSetting("DALTETECBtNet", "OpenLiz1", "BTBtyp", BTBtyp)
                SaveSetting("DALTETECBtNet", "OpenLiz1", "DBPfad", PfadZurDB)
                SaveSetting("DALTETECBtNet", "OpenLiz1", "DBPfadTB", DBPfadTB)

                ' Only slot 0 of the arrays is used on this path, and "OpenLiz1" stands in the
                ' license-number slot. lngCounter has not been assigned yet, so it is 0 and the
                ' UMSVersion entry also lands in slot 0.
                ArrNameAnlage(0) = NameAnlage
                ArrBTBtyp(0) = BTBtyp
                ArrDBPfad(0) = PfadZurDB
                ArrDBPfadTB(0) = DBPfadTB
                ArrLizenzNr(0) = "OpenLiz1"
                ArrUMSVersion(lngCounter) = "False"

                ' The first path that sets the licensing source keeps it. Later calls leave a
                ' non-empty value unchanged.
                If LizenzierungsQuelle = "" Then
                    LizenzierungsQuelle = "BTBOpenLiz.ini"
                End If

                ' Clearing the items and setting Text could raise SelectedIndexChanged, so the
                ' handler is removed first and the box is hidden during the rebuild.
                RemoveHandler Me.cbMainAnlage.SelectedIndexChanged, AddressOf cbMainAnlage_SelectedIndexChanged
                Me.cbMainAnlage.Visible = False

                Me.cbMainAnlage.Items.Clear()
                Me.cbMenuSeite.Items.Clear()


                ' Already guaranteed non-empty by the check above. The log is added to the lists
                ' only when its main database file exists.
                If PfadZurDB <> "" Then '  nur wenn der DBpfad eingetragen ist, prüfen ob die DB da ist
                    Dim DbPfadFile As New System.IO.FileInfo(PfadZurDB)

                    If DbPfadFile.Exists = False Then
                        Beep()
                        If Sprache = "e" Then
                            MsgBox("No database was found for the selected Operating log !  " & NameAnlage & "'" & ControlChars.NewLine & ControlChars.NewLine & _
                                    "Solution to this problem:" & ControlChars.NewLine & _
                                    "Open the module 'log settings, licensing'." & ControlChars.NewLine & _
                                    "Search the database and connect them again with your license.", MsgBoxStyle.Critical, "Database error")
                        Else
                            MsgBox("Für das ausgewählte Betriebstagebuch '" & NameAnlage & "'" & ControlChars.NewLine & _
                                    "wurde keine Datenbank gefunden." & ControlChars.NewLine & ControlChars.NewLine & _
                                    "Lösung zu diesem Problem:" & ControlChars.NewLine & _
                                    "Kontrollieren Sie den Pfad zur Datenbank in der Datei 'BTBOpenLiz.ini'", MsgBoxStyle.Critical, "Datenbankfehler")
                        End If

                        ' Only the registry copy is cleared. The INI keeps its path, so the next
                        ' start reads it again, writes it back, and shows the same message.
                        SaveSetting("DALTETECBtNet", "OpenLiz1", "DBPfad", "")
                    Else
                        ' die DB ist vorhanden
                        ' BTB nur einlesen, wenn lizenziert
                        If NameAnlage <> "" Then
                            ' Selects the single log in both boxes right away. This path does not
                            ' compare against the last selected log.
                            Anzahl = Anzahl + 1
                            Me.cbMainAnlage.Items.Add(NameAnlage)
                            Me.cbMainAnlage.Text = NameAnlage
                            Me.cbMenuSeite.Items.Add(NameAnlage)
                            Me.cbMenuSeite.Text = NameAnlage
                        End If

                    End If
                End If ' Ende Db Pfad feblt, 

                ' Checked separately from the main database. A missing daily-report file only
                ' warns and clears the registry value; the log stays in the lists.
                If DBPfadTB <> "" Then '  nur wenn der DBpfad eingetragen ist, prüfen ob die TB vorhanden ist
                    Dim DbPfadTBFile As New System.IO.FileInfo(DBPfadTB)
                    If DbPfadTBFile.Exists = False Then
                        Beep()
                        If Sprache = "e" Then
                            MsgBox("No daily report database was found for the selected Operating log !  " & NameAnlage & "'" & ControlChars.NewLine & ControlChars.NewLine & _
                                    "Solution to this problem:" & ControlChars.NewLine & _
                                    "Open the module 'log settings, licensing'." & ControlChars.NewLine & _
                                    "Search the database and connect them again with your license.", MsgBoxStyle.Critical, "Database error")
                        Else
                            MsgBox("Für das ausgewählte Betriebstagebuch '" & NameAnlage & "'" & ControlChars.NewLine & _
                                    "wurde keine Tagesbericht-Datenbank gefunden." & ControlChars.NewLine & ControlChars.NewLine & _
                                    "Lösung zu diesem Problem:" & ControlChars.NewLine & _
                                    "Kontrollieren Sie den Pfad zur Tagesbericht-Datenbank in der Datei 'BTBOpenLiz.ini'", MsgBoxStyle.Critical, "Datenbankfehler")
                        End If ' Sprache e or d
                        SaveSetting("DALTETECBtNet", "OpenLiz1", "DBPfadTB", "")
                    End If
                End If

                '+++ DB Optimieren ---------------------------------------------------------------------------

                Try

                    If NameAnlage <> "" Then
                        ' The default "1" differs from 33, so a plant with no stored value repairs
                        ' on its first load. Example: stored "32" with current 33 runs the repair
                        ' and stores "33". A non-numeric stored value is never overwritten, so
                        ' that plant skips the repair on every start.
                        MussEinmalOptionenladen = GetSetting("DALTETECBtNet", NameAnlage, "DBupdateMachen", "1")

                        If IsNumeric(MussEinmalOptionenladen) = True Then
                            If CInt(MussEinmalOptionenladen) <> DBAktualisierungsNr Then
                                ' The new number is stored before the repair runs. A repair that
                                ' throws is swallowed by the empty Catch and is not retried on
                                ' later starts.
                                SaveSetting("DALTETECBtNet", NameAnlage, "DBupdateMachen", DBAktualisierungsNr.ToString)

                                ' Tabellenfelder optimieren
                                frmErstellen.Left = frmErstellen.Left - 20000
                                ' The form is moved 20000 pixels off-screen, then shown and
                                ' hidden, so its window and load code run without being seen. It
                                ' is moved back before OptionenEinlesen and DBreparieren are
                                ' called on it.
                                frmErstellen.Show()
                                frmErstellen.Hide()
                                frmErstellen.Left = frmErstellen.Left + 20000
                                frmErstellen.OptionenEinlesen()
                                frmErstellen.DBreparieren()
                                frmErstellen.Close()

                            End If   'If CInt(MussEinmalOptionenladen) <> DBAktualisierungsNr Then '--- DB reparieren
                        End If   'If Isnumeric(MussEinmalOptionenladen)=true Then
                    End If ' aktueller BTB <> "" und Hauptdatenbank und Tagesberichtdatenbank sind vorhanden 

                Catch ex As Exception
                End Try

                ' The handler is reattached only after the items and Text are final.
                Me.cbMainAnlage.Visible = True

                AddHandler Me.cbMainAnlage.SelectedIndexChanged, AddressOf cbMainAnlage_SelectedIndexChanged

            End If


        Else
            Try
                ' Removes registry entries left by an earlier OpenLiz start. DeleteSetting throws
                ' when the section does not exist, hence the empty Catch.
                DeleteSetting("DALTETECBtNet", "OpenLiz1")
            Catch ex As Exception
            End Try


            Dim LizenzSb As New StringBuilder(4096)
            Dim Lizdateifile As New System.IO.FileInfo(INILizenzDatei)

            ' Restores license slots 1 to 20 from the backup INI. Slot 0 is not restored here,
            ' although the listing loop below reads it.
            If Lizdateifile.Exists = True Then
                '               Eine Lizenziert- Datei ist vorhanden (!!!)

                ' Hier die Backup Lizenzdatei laden.
                For lngCounter = 1 To 20   ' Hier alle möglichen BTB lesen

                    '            Sektion-Name              Schlüssel    Wert    , Vorgabe
                    strBTBOPC = GetSetting("DALTETECBtNet", "Liz" & lngCounter, "BTBOPC", "")
                    ' Only LizenzNr is compared below. The other values read here are overwritten
                    ' when the lists are built.
                    BTBtyp = GetSetting("DALTETECBtNet", "Liz" & lngCounter, "BTBtyp", "")
                    PfadZurDB = GetSetting("DALTETECBtNet", "Liz" & lngCounter, "DBPfad", "")
                    DBPfadTB = GetSetting("DALTETECBtNet", "Liz" & lngCounter, "DBPfadTB", "")
                    NameAnlage = GetSetting("DALTETECBtNet", "Liz" & lngCounter, "NameAnlage", "")
                    LizenzNr = GetSetting("DALTETECBtNet", "Liz" & lngCounter, "LizenzNr", "")
                    strUMSVersion = GetSetting("DALTETECBtNet", "Liz" & lngCounter, "UMSVersion", "False")

                    '                                  section,    schlüssel,    wert,    stringbuilder, Kapazität, Dateiname
                    INI.iniR("Liz" & lngCounter, "BTBOPC", "", LizenzSb, LizenzSb.Capacity, INILizenzDatei)
                    BTBOPCFileOLiz = LizenzSb.ToString

                    INI.iniR("Liz" & lngCounter, "BTBtyp2", "", LizenzSb, LizenzSb.Capacity, INILizenzDatei)
                    BTBtypFileOLiz = LizenzSb.ToString

                    INI.iniR("Liz" & lngCounter, "DBPfad", "", LizenzSb, LizenzSb.Capacity, INILizenzDatei)
                    DBPfadFileOLiz = LizenzSb.ToString

                    INI.iniR("Liz" & lngCounter, "DBPfadTB", "", LizenzSb, LizenzSb.Capacity, INILizenzDatei)
                    DBPfadTBFileOLiz = LizenzSb.ToString

                    INI.iniR("Liz" & lngCounter, "NameAnlage", "", LizenzSb, LizenzSb.Capacity, INILizenzDatei)
                    NameAnlageFileOLiz = LizenzSb.ToString

                    INI.iniR("Liz" & lngCounter, "LizenzNr", "", LizenzSb, LizenzSb.Capacity, INILizenzDatei)
                    LizenzNrFileOLiz = LizenzSb.ToString

                    INI.iniR("Liz" & lngCounter, "UMSVersion", "", LizenzSb, LizenzSb.Capacity, INILizenzDatei)
                    UMSVersionFileOLiz = LizenzSb.ToString


                    ' Four cases. If both numbers are equal and non-empty, nothing changes. If
                    ' both are empty, the scan stops. If only the file has a number, all seven
                    ' file values are copied to the registry. If the registry number differs from
                    ' a non-empty file number, the registry keeps its values.
                    If LizenzNr = LizenzNrFileOLiz And Not LizenzNr = "" Then

                        ' Clears only the local copy; no setting is written.
                        LizenzNrFileOLiz = ""

                    ElseIf LizenzNr = "" And LizenzNrFileOLiz = "" Then

                        ' Stops at the first slot that is empty in both places. Example: with
                        ' slots 1 and 2 filled and slot 3 empty, slots 4 to 20 are never examined.
                        Exit For

                    ElseIf LizenzNr = "" And Not LizenzNrFileOLiz = "" Then

                        If LizenzierungsQuelle = "" Then  ' Es muss einmal die Herkunft der Lizenzierung und des Programmes festgehalten werden.
                            LizenzierungsQuelle = "LizenzBackup.ini"
                        End If

                        ' Values missing from the INI arrive as "", including UMSVersion, because
                        ' its INI default is "".
                        SaveSetting("DALTETECBtNet", "Liz" & lngCounter, "BTBOPC", BTBOPCFileOLiz)
                        SaveSetting("DALTETECBtNet", "Liz" & lngCounter, "BTBtyp", BTBtypFileOLiz)
                        SaveSetting("DALTETECBtNet", "Liz" & lngCounter, "DBPfad", DBPfadFileOLiz)
                        SaveSetting("DALTETECBtNet", "Liz" & lngCounter, "DBPfadTB", DBPfadTBFileOLiz)
                        SaveSetting("DALTETECBtNet", "Liz" & lngCounter, "NameAnlage", NameAnlageFileOLiz)
                        SaveSetting("DALTETECBtNet", "Liz" & lngCounter, "LizenzNr", LizenzNrFileOLiz)
                        SaveSetting("DALTETECBtNet", "Liz" & lngCounter, "UMSVersion", UMSVersionFileOLiz)

                    End If
                Next

            End If 'Lizenzdatei vorhanden


            ' Same detach, hide and clear as on the OpenLiz path, for the same reason.
            RemoveHandler Me.cbMainAnlage.SelectedIndexChanged, AddressOf cbMainAnlage_SelectedIndexChanged
            Me.cbMainAnlage.Visible = False

            Me.cbMainAnlage.Items.Clear()
            Me.cbMenuSeite.Items.Clear()


            ' The name of the last selected log, used below to choose the current slot.
            NameAktuBTB = GetSetting("DALTETECBtNet", "frmMain", "AktuBTB", "")

            Anzahl = 0

            ' Every slot from 0 to 20 is copied into the arrays, empty ones included, so entries
            ' from an earlier call are overwritten with "".
            For lngCounter = 0 To 20   ' Hier alle möglichen BTB lesen

                '            Name-Sektion       Schlüssel    Wert    , Vorgabe
                NameAnlage = GetSetting("DALTETECBtNet", "Liz" & lngCounter, "NameAnlage", "")
                BTBtyp = GetSetting("DALTETECBtNet", "Liz" & lngCounter, "BTBtyp", "")
                LizenzNr = GetSetting("DALTETECBtNet", "Liz" & lngCounter, "LizenzNr", "")
                PfadZurDB = GetSetting("DALTETECBtNet", "Liz" & lngCounter, "DBPfad", "")
                DBPfadTB = GetSetting("DALTETECBtNet", "Liz" & lngCounter, "DBPfadTB", "")
                strUMSVersion = GetSetting("DALTETECBtNet", "Liz" & lngCounter, "UMSVersion", "False")

                ArrNameAnlage(lngCounter) = NameAnlage
                ArrBTBtyp(lngCounter) = BTBtyp
                ArrLizenzNr(lngCounter) = LizenzNr
                ArrDBPfad(lngCounter) = PfadZurDB
                ArrDBPfadTB(lngCounter) = DBPfadTB
                ArrUMSVersion(lngCounter) = strUMSVersion.ToString

                ' Only named slots are checked and listed.
                If NameAnlage <> "" Then

                    If LizenzierungsQuelle = "" Then  ' Es muss einmal die Herkunft der Lizenzierung und des Programmes festgehalten werden.
                        LizenzierungsQuelle = "NormaleLizenzierung"
                    End If

                    ' Hauptdatenbankpfad testen!!!
                    If PfadZurDB <> "" Then '  nur wenn der DBpfad eingetragen ist, prüfen ob die DB da ist
                        Dim DbPfadFile As New System.IO.FileInfo(PfadZurDB)
                        If DbPfadFile.Exists = False Then
                            Beep()

                            ' The default button is No. Answering No ends the process at once
                            ' through End. Answering Yes clears the path and continues without
                            ' listing this log.
                            If MsgBoxResult.No = MsgBox("Die Datenbank für das Betriebstagebuch '" & NameAnlage & "' wurde nicht gefunden! '" & ControlChars.NewLine & ControlChars.NewLine & _
                                     "*****************************************************" & ControlChars.NewLine & _
                                     "Möchten Sie das Laden des Betriebstagebuchs fortsetzen?" & ControlChars.NewLine & ControlChars.NewLine & _
                                     "'Ja'" & ControlChars.NewLine & _
                                     "Konfigurieren Sie bei 'Einstellungen, Lizenzierung' den Dateipfad zur Datenbank neu." & ControlChars.NewLine & ControlChars.NewLine & _
                                     "'Nein' " & ControlChars.NewLine & _
                                     "Der Startvorgang wird abgebrochen.", MsgBoxStyle.Critical + MsgBoxStyle.DefaultButton2 + MsgBoxStyle.YesNo, "Datenbankfehler") Then
                                End
                            End If
                            ' With the path cleared, the next start skips the existence check.
                            ' Because the log is only listed when the file exists, it then stays
                            ' out of the lists until a path is entered again.
                            SaveSetting("DALTETECBtNet", "Liz" & lngCounter, "DBPfad", "")
                        Else
                            ' die DB ist vorhanden
                            ' BTB nur einlesen, wenn lizenziert
                            If NameAnlage <> "" Then
                                Anzahl = Anzahl + 1
                                Me.cbMainAnlage.Items.Add(NameAnlage)
                                Me.cbMenuSeite.Items.Add(NameAnlage)
                            End If

                        End If
                    End If

                    ' Same separate daily-report check as on the OpenLiz path. Only the German
                    ' message text differs.
                    If DBPfadTB <> "" Then '  nur wenn der DBpfad eingetragen ist, prüfen ob die TB vorhanden ist
                        Dim DbPfadTBFile As New System.IO.FileInfo(DBPfadTB)
                        If DbPfadTBFile.Exists = False Then
                            Beep()
                            If Sprache = "e" Then
                                MsgBox("No daily report database was found for the selected Operating log !  " & NameAnlage & "'" & ControlChars.NewLine & ControlChars.NewLine & _
                                        "Solution to this problem:" & ControlChars.NewLine & _
                                        "Open the module 'log settings, licensing'." & ControlChars.NewLine & _
                                        "Search the database and connect them again with your license.", MsgBoxStyle.Critical, "Database error")
                            Else
                                MsgBox("Für das ausgewählte Betriebstagebuch '" & NameAnlage & "'" & ControlChars.NewLine & _
                                        "wurde keine Tagesbericht Datenbank gefunden." & ControlChars.NewLine & ControlChars.NewLine & _
                                        "Lösung zu diesem Problem:" & ControlChars.NewLine & _
                                        "Öffnen Sie das Modul 'Einstellungen, Datenbank Service'." & ControlChars.NewLine & _
                                        "Suchen Sie dort die Datenbank und verbinden diese wieder neu mit Ihrer Lizenz.", MsgBoxStyle.Critical, "Datenbankfehler")
                            End If
                            SaveSetting("DALTETECBtNet", "Liz" & lngCounter, "DBPfadTB", "")
                        End If
                    End If
                End If
            Next lngCounter

            ' The demo entry is removed only when at least two logs were listed. Example: the demo
            ' entry plus one licensed log gives Anzahl 2, and only the licensed log remains.
            If Anzahl > 1 Then
                Me.cbMainAnlage.Items.Remove("Demo-Version")
                Me.cbMenuSeite.Items.Remove("Demo-Version")
            End If

            Me.cbMainAnlage.Visible = True


            ' Both boxes show the last selected log's name from the registry.
            Me.cbMainAnlage.Text = NameAktuBTB
            Me.cbMenuSeite.Text = NameAktuBTB


            ' Cleared so that none of these members keeps a value from the slot loops above.
            BTBtyp = ""
            NameAnlage = ""
            LizenzNr = ""

            For lngCounter = 0 To 20   ' Hier alle Betriebstagebücher einlesen
                ' NameAnlage is reassigned on each pass. If no slot matches the saved name, it
                ' ends with slot 20's name, normally "".
                NameAnlage = ArrNameAnlage(lngCounter)
                If NameAnlage <> "" Then
                    If NameAnlage = NameAktuBTB Then
                        BTBtyp = ArrBTBtyp(lngCounter)
                        NameAnlage = ArrNameAnlage(lngCounter)
                        LizenzNr = ArrLizenzNr(lngCounter)
                        ' Only the daily-report path is copied into AuswDBPfadTB. PfadZurDB keeps
                        ' whatever the listing loop last assigned.
                        AuswDBPfadTB = ArrDBPfadTB(lngCounter)

                        If AuswDBPfadTB <> "" Then
                            ' The write test uses a file in the daily-report database's folder. A
                            ' failed test only warns; loading continues.
                            strTestFile = System.IO.Path.GetDirectoryName(AuswDBPfadTB) & "\temp6234.txt"
                            ' Rechte prüfen.
                            blnRechteOK = CanWrite(strTestFile)

                            If blnRechteOK = False Then
                                MsgBox("Der Datenbankordner ist schreibgeschützt (Benutzerrechte) !" & _
                                        ControlChars.NewLine & "Der Betrieb des Betriebstagebuchs ist somit nicht möglich." & _
                                        ControlChars.NewLine & ControlChars.NewLine & "Lösung:" & ControlChars.NewLine & "Der Betriebstagebuchordner, und der Ordner in dem die Datenbank " & _
                                        ControlChars.NewLine & "gespeichert ist, müssen Schreib- und Leserechte haben." & _
                                        ControlChars.NewLine & "Ändern Sie die Benutzerrechte für diese(n) Ordner!", MsgBoxStyle.Critical, "Datenzugriff ist gesperrt!")
                            End If
                        End If
                        Exit For
                    End If ' end if NameAnlage = NameAktuBTB Then
                End If 'end if ArrNameAnlage(lngCounter) <> "" then
            Next lngCounter

            ' Saves the selected name before the repair block and restores it afterwards, whatever
            ' the repair calls do. Appending "" turns Nothing into an empty string.
            MyString = NameAnlage & ""

            Try
                If NameAnlage <> "" Then
                    ' Same once-per-update-number repair as on the OpenLiz path, here for the
                    ' selected log only.
                    MussEinmalOptionenladen = GetSetting("DALTETECBtNet", NameAnlage, "DBupdateMachen", "1")

                    If IsNumeric(MussEinmalOptionenladen) = True Then
                        If CInt(MussEinmalOptionenladen) <> DBAktualisierungsNr Then
                            SaveSetting("DALTETECBtNet", NameAnlage, "DBupdateMachen", DBAktualisierungsNr.ToString)

                            ' Tabellenfelder optimieren
                            frmErstellen.Left = frmErstellen.Left - 20000
                            frmErstellen.Show()
                            frmErstellen.Hide()
                            frmErstellen.Left = frmErstellen.Left + 20000
                            frmErstellen.OptionenEinlesen()
                            frmErstellen.DBreparieren()
                            frmErstellen.Close()

                        End If 'If CInt(MussEinmalOptionenladen) <> DBAktualisierungsNr Then '--- DB reparieren
                    End If   'If Isnumeric(MussEinmalOptionenladen)=true Then
                End If

            Catch ex As Exception
            End Try


            ' Restores the name saved before the repair, so NameAnlage again holds the chosen log.
            NameAnlage = MyString

            ' Reattached only after both lists and their Text are set, so the rebuild itself
            ' triggers no selection change.
            AddHandler Me.cbMainAnlage.SelectedIndexChanged, AddressOf cbMainAnlage_SelectedIndexChanged

        End If 'OpenLiz datei vorhanden


    End Sub


#End Region

End Class
