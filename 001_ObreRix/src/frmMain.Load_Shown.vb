' Sets up the main window when it loads and when it is first shown, reading most of its state from
' the VB registry area "DALTETECBtNet" and an INI file. Load picks the language entry, runs the
' startup helpers, checks the stored maintenance code against a year-based formula, restores the
' window geometry and offers a demo-type choice when no plant is set up. Brand then applies
' optional branding and a fixed-window mode, which LocationChanged and ResizeEnd keep enforcing
' through the shared My.Settings values and Fenster fields. Shown runs after Load: it lays out the
' menu, asks for password access, starts an optional background update check, opens a module or
' report form for restricted users and resolves the current plant's database and archive path.
Imports System.Reflection
Imports System.Resources
Imports System.Threading
Imports ADODB
Imports System.Data.OleDb
Imports Microsoft.Win32
Imports System.IO
Imports System.Security.Cryptography
Imports System.Text

Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

    Private Sub frmMain_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load
        Dim TestPfad As String
        Dim Kurs, Kurc, KurN, KurP As String
        Dim MLZeilen As Integer
        Dim Str As String = ""
        Dim iMax As Integer

        MainFarbe()

        cbSprachAuswahl.Items.Add("Deutsch   (de-DE)")
        cbSprachAuswahl.Items.Add("Englisch  (en-GB)")
        cbSprachAuswahl.SelectedIndex = 0

        ' Sprache "d" keeps the German entry at index 0; any other language value selects the
        ' English entry.
        If Sprache = "d" Or cbSprachAuswahl.Text = "" Then
            cbSprachAuswahl.SelectedIndex = 0
        Else
            cbSprachAuswahl.SelectedIndex = 1
        End If

        TestPfad = ""
        xAktiveForm = ""

        ' The info label is placed from the form's position at load time, before the saved window
        ' position is applied further down.
        lbSeitenMenuInfo.Top = Me.Top + 80
        lbSeitenMenuInfo.Left = Me.Left + 20

        Me.AutoScaleMode = Windows.Forms.AutoScaleMode.Inherit
        Me.BackColor = Color.DarkGray

        MaxSpalten = 230

        ' The startup helpers run in this fixed order before the maintenance code is read, so
        ' anything they set is already in place when the title and demo panel are built.
        ErstesDatenDatumInDBFeststellen()
        DB_TBTemp_Erstellen()

        DBPress()
        DBTBPress()

        Res()

        PCSeriennummer()

        BTBEinlesen()

        PflegeNummer = GetSetting("DALTETECBtNet", "frmMain", "PflCode", "")
        ' Four codes are accepted, built for the previous year, the current year and the next two
        ' years: the year times 697 minus 187857, a dash, then the year minus 2000.
        Kurs = (Now.Year - 1) * 697 - 187857 & "-" & (Now.Year - 1 - 2000)
        Kurc = (Now.Year) * 697 - 187857 & "-" & Now.Year - 2000
        KurN = (Now.Year + 1) * 697 - 187857 & "-" & Now.Year + 1 - 2000
        KurP = (Now.Year + 2) * 697 - 187857 & "-" & Now.Year + 2 - 2000

        Try
            ' A stored code that matches none of the four is cleared both in memory and in the
            ' registry.
            If PflegeNummer = Kurs Or PflegeNummer = Kurc Or PflegeNummer = KurN Or PflegeNummer = KurP Then
                PflegeNummerKurz = Microsoft.VisualBasic.Strings.Left(PflegeNummer, 7)
                If IsNumeric(PflegeNummerKurz) Then
                    ' Reverses the formula on the seven leading digits, so the result is the
                    ' code's year minus 2000; for years 2010 to 2099 this gives a two-character
                    ' string, and any other length wipes the stored code.
                    PflegeNummerKurz = ((CInt(PflegeNummerKurz) + 187857) / 697) - 2000
                    If Len(PflegeNummerKurz) <> 2 Then
                        PflegeNummer = ""
                        SaveSetting("DALTETECBtNet", "frmMain", "PflCode", "")
                    Else
                        MLZeilen = Now.Year - 2000
                        ' The code counts as current ("Aktuell") when its two-digit year is not
                        ' earlier than this year's; a code from last year leaves Str empty.
                        If MLZeilen <= CInt(PflegeNummerKurz) Then
                            Str = "Aktuell"
                        Else
                            Str = ""
                        End If
                    End If
                Else
                    ' A non-numeric leading part clears the values in memory only; the registry
                    ' entry is kept.
                    PflegeNummer = ""
                    PflegeNummerKurz = ""
                End If
            Else
                PflegeNummer = ""
                PflegeNummerKurz = ""
                SaveSetting("DALTETECBtNet", "frmMain", "PflCode", "")
            End If
        Catch ex As Exception
            PflegeNummer = ""
            PflegeNummerKurz = ""
        End Try

        ' A stored 1 maximizes the window; otherwise the saved bounds are used, falling back to
        ' 10, 10, 800 by 600.
        iMax = CInt(GetSetting("DALTETECBtNet", "frmMain", "Max", 0))

        If iMax = 1 Then
            'Yes, so do maximized
            WindowState = FormWindowState.Maximized
        Else
            'No, so force normal size and restore original location
            Me.Left = CInt(GetSetting("DALTETECBtNet", "frmMain", "Left", 10))
            Me.Top = CInt(GetSetting("DALTETECBtNet", "frmMain", "Top", 10))
            Me.Width = CInt(GetSetting("DALTETECBtNet", "frmMain", "Width", 800))
            Me.Height = CInt(GetSetting("DALTETECBtNet", "frmMain", "Height", 600))
        End If

        ' With English selected the title carries no maintenance code; the German title shows "-"
        ' when the code was rejected.
        If Sprache = "e" Then
            Me.Text = "Rentetix DALTETEC Operating Log NG  -  Version " & VersionsNr
        ElseIf PflegeNummer = "" Then
            Me.Text = "Rentetix DALTETEC Betriebstagebuch NG" & " - Version " & VersionsNr & "       -       Programm Pflege-Nr:  -"
            lbPflegenummer.Text = "Programm Pflege-Nr:  -"
        Else
            Me.Text = "Rentetix DALTETEC Betriebstagebuch NG" & " - Version " & VersionsNr & "       -       Programm Pflege-Nr: " & PflegeNummer & "   " & Str
            lbPflegenummer.Text = "Programm Pflege-Nr: " & PflegeNummer & "   " & "(" & Str & ")"
        End If


        ' Marks the log as running and records which version last started.
        SaveSetting("DALTETECBtNet", "frmMain", "BTBEinAus", "1")

        SaveSetting("DALTETECBtNet", "frmMain", "AktuBTBVersion", VersionsNr)

        TestPfad = GetSetting("DALTETECBtNet", "Liz0", "NameAnlage", "")

        ' The demo choice is offered only when no plant is selected and no first plant name is
        ' stored; the German list has five entries, the English list three.
        If cbMainAnlage.Text = "" And TestPfad = "" Then 'Falls keine Kläranlagen oder TBs vorhanden
            If Sprache = "e" Then
                cbDemoTyp.Items.Add("Operating log for sewage treatment plants")
                cbDemoTyp.Items.Add("Operating log for waterworks")
                cbDemoTyp.Items.Add("Operating log for industry")
            Else
                cbDemoTyp.Items.Add("Betriebstagebuch für Kläranlagen")

                cbDemoTyp.Items.Add("Betriebstagebuch für Wasserwerke")

                cbDemoTyp.Items.Add("Betriebstagebuch für Teiche und Kleinkläranlagen")

                cbDemoTyp.Items.Add("Betriebstagebuch für Industrieanlagen")

                cbDemoTyp.Items.Add("Wartungskartei")
            End If

            cbDemoTyp.SelectedIndex = 0

            GroupBox1.Visible = True
            If GroupBox1.Visible = True Then
                Label5.Visible = True
                cbSprachAuswahl.Visible = True
            End If


        Else
            GroupBox1.Visible = False
            Label5.Visible = False
            cbSprachAuswahl.Visible = False
        End If


        ' Brand runs last so its fixed-window bounds override the geometry restored above.
        Brand()

        ToolStrip1.Cursor = Cursors.Hand

    End Sub
    Public Sub DB_TBTemp_Erstellen()
        Dim MyFile As FileInfo

        Try
            ' Extracts the embedded TBTemp resource to TBTemp.mdb in the startup folder only when
            ' that file is missing, so an existing file is never overwritten; any write error is
            ' ignored and startup continues.
            MyFile = New FileInfo(System.Windows.Forms.Application.StartupPath & "\TBTemp.mdb")

            If MyFile.Exists = False Then

                Dim writeData As Byte() = My.Resources.TBTemp

                IO.File.WriteAllBytes(System.Windows.Forms.Application.StartupPath & "\TBTemp.mdb", writeData)

            End If

        Catch ex As Exception

        End Try

    End Sub
    Sub ErstesDatenDatumInDBFeststellen()
        Dim MyVar As String
        Dim FirstSetupBTB As String
        Dim MyDaten As FileInfo
        Dim AppPfadHelpOrdner As String
        Try

            ' Runs its body only while FirstSetup is empty, so the first stored value is kept on
            ' later starts.
            FirstSetupBTB = GetSetting("DALTETECBtNet", "frmMain", "FirstSetup")
            If FirstSetupBTB = "" Then

                AppPfadHelpOrdner = My.Application.Info.DirectoryPath & "\Hilfe\"
                MyDaten = New FileInfo(AppPfadHelpOrdner)

                ' The CreationTime reported for the Hilfe path is stored as text under FirstSetup.
                MyVar = MyDaten.CreationTime
                SaveSetting("DALTETECBtNet", "frmMain", "FirstSetup", MyVar)
                MyDaten = Nothing
            End If

        Catch ex As Exception
        End Try
    End Sub

    Private Sub Brand()

        Dim BrandAkt As Boolean = False
        Dim BrandLogoPfad As String
        Dim FensterFixieren As Boolean = False
        Dim MyFile As FileInfo

        ' Branding values are copied from the registry into My.Settings on every start, so the
        ' registry stays the source and My.Settings is rewritten from it.
        My.Settings.BrandAktivieren = CBool(GetSetting("DALTETECBtNet", "frmMain", "BrandAktivieren", False))
        My.Settings.BrandZ1 = GetSetting("DALTETECBtNet", "frmMain", "BrandZ1", "")
        My.Settings.BrandZ2 = GetSetting("DALTETECBtNet", "frmMain", "BrandZ2", "")
        My.Settings.BrandZ3 = GetSetting("DALTETECBtNet", "frmMain", "BrandZ3", "")
        My.Settings.BrandZ4 = GetSetting("DALTETECBtNet", "frmMain", "BrandZ4", "")

        'Wichtig wegen der sonst auftretenden Verzögerung bei Brand.aktivieren = False
        BrandAkt = My.Settings.BrandAktivieren

        If BrandAkt = True Then

            Try

                PanelBrand.Height = ToolStrip1.Height - 5
                PanelBrand.Visible = True

                lbBrandZ1.Text = My.Settings.BrandZ1
                lbBrandZ2.Text = My.Settings.BrandZ2
                lbBrandZ3.Text = My.Settings.BrandZ3
                lbBrandZ4.Text = My.Settings.BrandZ4

                My.Settings.BrandLogoPfad = GetSetting("DALTETECBtNet", "frmMain", "BrandLogoPfad", "")

                BrandLogoPfad = My.Settings.BrandLogoPfad
                ' MyFile stays Nothing when no logo path is stored, which the IsNot Nothing check
                ' below relies on.
                If BrandLogoPfad <> "" Then MyFile = New FileInfo(BrandLogoPfad)

                If MyFile IsNot Nothing AndAlso MyFile.Exists = True Then

                    Dim BrandLogoFile As FileInfo
                    BrandLogoFile = New FileInfo(BrandLogoPfad)

                    pbBrandLogo.Image = New Bitmap(BrandLogoPfad)
                    pbBrandLogo.BorderStyle = BorderStyle.None
                    pbBrandLogo.SizeMode = PictureBoxSizeMode.Zoom
                    ' The logo is shrunk to 10 pixels below the panel height only when it would
                    ' overflow the panel.
                    If pbBrandLogo.Height > PanelBrand.Height Then

                        pbBrandLogo.Height = PanelBrand.Height - 10
                    End If

                    ' With a logo the text lines start 5 pixels right of it; without one they
                    ' start 5 pixels right of where the hidden logo sits.
                    lbBrandZ1.Left = pbBrandLogo.Right + 5
                    lbBrandZ2.Left = pbBrandLogo.Right + 5
                    lbBrandZ3.Left = pbBrandLogo.Right + 5
                    lbBrandZ4.Left = pbBrandLogo.Right + 5
                Else
                    pbBrandLogo.Image = Nothing
                    pbBrandLogo.Visible = False

                    lbBrandZ1.Left = pbBrandLogo.Left + 5
                    lbBrandZ2.Left = pbBrandLogo.Left + 5
                    lbBrandZ3.Left = pbBrandLogo.Left + 5
                    lbBrandZ4.Left = pbBrandLogo.Left + 5

                End If

                My.Settings.BrandFensterFix = CBool(GetSetting("DALTETECBtNet", "frmMain", "BrandFensterFix", False))

                FensterFixieren = My.Settings.BrandFensterFix

                ' Fixed mode removes minimize and maximize and loads bounds whose defaults 0, 0,
                ' 1, 1 are raised by LocationChanged to 10, 10, 400 wide and 300 high.
                If FensterFixieren = True Then
                    Me.MinimizeBox = False
                    Me.MaximizeBox = False

                    Me.FormBorderStyle = Windows.Forms.FormBorderStyle.Fixed3D

                    My.Settings.BrandFeLeft = GetSetting("DALTETECBtNet", "frmMain", "BrandFeLeft", "0")

                    My.Settings.BrandFeTop = GetSetting("DALTETECBtNet", "frmMain", "BrandFeTop", "0")
                    My.Settings.BrandFeHoehe = GetSetting("DALTETECBtNet", "frmMain", "BrandFeHoehe", "1")
                    My.Settings.BrandFeBreite = GetSetting("DALTETECBtNet", "frmMain", "BrandFeBreite", "1")

                    FensterLeft = My.Settings.BrandFeLeft
                    FensterTop = My.Settings.BrandFeTop
                    FensterHoehe = My.Settings.BrandFeHoehe
                    FensterBreite = My.Settings.BrandFeBreite

                    Me.WindowState = FormWindowState.Normal
                    Me.Left = FensterLeft
                    Me.Top = FensterTop
                    Me.Width = FensterBreite
                    Me.Height = FensterHoehe

                Else
                    Me.MinimizeBox = True
                    Me.MaximizeBox = True
                    Me.FormBorderStyle = Windows.Forms.FormBorderStyle.Sizable
                End If

                My.Settings.Save()

            Catch ex As Exception
                ' Settings are saved even when branding setup fails, so values read before the
                ' error persist.
                My.Settings.Save()
            End Try
        Else
            PanelBrand.Visible = False
            My.Settings.Save()
        End If


    End Sub
    Private Sub frmMain_LocationChanged(ByVal sender As Object, ByVal e As EventArgs) Handles Me.LocationChanged

        ' While branding and fixed mode are on, every move snaps the window back to the stored
        ' bounds, after raising them to at least 10 for left and top, 400 width and 300 height.
        If My.Settings.BrandAktivieren = True Then

            If My.Settings.BrandFensterFix = True Then
                If FensterLeft < 10 Then FensterLeft = 10
                If FensterTop < 10 Then FensterTop = 10
                If FensterHoehe < 300 Then FensterHoehe = 300
                If FensterBreite < 400 Then FensterBreite = 400

                Me.Left = FensterLeft
                Me.Top = FensterTop
                Me.Width = FensterBreite
                Me.Height = FensterHoehe

            End If

        End If

    End Sub

    Private Sub frmMain_ResizeEnd(ByVal sender As Object, ByVal e As EventArgs) Handles Me.ResizeEnd

        If My.Settings.BrandAktivieren = True Then
            ' With branding on, the brand panel is hidden below 1050 pixels of width so it cannot
            ' crowd the toolbar.
            If Me.Width < 1050 Then
                PanelBrand.Visible = False
            Else
                PanelBrand.Visible = True
            End If
        End If
    End Sub

    Sub MenuLO()

        Dim MenuOben As Boolean
        Dim BrandAkt As Boolean = False

        BrandAkt = My.Settings.BrandAktivieren
        ' The registry text is converted to Boolean; without a stored value the top toolbar layout
        ' is used.
        MenuOben = GetSetting("DALTETECBtNet", "frmMain", "MenuOben", CStr(True))

        If MenuOben = True Then
            ToolStrip1.Visible = True
            Label2.Visible = True

            pnStartMenu.Visible = False
            pnOben.Visible = False
            pnStart.Visible = False

            If BrandAkt = True Then
                PanelBrand.Visible = True
            End If

        Else
            ' Side-menu layout: toolbar and brand panel are hidden, and the start menu is
            ' stretched to cover the pnStart area.
            ToolStrip1.Visible = False
            Label2.Visible = False
            pnOben.Visible = True
            pnStart.Visible = True
            PanelBrand.Visible = False

            pnStartMenu.Top = pnStart.Top
            pnStartMenu.Height = pnStart.Height
        End If
    End Sub

    Private Sub frmMain_Shown(ByVal sender As Object, ByVal e As EventArgs) Handles Me.Shown
        Dim Anlage As String
        Dim DataInputOk As String = ""
        Dim Status As String = ""
        Dim DL_LogOn As String
        Dim iKanal As Integer = 0


        Label4.Text = "Copyright DALTETEC Datentechnik (c) 1997-" & Now.Year

        ' The menu layout is set before password access so the panels shown below already match
        ' it.
        MenuLO()

        Try
            PWZugang()
        Catch ex As Exception

        End Try

        Dim BerWiederLadenAusForm As Boolean = GetSetting("DALTETECBtNet", "frmBericht", "MBWiederLaden", False)
        Dim BerBisdSchließen As Boolean = True

        ' BerBisdSchließen is always True here, so reports are reopened when MBWiederLaden is set
        ' and PasswortZugangAbgebrochen is False after PWZugang.
        If BerBisdSchließen = True And BerWiederLadenAusForm = True And PasswortZugangAbgebrochen = False Then
            ToolStripButton4_Click(Nothing, Nothing)
        End If

        Try
            LizenzAbfrage()
            cbMainAnlage.Focus()

        Catch ex As Exception
        End Try

        ToolStripButton7.Image = PBinfoLeer.Image

        btMenu_Hilfe.Image = PBinfoLeer.Image

        AufUpdatePruefenFertig = False

        Try

            ' The three info flags are reset both in the INI file and in memory before the checks
            ' below set them again.
            INI.iniW("My.Settings", "BoolWakaInfo", CStr(False), INIDatei)
            INI.iniW("My.Settings", "BoolPlanerInfo", CStr(False), INIDatei)
            INI.iniW("My.Settings", "BoolupdateInfo", CStr(False), INIDatei)

        Catch ex As Exception

        End Try
        WakaInfo = False
        PlanerInfo = False
        UpdateInfo = False

        ' Reads whether an update check is wanted at start, defaulting to True when the INI has no
        ' entry.
        INI.iniR("My.Settings", "ckUpdateInfo", CStr(True), sb, sb.Capacity, INIDatei) 'Sagt ob Updaten bei Start gewünscht 
        MyBool = CBool(sb.ToString())


        If MyBool = True Then

            ' The update check runs on a background thread so the window stays responsive, and
            ' IsBackground keeps it from holding the process open on exit.
            trd = New Thread(AddressOf Me.InfoUpdateCheck)
            trd.IsBackground = True
            trd.Start()
        End If

        InfoWakaPlanerCheck()

        '------------- Initialisierung Datenlogger ---------------------
        Try

            Anlage = cbMainAnlage.Text
            ' Logger settings are stored per plant, using the selected plant name as the registry
            ' section.
            DL_LogOn = GetSetting("DALTETECBtNet", Anlage, "DL_LaufzeitPrufung", CStr(False))
            If CBool(DL_LogOn) = True Then

                Status = GetSetting("DALTETECBtNet", Anlage, "_LoggerIstAktiv", CStr(False))
                If CBool(Status) = False Then
                    MsgBox("Hinweis" & vbNewLine & "Der Datenlogger ist ausgeschaltet!", vbInformation)
                End If
            End If
        Catch ex As Exception
        End Try

        AufUpdatePruefenFertig = False

        ' The side-menu hint is shown only with the side-menu layout.
        If Me.pnStart.Visible = True Then
            Me.lbSeitenMenuInfo.Visible = True
        Else
            Me.lbSeitenMenuInfo.Visible = False
        End If

        ' Users limited to the Waka modules or to daily entries get the matching form embedded as
        ' an MDI child filling the main window.
        If ZugangBenWK = True Then
            Me.lbSeitenMenuInfo.Visible = False
            'frmModule für WAKA Module belegen
            frmModule.MdiParent = Me

            frmModule.FormBorderStyle = Windows.Forms.FormBorderStyle.None
            frmModule.Anchor = AnchorStyles.Left
            frmModule.Anchor = AnchorStyles.Top
            frmModule.Show()
            frmModule.Dock = DockStyle.Fill
            frmModule.BringToFront()
            frmModuleStartModul = "StarteWaka"
        ElseIf ZugangBenTag = True Then
            Me.lbSeitenMenuInfo.Visible = False
            frmBericht.MdiParent = Me
            frmBericht.FormBorderStyle = Windows.Forms.FormBorderStyle.None
            frmBericht.Anchor = AnchorStyles.Left
            frmBericht.Anchor = AnchorStyles.Top
            frmBericht.Show()
            frmBericht.Dock = DockStyle.Fill
            frmBericht.BringToFront()
            frmBericht.BtnTag_Click(Nothing, Nothing)
        Else

        End If

        ' Runs last so the plant selection made during licensing is in place.
        ArchivPfadErmitteln()

    End Sub

    Public Sub ArchivPfadErmitteln()

        Dim y As Integer
        ' Scans entries 0 to 20 for the selected plant, skipping empty names; without a match
        ' PfadZurDB keeps its previous value.
        For y = 0 To 20

            NameAnlage = ArrNameAnlage(y)
            If NameAnlage = "" Then
            ElseIf NameAnlage = cbMainAnlage.Text Then
                PfadZurDB = ArrDBPfad(y)
                Exit For
            End If

        Next y

        Try ' Archivpfad/Nameanlage aus Archiv DB holen Sonstige Daten

            ' An empty database path also skips the archive path check at the end of the method.
            If PfadZurDB = "" Then Exit Sub

            CnPW = New ADODB.Connection()
            With CnPW
                ' Opens the plant's Access database through the Jet 4.0 OLE DB provider with a
                ' client-side cursor.
                .Provider = "Microsoft.Jet.OLEDB.4.0"
                .CursorLocation = ADODB.CursorLocationEnum.adUseClient
                .Properties("Data Source").Value = PfadZurDB
                .Open()
            End With

            rsInfoAdo = dbOpenRs(CnPW, "SELECT * FROM tblKA", ADODB.CursorTypeEnum.adOpenDynamic, ADODB.LockTypeEnum.adLockOptimistic, ADODB.CursorLocationEnum.adUseClient)

            If rsInfoAdo.EOF = False Then
                rsInfoAdo.MoveFirst()
            End If

            ' Find searches forward from the first record for the row holding the plant name; EOF
            ' afterwards means no such row.
            rsInfoAdo.Find("Grunddaten = 'KläranlagenName' ")

            If rsInfoAdo.EOF = False Then
                ' Appending "" turns a Null field into an empty string.
                ArchivAnlagenName = rsInfoAdo.Fields("GdWerte").Value & ""
            End If

            rsInfoAdo.Close()
            rsInfoAdo = Nothing

        Catch ex As Exception

        End Try

        INI.iniR("My.Settings", "ArchivPfad", "", sb, sb.Capacity, INIDatei)

        MyString = sb.ToString()

        ' With no archive path in the INI file, the archive toolbar handler is called as if
        ' clicked.
        If MyString = "" Then
            ToolStripButtonArchiv_Click(Nothing, Nothing)
        End If

    End Sub

End Class
