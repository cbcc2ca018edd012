Partial Class frmMain
    Inherits System.Windows.Forms.Form

    'Hinweis: Die folgende Prozedur ist für den Windows Form-Designer erforderlich.
    'Das Bearbeiten ist mit dem Windows Form-Designer möglich.  
    'Das Bearbeiten mit dem Code-Editor ist nicht möglich.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmMain))
        Me.SplitContainer1 = New System.Windows.Forms.SplitContainer()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.lbBTB = New System.Windows.Forms.ListBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.ListView1 = New System.Windows.Forms.ListView()
        Me.ColHeader1_Par = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColHeader2_Kat = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader3_DBNr = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColHeader4KatID = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColZiel = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.Button4 = New System.Windows.Forms.Button()
        Me.txBemerkungen = New System.Windows.Forms.TextBox()
        Me.Label30 = New System.Windows.Forms.Label()
        Me.Button2 = New System.Windows.Forms.Button()
        Me.Button25 = New System.Windows.Forms.Button()
        Me.Button24 = New System.Windows.Forms.Button()
        Me.Button10_Speichern = New System.Windows.Forms.Button()
        Me.PictureBox5 = New System.Windows.Forms.PictureBox()
        Me.Label23 = New System.Windows.Forms.Label()
        Me.PictureBox2 = New System.Windows.Forms.PictureBox()
        Me.Label24 = New System.Windows.Forms.Label()
        Me.StatusStrip1 = New System.Windows.Forms.StatusStrip()
        Me.ToolStripStatusLabel5 = New System.Windows.Forms.ToolStripStatusLabel()
        Me.ToolStripProgressBar1 = New System.Windows.Forms.ToolStripProgressBar()
        Me.ToolStripStatusLabel1 = New System.Windows.Forms.ToolStripStatusLabel()
        Me.ToolStripStatusLabel2 = New System.Windows.Forms.ToolStripStatusLabel()
        Me.ToolStripStatusLabel3 = New System.Windows.Forms.ToolStripStatusLabel()
        Me.ToolStripStatusLabel4 = New System.Windows.Forms.ToolStripStatusLabel()
        Me.TabControl6 = New System.Windows.Forms.TabControl()
        Me.TabCSV = New System.Windows.Forms.TabPage()
        Me.TabControl2 = New System.Windows.Forms.TabControl()
        Me.TabStandard = New System.Windows.Forms.TabPage()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.txErgMalFaktor = New System.Windows.Forms.TextBox()
        Me.lbFaktor = New System.Windows.Forms.Label()
        Me.TextBox5 = New System.Windows.Forms.TextBox()
        Me.TextBox3 = New System.Windows.Forms.TextBox()
        Me.TextBox1 = New System.Windows.Forms.TextBox()
        Me.cbVerdichtungsArtTB = New System.Windows.Forms.ComboBox()
        Me.Label92 = New System.Windows.Forms.Label()
        Me.cbVerdichtungTB = New System.Windows.Forms.ComboBox()
        Me.lbVerdichtung = New System.Windows.Forms.Label()
        Me.TextBox4 = New System.Windows.Forms.TextBox()
        Me.Label20 = New System.Windows.Forms.Label()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.TabSBW = New System.Windows.Forms.TabPage()
        Me.txBÜDauer = New System.Windows.Forms.TextBox()
        Me.Label71 = New System.Windows.Forms.Label()
        Me.txBEDauer = New System.Windows.Forms.TextBox()
        Me.Label72 = New System.Windows.Forms.Label()
        Me.Label88 = New System.Windows.Forms.Label()
        Me.txKÜm3 = New System.Windows.Forms.TextBox()
        Me.Label89 = New System.Windows.Forms.Label()
        Me.Label83 = New System.Windows.Forms.Label()
        Me.txBÜm3 = New System.Windows.Forms.TextBox()
        Me.txBÜBeginn = New System.Windows.Forms.TextBox()
        Me.txBÜls = New System.Windows.Forms.TextBox()
        Me.Label84 = New System.Windows.Forms.Label()
        Me.txBÜEnde = New System.Windows.Forms.TextBox()
        Me.Label85 = New System.Windows.Forms.Label()
        Me.Label86 = New System.Windows.Forms.Label()
        Me.Label87 = New System.Windows.Forms.Label()
        Me.Label82 = New System.Windows.Forms.Label()
        Me.txBEHmaxZeit = New System.Windows.Forms.TextBox()
        Me.txBEBeginn = New System.Windows.Forms.TextBox()
        Me.txBEHmaxM = New System.Windows.Forms.TextBox()
        Me.Label79 = New System.Windows.Forms.Label()
        Me.txBEEnde = New System.Windows.Forms.TextBox()
        Me.Label81 = New System.Windows.Forms.Label()
        Me.Label76 = New System.Windows.Forms.Label()
        Me.Label70 = New System.Windows.Forms.Label()
        Me.Label122 = New System.Windows.Forms.Label()
        Me.GroupBox18 = New System.Windows.Forms.GroupBox()
        Me.GroupBox19 = New System.Windows.Forms.GroupBox()
        Me.ImageList1 = New System.Windows.Forms.ImageList(Me.components)
        Me.CBTrenner = New System.Windows.Forms.ComboBox()
        Me.CBZielCSV = New System.Windows.Forms.ComboBox()
        Me.CBTypCSV = New System.Windows.Forms.ComboBox()
        Me.txtQuellpfad_CSV = New System.Windows.Forms.TextBox()
        Me.Label21 = New System.Windows.Forms.Label()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.Label22 = New System.Windows.Forms.Label()
        Me.LabelErmittelterWert = New System.Windows.Forms.Label()
        Me.Label19 = New System.Windows.Forms.Label()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.DateTimePickerCSV = New System.Windows.Forms.DateTimePicker()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.RBQuelleMitDatum = New System.Windows.Forms.RadioButton()
        Me.GroupBoxDateiname = New System.Windows.Forms.GroupBox()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.TBKennung = New System.Windows.Forms.TextBox()
        Me.Label90 = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.RBQuelleNeueste = New System.Windows.Forms.RadioButton()
        Me.RBQuelleGleich = New System.Windows.Forms.RadioButton()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Button13 = New System.Windows.Forms.Button()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.TabAccess = New System.Windows.Forms.TabPage()
        Me.GroupBox7 = New System.Windows.Forms.GroupBox()
        Me.lblErmittelterWertMDB = New System.Windows.Forms.Label()
        Me.Label55 = New System.Windows.Forms.Label()
        Me.Button6 = New System.Windows.Forms.Button()
        Me.DateTimePickerMDB = New System.Windows.Forms.DateTimePicker()
        Me.GroupBox5 = New System.Windows.Forms.GroupBox()
        Me.txtMDBdatum = New System.Windows.Forms.TextBox()
        Me.txtMDBparameter = New System.Windows.Forms.TextBox()
        Me.txtMDBtabelle = New System.Windows.Forms.TextBox()
        Me.Label50 = New System.Windows.Forms.Label()
        Me.Label52 = New System.Windows.Forms.Label()
        Me.Label53 = New System.Windows.Forms.Label()
        Me.txtQuellpfad_MDB = New System.Windows.Forms.TextBox()
        Me.Label48 = New System.Windows.Forms.Label()
        Me.Button5 = New System.Windows.Forms.Button()
        Me.Label39 = New System.Windows.Forms.Label()
        Me.CBZielDB = New System.Windows.Forms.ComboBox()
        Me.Label40 = New System.Windows.Forms.Label()
        Me.CBTypDB = New System.Windows.Forms.ComboBox()
        Me.Label25 = New System.Windows.Forms.Label()
        Me.TabExcel = New System.Windows.Forms.TabPage()
        Me.GroupBox8 = New System.Windows.Forms.GroupBox()
        Me.lblErmittelterWertXLS = New System.Windows.Forms.Label()
        Me.Label54 = New System.Windows.Forms.Label()
        Me.Button8 = New System.Windows.Forms.Button()
        Me.DateTimePickerXLS = New System.Windows.Forms.DateTimePicker()
        Me.GroupBox9 = New System.Windows.Forms.GroupBox()
        Me.txtXLSdatumZelle = New System.Windows.Forms.TextBox()
        Me.txtXLSparameterZelle = New System.Windows.Forms.TextBox()
        Me.txtXLSdatumSpalte = New System.Windows.Forms.TextBox()
        Me.txtXLSparameterSpalte = New System.Windows.Forms.TextBox()
        Me.txtXLStabelle = New System.Windows.Forms.TextBox()
        Me.Label56 = New System.Windows.Forms.Label()
        Me.Label57 = New System.Windows.Forms.Label()
        Me.Label58 = New System.Windows.Forms.Label()
        Me.txtQuellpfad_XLS = New System.Windows.Forms.TextBox()
        Me.Label49 = New System.Windows.Forms.Label()
        Me.Button7 = New System.Windows.Forms.Button()
        Me.Label41 = New System.Windows.Forms.Label()
        Me.CBZielXLS = New System.Windows.Forms.ComboBox()
        Me.Label42 = New System.Windows.Forms.Label()
        Me.CBTypXLS = New System.Windows.Forms.ComboBox()
        Me.Label26 = New System.Windows.Forms.Label()
        Me.TabOPC = New System.Windows.Forms.TabPage()
        Me.btInfoZeigen = New System.Windows.Forms.Button()
        Me.cbOPCFehler = New System.Windows.Forms.ComboBox()
        Me.lbOPCFehler = New System.Windows.Forms.Label()
        Me.Label34 = New System.Windows.Forms.Label()
        Me.propertyValueTextBox = New System.Windows.Forms.TextBox()
        Me.txtUpdateRate = New System.Windows.Forms.TextBox()
        Me.Label66 = New System.Windows.Forms.Label()
        Me.butOpcInfo = New System.Windows.Forms.Button()
        Me.propertyIdMaskedTextBox = New System.Windows.Forms.MaskedTextBox()
        Me.btOPCItemDialog = New System.Windows.Forms.Button()
        Me.txtItemName = New System.Windows.Forms.TextBox()
        Me.btOPCServerDialog = New System.Windows.Forms.Button()
        Me.gbOPCneu = New System.Windows.Forms.GroupBox()
        Me.btStartQuickOPC = New System.Windows.Forms.Button()
        Me.txtServerName = New System.Windows.Forms.TextBox()
        Me.Label44 = New System.Windows.Forms.Label()
        Me.CBZielOPC = New System.Windows.Forms.ComboBox()
        Me.CBTypOPC = New System.Windows.Forms.ComboBox()
        Me.GroupBox11 = New System.Windows.Forms.GroupBox()
        Me.Label43 = New System.Windows.Forms.Label()
        Me.txOffsetBh = New System.Windows.Forms.TextBox()
        Me.Label65 = New System.Windows.Forms.Label()
        Me.txNegIstNull = New System.Windows.Forms.TextBox()
        Me.txtOPCfaktor = New System.Windows.Forms.TextBox()
        Me.ckNegIstNull = New System.Windows.Forms.CheckBox()
        Me.Label46 = New System.Windows.Forms.Label()
        Me.Label35 = New System.Windows.Forms.Label()
        Me.lbInfo = New System.Windows.Forms.Label()
        Me.txtTime = New System.Windows.Forms.TextBox()
        Me.Label33 = New System.Windows.Forms.Label()
        Me.Label37 = New System.Windows.Forms.Label()
        Me.GroupBox4 = New System.Windows.Forms.GroupBox()
        Me.cbBoolinvert = New System.Windows.Forms.CheckBox()
        Me.cbOPCsummeEinheit = New System.Windows.Forms.ComboBox()
        Me.RBOPCsum = New System.Windows.Forms.RadioButton()
        Me.RBOPCmin = New System.Windows.Forms.RadioButton()
        Me.RBOPCmittel = New System.Windows.Forms.RadioButton()
        Me.RBOPCmomentan = New System.Windows.Forms.RadioButton()
        Me.RBOPCmax = New System.Windows.Forms.RadioButton()
        Me.txtAusgabeWert = New System.Windows.Forms.TextBox()
        Me.Label45 = New System.Windows.Forms.Label()
        Me.Label32 = New System.Windows.Forms.Label()
        Me.txtValue = New System.Windows.Forms.TextBox()
        Me.Label36 = New System.Windows.Forms.Label()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.Label27 = New System.Windows.Forms.Label()
        Me.Label51 = New System.Windows.Forms.Label()
        Me.Button9 = New System.Windows.Forms.Button()
        Me.Label38 = New System.Windows.Forms.Label()
        Me.txtErfassteItem = New System.Windows.Forms.TextBox()
        Me.TabAusgabe = New System.Windows.Forms.TabPage()
        Me.TabControl1 = New System.Windows.Forms.TabControl()
        Me.TabPage1 = New System.Windows.Forms.TabPage()
        Me.Panel3 = New System.Windows.Forms.Panel()
        Me.DTPAbfrageDatum = New System.Windows.Forms.DateTimePicker()
        Me.ProgressBar2 = New System.Windows.Forms.ProgressBar()
        Me.CBAufVortag = New System.Windows.Forms.CheckBox()
        Me.Label61 = New System.Windows.Forms.Label()
        Me.cbAbDatumEinlesen = New System.Windows.Forms.CheckBox()
        Me.Button10 = New System.Windows.Forms.Button()
        Me.Panel5 = New System.Windows.Forms.Panel()
        Me.Label68 = New System.Windows.Forms.Label()
        Me.CBEinParameter = New System.Windows.Forms.ComboBox()
        Me.RBAlleParameter = New System.Windows.Forms.RadioButton()
        Me.RBEinParameter = New System.Windows.Forms.RadioButton()
        Me.Label78 = New System.Windows.Forms.Label()
        Me.Label29 = New System.Windows.Forms.Label()
        Me.CBZeitsteuerung = New System.Windows.Forms.CheckBox()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.Panel4 = New System.Windows.Forms.Panel()
        Me.Label102 = New System.Windows.Forms.Label()
        Me.lbNextZykMB = New System.Windows.Forms.Label()
        Me.Label64 = New System.Windows.Forms.Label()
        Me.MaskedUhrzeit = New System.Windows.Forms.MaskedTextBox()
        Me.txtZyklusStartMinuteMB = New System.Windows.Forms.TextBox()
        Me.MaskedUhrzeit0001 = New System.Windows.Forms.MaskedTextBox()
        Me.RBUhrzeit = New System.Windows.Forms.RadioButton()
        Me.txtMinuten = New System.Windows.Forms.TextBox()
        Me.RBAlleMinuten = New System.Windows.Forms.RadioButton()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.cbOPCNichtAuslesen = New System.Windows.Forms.CheckBox()
        Me.cbInArchivMB = New System.Windows.Forms.CheckBox()
        Me.Label94 = New System.Windows.Forms.Label()
        Me.CBWertÜberschreiben = New System.Windows.Forms.CheckBox()
        Me.ButtonSofort = New System.Windows.Forms.Button()
        Me.lbTimertickMB = New System.Windows.Forms.Label()
        Me.TabPage2 = New System.Windows.Forms.TabPage()
        Me.Panel7 = New System.Windows.Forms.Panel()
        Me.cbInArchivTB = New System.Windows.Forms.CheckBox()
        Me.cbTagInMonat = New System.Windows.Forms.CheckBox()
        Me.Label97 = New System.Windows.Forms.Label()
        Me.ButtonSofortTB = New System.Windows.Forms.Button()
        Me.cbMBWertÜberschreiben = New System.Windows.Forms.CheckBox()
        Me.Label77 = New System.Windows.Forms.Label()
        Me.Label67 = New System.Windows.Forms.Label()
        Me.CBZeitsteuerungTB = New System.Windows.Forms.CheckBox()
        Me.PictureBox3 = New System.Windows.Forms.PictureBox()
        Me.Panel6 = New System.Windows.Forms.Panel()
        Me.Label69 = New System.Windows.Forms.Label()
        Me.CBEinParameterTB = New System.Windows.Forms.ComboBox()
        Me.RBEinParameterTB = New System.Windows.Forms.RadioButton()
        Me.RBAlleParameterTB = New System.Windows.Forms.RadioButton()
        Me.Panel9 = New System.Windows.Forms.Panel()
        Me.cbWerteVortagUndAktutagTB = New System.Windows.Forms.CheckBox()
        Me.Label96 = New System.Windows.Forms.Label()
        Me.ProgressBarTB = New System.Windows.Forms.ProgressBar()
        Me.DTPAbfrageDatumTB = New System.Windows.Forms.DateTimePicker()
        Me.Button11 = New System.Windows.Forms.Button()
        Me.CBAufVortagTB = New System.Windows.Forms.CheckBox()
        Me.cbAbDatumEinlesenTB = New System.Windows.Forms.CheckBox()
        Me.Panel8 = New System.Windows.Forms.Panel()
        Me.Label101 = New System.Windows.Forms.Label()
        Me.lbNextZykTB = New System.Windows.Forms.Label()
        Me.Label95 = New System.Windows.Forms.Label()
        Me.txtZyklusStartMinuteTB = New System.Windows.Forms.TextBox()
        Me.txtMinutenTB = New System.Windows.Forms.TextBox()
        Me.MaskedUhrzeit0001TB = New System.Windows.Forms.MaskedTextBox()
        Me.MaskedUhrzeitTB = New System.Windows.Forms.MaskedTextBox()
        Me.RBUhrzeitTB = New System.Windows.Forms.RadioButton()
        Me.RBAlleMinutenTB = New System.Windows.Forms.RadioButton()
        Me.lbTimerTickTB = New System.Windows.Forms.Label()
        Me.TabPage3 = New System.Windows.Forms.TabPage()
        Me.Panel13 = New System.Windows.Forms.Panel()
        Me.Label100 = New System.Windows.Forms.Label()
        Me.ButtonSofortSB = New System.Windows.Forms.Button()
        Me.Panel12 = New System.Windows.Forms.Panel()
        Me.dtpAbfrageDatumSB = New System.Windows.Forms.DateTimePicker()
        Me.cbAufVortagSB = New System.Windows.Forms.CheckBox()
        Me.Label99 = New System.Windows.Forms.Label()
        Me.Panel11 = New System.Windows.Forms.Panel()
        Me.Label103 = New System.Windows.Forms.Label()
        Me.lbNextZykSB = New System.Windows.Forms.Label()
        Me.Label98 = New System.Windows.Forms.Label()
        Me.txtMinutenSB = New System.Windows.Forms.TextBox()
        Me.MaskedUhrzeitSB = New System.Windows.Forms.MaskedTextBox()
        Me.rbAlleMinutenSB = New System.Windows.Forms.RadioButton()
        Me.rbUhrzeitSB = New System.Windows.Forms.RadioButton()
        Me.txOPCistTrueDelaySB = New System.Windows.Forms.TextBox()
        Me.MaskedUhrzeit0001SB = New System.Windows.Forms.MaskedTextBox()
        Me.GroupBox26 = New System.Windows.Forms.GroupBox()
        Me.rbOPCistTrueSB = New System.Windows.Forms.RadioButton()
        Me.cbOPCistTrueSB = New System.Windows.Forms.ComboBox()
        Me.txtZyklusStartMinuteSB = New System.Windows.Forms.TextBox()
        Me.lbOPCistTrueDBNrSB = New System.Windows.Forms.Label()
        Me.Label91 = New System.Windows.Forms.Label()
        Me.Panel10 = New System.Windows.Forms.Panel()
        Me.Label74 = New System.Windows.Forms.Label()
        Me.RBAlleParameterSB = New System.Windows.Forms.RadioButton()
        Me.RBEinParameterSB = New System.Windows.Forms.RadioButton()
        Me.cbEinParameterSB = New System.Windows.Forms.ComboBox()
        Me.Label75 = New System.Windows.Forms.Label()
        Me.Label73 = New System.Windows.Forms.Label()
        Me.cbZeitsteuerungSB = New System.Windows.Forms.CheckBox()
        Me.PictureBox4 = New System.Windows.Forms.PictureBox()
        Me.Label28 = New System.Windows.Forms.Label()
        Me.TabHilfe = New System.Windows.Forms.TabPage()
        Me.pbHelpTyp4_1 = New System.Windows.Forms.PictureBox()
        Me.enPBmdb = New System.Windows.Forms.PictureBox()
        Me.enPBcsv3 = New System.Windows.Forms.PictureBox()
        Me.enPBcsv2 = New System.Windows.Forms.PictureBox()
        Me.pbHelpTyp1_2 = New System.Windows.Forms.PictureBox()
        Me.enPBcsv1 = New System.Windows.Forms.PictureBox()
        Me.Label60 = New System.Windows.Forms.Label()
        Me.GroupBox14 = New System.Windows.Forms.GroupBox()
        Me.PictureBox26 = New System.Windows.Forms.PictureBox()
        Me.PictureBox25 = New System.Windows.Forms.PictureBox()
        Me.PictureBox18 = New System.Windows.Forms.PictureBox()
        Me.PictureBox17 = New System.Windows.Forms.PictureBox()
        Me.Label62 = New System.Windows.Forms.Label()
        Me.Label63 = New System.Windows.Forms.Label()
        Me.PictureBox15 = New System.Windows.Forms.PictureBox()
        Me.PictureBox16 = New System.Windows.Forms.PictureBox()
        Me.Label59 = New System.Windows.Forms.Label()
        Me.Label47 = New System.Windows.Forms.Label()
        Me.cbTypAlle = New System.Windows.Forms.ComboBox()
        Me.pbHelpTyp1_1 = New System.Windows.Forms.PictureBox()
        Me.pbHelpDB = New System.Windows.Forms.PictureBox()
        Me.pbHelpH260 = New System.Windows.Forms.PictureBox()
        Me.pbHelpTyp2_1 = New System.Windows.Forms.PictureBox()
        Me.pbHelpTyp2_2 = New System.Windows.Forms.PictureBox()
        Me.TabConfig = New System.Windows.Forms.TabPage()
        Me.TabControl3 = New System.Windows.Forms.TabControl()
        Me.TabPage4 = New System.Windows.Forms.TabPage()
        Me.cbLoggerKeinHinweisBeimBeenden = New System.Windows.Forms.CheckBox()
        Me.GroupBox6 = New System.Windows.Forms.GroupBox()
        Me.tbAdminPW = New System.Windows.Forms.TextBox()
        Me.Label107 = New System.Windows.Forms.Label()
        Me.cbDLSchreibschutzAdmin = New System.Windows.Forms.CheckBox()
        Me.GroupBox15 = New System.Windows.Forms.GroupBox()
        Me.cbOPCAutostart = New System.Windows.Forms.CheckBox()
        Me.GroupBox13 = New System.Windows.Forms.GroupBox()
        Me.nudDLWindowsAutostart = New System.Windows.Forms.NumericUpDown()
        Me.DLWindowsAutostart = New System.Windows.Forms.CheckBox()
        Me.GroupBox3 = New System.Windows.Forms.GroupBox()
        Me.nudStartTage = New System.Windows.Forms.NumericUpDown()
        Me.cbLoggerBeimStartAuslesenTB = New System.Windows.Forms.CheckBox()
        Me.cbBeiStart3TageVorherAuslesen = New System.Windows.Forms.CheckBox()
        Me.cbLoggerBeimStartAuslesen = New System.Windows.Forms.CheckBox()
        Me.cbLoggerBeimStartAuslesenSB = New System.Windows.Forms.CheckBox()
        Me.cbMinimiertStarten = New System.Windows.Forms.CheckBox()
        Me.cbLoggerNachAuslesenBeenden = New System.Windows.Forms.CheckBox()
        Me.TabPage5 = New System.Windows.Forms.TabPage()
        Me.GroupBox24 = New System.Windows.Forms.GroupBox()
        Me.GroupBox25 = New System.Windows.Forms.GroupBox()
        Me.Button16 = New System.Windows.Forms.Button()
        Me.Button17 = New System.Windows.Forms.Button()
        Me.Label93 = New System.Windows.Forms.Label()
        Me.GroupBox22 = New System.Windows.Forms.GroupBox()
        Me.GroupBox23 = New System.Windows.Forms.GroupBox()
        Me.Button14 = New System.Windows.Forms.Button()
        Me.Button15 = New System.Windows.Forms.Button()
        Me.Label80 = New System.Windows.Forms.Label()
        Me.GroupBox16 = New System.Windows.Forms.GroupBox()
        Me.Label31 = New System.Windows.Forms.Label()
        Me.Button3 = New System.Windows.Forms.Button()
        Me.TabPage6 = New System.Windows.Forms.TabPage()
        Me.Label108 = New System.Windows.Forms.Label()
        Me.Label106 = New System.Windows.Forms.Label()
        Me.tbPWAdminZugang = New System.Windows.Forms.TextBox()
        Me.btAdministrator = New System.Windows.Forms.Button()
        Me.GroupBoxINI = New System.Windows.Forms.GroupBox()
        Me.Label104 = New System.Windows.Forms.Label()
        Me.Label105 = New System.Windows.Forms.Label()
        Me.btINIConfig = New System.Windows.Forms.Button()
        Me.cbSchreibschutz = New System.Windows.Forms.CheckBox()
        Me.lbLoggerpfad = New System.Windows.Forms.Label()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.OpenFileDialog1 = New System.Windows.Forms.OpenFileDialog()
        Me.NotifyIcon1 = New System.Windows.Forms.NotifyIcon(Me.components)
        Me.TimerZeitsteuerungSetup = New System.Windows.Forms.Timer(Me.components)
        Me.TimerAbfrageZeiten = New System.Windows.Forms.Timer(Me.components)
        Me.TimerOPCaktualisieren = New System.Windows.Forms.Timer(Me.components)
        Me.TimerLoggerAusschalten = New System.Windows.Forms.Timer(Me.components)
        Me.TimerAusleseverzBeimStart = New System.Windows.Forms.Timer(Me.components)
        Me.TimerLoggerEinAusInRegistry = New System.Windows.Forms.Timer(Me.components)
        Me.OpcServerDialog1 = New OpcLabs.EasyOpc.Forms.Browsing.OpcServerDialog(Me.components)
        Me.OpcBrowseDialog1 = New OpcLabs.EasyOpc.Forms.Browsing.OpcBrowseDialog(Me.components)
        Me.UaBrowseDialog1 = New OpcLabs.EasyOpc.UA.Forms.Browsing.UABrowseDialog(Me.components)
        Me.UaDataDialog1 = New OpcLabs.EasyOpc.UA.Forms.Browsing.UADataDialog(Me.components)
        Me.UaHostAndEndpointDialog1 = New OpcLabs.EasyOpc.UA.Forms.Browsing.UAHostAndEndpointDialog(Me.components)
        Me.opcDaPropertyDialog1 = New OpcLabs.EasyOpc.DataAccess.Forms.Browsing.DAPropertyDialog(Me.components)
        Me.EasyDAClient1 = New OpcLabs.EasyOpc.DataAccess.EasyDAClient(Me.components)
        Me.TimerZeitsteuerungSetupTB = New System.Windows.Forms.Timer(Me.components)
        Me.TimerAbfrageZeitenTB = New System.Windows.Forms.Timer(Me.components)
        Me.TimerZeitsteuerungSetupSB = New System.Windows.Forms.Timer(Me.components)
        Me.TimerAbfrageZeitenSB = New System.Windows.Forms.Timer(Me.components)
        Me.SaveFileDialog1 = New System.Windows.Forms.SaveFileDialog()
        Me.tmOPCistTrueSB = New System.Windows.Forms.Timer(Me.components)
        Me.EasyUAClientConfiguration1 = New OpcLabs.EasyOpc.UA.EasyUAClientConfiguration(Me.components)
        Me.Label161 = New System.Windows.Forms.Label()
        Me.Label162 = New System.Windows.Forms.Label()
        Me.cbDLWindowsAutostartPerRegistry = New System.Windows.Forms.CheckBox()
        Me.SplitContainer1.Panel1.SuspendLayout()
        Me.SplitContainer1.Panel2.SuspendLayout()
        Me.SplitContainer1.SuspendLayout()
        Me.Panel1.SuspendLayout()
        CType(Me.PictureBox5, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.StatusStrip1.SuspendLayout()
        Me.TabControl6.SuspendLayout()
        Me.TabCSV.SuspendLayout()
        Me.TabControl2.SuspendLayout()
        Me.TabStandard.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.TabSBW.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.GroupBoxDateiname.SuspendLayout()
        Me.TabAccess.SuspendLayout()
        Me.GroupBox7.SuspendLayout()
        Me.GroupBox5.SuspendLayout()
        Me.TabExcel.SuspendLayout()
        Me.GroupBox8.SuspendLayout()
        Me.GroupBox9.SuspendLayout()
        Me.TabOPC.SuspendLayout()
        Me.gbOPCneu.SuspendLayout()
        Me.GroupBox11.SuspendLayout()
        Me.GroupBox4.SuspendLayout()
        Me.TabAusgabe.SuspendLayout()
        Me.TabControl1.SuspendLayout()
        Me.TabPage1.SuspendLayout()
        Me.Panel3.SuspendLayout()
        Me.Panel5.SuspendLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel4.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.TabPage2.SuspendLayout()
        Me.Panel7.SuspendLayout()
        CType(Me.PictureBox3, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel6.SuspendLayout()
        Me.Panel9.SuspendLayout()
        Me.Panel8.SuspendLayout()
        Me.TabPage3.SuspendLayout()
        Me.Panel13.SuspendLayout()
        Me.Panel12.SuspendLayout()
        Me.Panel11.SuspendLayout()
        Me.Panel10.SuspendLayout()
        CType(Me.PictureBox4, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabHilfe.SuspendLayout()
        CType(Me.pbHelpTyp4_1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.enPBmdb, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.enPBcsv3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.enPBcsv2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pbHelpTyp1_2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.enPBcsv1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox14.SuspendLayout()
        CType(Me.PictureBox26, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox25, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox18, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox17, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox15, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox16, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pbHelpTyp1_1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pbHelpDB, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pbHelpH260, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pbHelpTyp2_1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pbHelpTyp2_2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabConfig.SuspendLayout()
        Me.TabControl3.SuspendLayout()
        Me.TabPage4.SuspendLayout()
        Me.GroupBox6.SuspendLayout()
        Me.GroupBox15.SuspendLayout()
        Me.GroupBox13.SuspendLayout()
        CType(Me.nudDLWindowsAutostart, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox3.SuspendLayout()
        CType(Me.nudStartTage, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabPage5.SuspendLayout()
        Me.GroupBox24.SuspendLayout()
        Me.GroupBox25.SuspendLayout()
        Me.GroupBox22.SuspendLayout()
        Me.GroupBox23.SuspendLayout()
        Me.GroupBox16.SuspendLayout()
        Me.TabPage6.SuspendLayout()
        Me.GroupBoxINI.SuspendLayout()
        CType(Me.UaBrowseDialog1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.UaDataDialog1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'SplitContainer1
        '
        Me.SplitContainer1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainer1.Location = New System.Drawing.Point(0, 0)
        Me.SplitContainer1.Name = "SplitContainer1"
        '
        'SplitContainer1.Panel1
        '
        Me.SplitContainer1.Panel1.BackColor = System.Drawing.Color.DarkGray
        Me.SplitContainer1.Panel1.Controls.Add(Me.Label3)
        Me.SplitContainer1.Panel1.Controls.Add(Me.lbBTB)
        Me.SplitContainer1.Panel1.Controls.Add(Me.Label2)
        Me.SplitContainer1.Panel1.Controls.Add(Me.ListView1)
        Me.SplitContainer1.Panel1MinSize = 230
        '
        'SplitContainer1.Panel2
        '
        Me.SplitContainer1.Panel2.BackColor = System.Drawing.Color.SteelBlue
        Me.SplitContainer1.Panel2.Controls.Add(Me.Panel1)
        Me.SplitContainer1.Panel2.Controls.Add(Me.PictureBox5)
        Me.SplitContainer1.Panel2.Controls.Add(Me.Label23)
        Me.SplitContainer1.Panel2.Controls.Add(Me.PictureBox2)
        Me.SplitContainer1.Panel2.Controls.Add(Me.Label24)
        Me.SplitContainer1.Panel2.Controls.Add(Me.StatusStrip1)
        Me.SplitContainer1.Panel2.Controls.Add(Me.TabControl6)
        Me.SplitContainer1.Size = New System.Drawing.Size(1026, 638)
        Me.SplitContainer1.SplitterDistance = 263
        Me.SplitContainer1.SplitterWidth = 8
        Me.SplitContainer1.TabIndex = 2
        '
        'Label3
        '
        Me.Label3.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.ForeColor = System.Drawing.Color.White
        Me.Label3.Location = New System.Drawing.Point(63, 1)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(119, 15)
        Me.Label3.TabIndex = 6
        Me.Label3.Text = "Betriebstagebuch"
        '
        'lbBTB
        '
        Me.lbBTB.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lbBTB.BackColor = System.Drawing.Color.DarkGray
        Me.lbBTB.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbBTB.ForeColor = System.Drawing.Color.Black
        Me.lbBTB.FormattingEnabled = True
        Me.lbBTB.ItemHeight = 15
        Me.lbBTB.Location = New System.Drawing.Point(1, 18)
        Me.lbBTB.Name = "lbBTB"
        Me.lbBTB.Size = New System.Drawing.Size(261, 34)
        Me.lbBTB.TabIndex = 5
        '
        'Label2
        '
        Me.Label2.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.ForeColor = System.Drawing.Color.White
        Me.Label2.Location = New System.Drawing.Point(0, 610)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(210, 26)
        Me.Label2.TabIndex = 4
        Me.Label2.Text = "Haken aktiviert = Datenübernahme EIN" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Haken deaktiviert = Datenüber" & _
            "nahme AUS"
        '
        'ListView1
        '
        Me.ListView1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ListView1.BackColor = System.Drawing.SystemColors.Window
        Me.ListView1.CheckBoxes = True
        Me.ListView1.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColHeader1_Par, Me.ColHeader2_Kat, Me.ColumnHeader3_DBNr, Me.ColHeader4KatID, Me.ColZiel})
        Me.ListView1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ListView1.FullRowSelect = True
        Me.ListView1.GridLines = True
        Me.ListView1.HideSelection = False
        Me.ListView1.Location = New System.Drawing.Point(1, 55)
        Me.ListView1.MultiSelect = False
        Me.ListView1.Name = "ListView1"
        Me.ListView1.Size = New System.Drawing.Size(261, 554)
        Me.ListView1.TabIndex = 3
        Me.ListView1.UseCompatibleStateImageBehavior = False
        Me.ListView1.View = System.Windows.Forms.View.Details
        '
        'ColHeader1_Par
        '
        Me.ColHeader1_Par.Text = "Parameter"
        Me.ColHeader1_Par.Width = 250
        '
        'ColHeader2_Kat
        '
        Me.ColHeader2_Kat.Text = "Kategorie"
        Me.ColHeader2_Kat.Width = 0
        '
        'ColumnHeader3_DBNr
        '
        Me.ColumnHeader3_DBNr.Text = "DBNr"
        Me.ColumnHeader3_DBNr.Width = 0
        '
        'ColHeader4KatID
        '
        Me.ColHeader4KatID.Text = "KatID"
        Me.ColHeader4KatID.Width = 0
        '
        'ColZiel
        '
        Me.ColZiel.Text = "Ziel"
        Me.ColZiel.Width = 150
        '
        'Panel1
        '
        Me.Panel1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Panel1.BackColor = System.Drawing.Color.DarkGray
        Me.Panel1.Controls.Add(Me.Button4)
        Me.Panel1.Controls.Add(Me.txBemerkungen)
        Me.Panel1.Controls.Add(Me.Label30)
        Me.Panel1.Controls.Add(Me.Button2)
        Me.Panel1.Controls.Add(Me.Button25)
        Me.Panel1.Controls.Add(Me.Button24)
        Me.Panel1.Controls.Add(Me.Button10_Speichern)
        Me.Panel1.Location = New System.Drawing.Point(-6, 540)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(759, 76)
        Me.Panel1.TabIndex = 37
        '
        'Button4
        '
        Me.Button4.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Button4.BackColor = System.Drawing.SystemColors.Control
        Me.Button4.Image = CType(resources.GetObject("Button4.Image"), System.Drawing.Image)
        Me.Button4.ImageAlign = System.Drawing.ContentAlignment.BottomRight
        Me.Button4.Location = New System.Drawing.Point(630, 3)
        Me.Button4.Name = "Button4"
        Me.Button4.Size = New System.Drawing.Size(123, 71)
        Me.Button4.TabIndex = 36
        Me.Button4.Text = "In den Infobereich minimieren" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10)
        Me.Button4.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.Button4.TextImageRelation = System.Windows.Forms.TextImageRelation.TextAboveImage
        Me.ToolTip1.SetToolTip(Me.Button4, "In den Infobereich minimieren" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "(neben der Uhr) ")
        Me.Button4.UseVisualStyleBackColor = False
        '
        'txBemerkungen
        '
        Me.txBemerkungen.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txBemerkungen.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txBemerkungen.Location = New System.Drawing.Point(275, 17)
        Me.txBemerkungen.Multiline = True
        Me.txBemerkungen.Name = "txBemerkungen"
        Me.txBemerkungen.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txBemerkungen.Size = New System.Drawing.Size(313, 56)
        Me.txBemerkungen.TabIndex = 75
        '
        'Label30
        '
        Me.Label30.AutoSize = True
        Me.Label30.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label30.ForeColor = System.Drawing.SystemColors.ButtonHighlight
        Me.Label30.Location = New System.Drawing.Point(275, 1)
        Me.Label30.Name = "Label30"
        Me.Label30.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label30.Size = New System.Drawing.Size(173, 15)
        Me.Label30.TabIndex = 76
        Me.Label30.Text = "Bemerkungen zum Parameter"
        Me.Label30.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Button2
        '
        Me.Button2.BackColor = System.Drawing.SystemColors.Control
        Me.Button2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button2.Image = CType(resources.GetObject("Button2.Image"), System.Drawing.Image)
        Me.Button2.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Button2.Location = New System.Drawing.Point(177, 49)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(77, 24)
        Me.Button2.TabIndex = 48
        Me.Button2.Text = "Löschen"
        Me.Button2.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ToolTip1.SetToolTip(Me.Button2, "Parameter-Einstellungen löschen" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10))
        Me.Button2.UseVisualStyleBackColor = False
        '
        'Button25
        '
        Me.Button25.BackColor = System.Drawing.SystemColors.Control
        Me.Button25.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button25.Image = CType(resources.GetObject("Button25.Image"), System.Drawing.Image)
        Me.Button25.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Button25.Location = New System.Drawing.Point(177, 25)
        Me.Button25.Name = "Button25"
        Me.Button25.Size = New System.Drawing.Size(77, 24)
        Me.Button25.TabIndex = 47
        Me.Button25.Text = "Einfügen"
        Me.Button25.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Button25.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.ToolTip1.SetToolTip(Me.Button25, "Kopierte Parameter-Einstellungen auf den " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "neuen Parameter übertragen")
        Me.Button25.UseVisualStyleBackColor = False
        '
        'Button24
        '
        Me.Button24.BackColor = System.Drawing.SystemColors.Control
        Me.Button24.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button24.Image = CType(resources.GetObject("Button24.Image"), System.Drawing.Image)
        Me.Button24.Location = New System.Drawing.Point(177, 1)
        Me.Button24.Name = "Button24"
        Me.Button24.Size = New System.Drawing.Size(77, 24)
        Me.Button24.TabIndex = 46
        Me.Button24.Text = "Kopieren"
        Me.Button24.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Button24.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.ToolTip1.SetToolTip(Me.Button24, "Parameter-Einstellungen kopieren um diese" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "auf einen anderen Parameter zu übertr" & _
            "agen ")
        Me.Button24.UseVisualStyleBackColor = False
        '
        'Button10_Speichern
        '
        Me.Button10_Speichern.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Button10_Speichern.BackColor = System.Drawing.SystemColors.Control
        Me.Button10_Speichern.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button10_Speichern.Image = CType(resources.GetObject("Button10_Speichern.Image"), System.Drawing.Image)
        Me.Button10_Speichern.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.Button10_Speichern.Location = New System.Drawing.Point(14, 9)
        Me.Button10_Speichern.Name = "Button10_Speichern"
        Me.Button10_Speichern.Size = New System.Drawing.Size(152, 56)
        Me.Button10_Speichern.TabIndex = 28
        Me.Button10_Speichern.Text = "Einstellungen speichern"
        Me.Button10_Speichern.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.Button10_Speichern.UseVisualStyleBackColor = False
        '
        'PictureBox5
        '
        Me.PictureBox5.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.PictureBox5.BackColor = System.Drawing.Color.Transparent
        Me.PictureBox5.Cursor = System.Windows.Forms.Cursors.Hand
        Me.PictureBox5.Image = CType(resources.GetObject("PictureBox5.Image"), System.Drawing.Image)
        Me.PictureBox5.Location = New System.Drawing.Point(691, 5)
        Me.PictureBox5.Name = "PictureBox5"
        Me.PictureBox5.Size = New System.Drawing.Size(64, 64)
        Me.PictureBox5.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PictureBox5.TabIndex = 41
        Me.PictureBox5.TabStop = False
        '
        'Label23
        '
        Me.Label23.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label23.AutoSize = True
        Me.Label23.BackColor = System.Drawing.Color.Transparent
        Me.Label23.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label23.ForeColor = System.Drawing.Color.White
        Me.Label23.Location = New System.Drawing.Point(55, 17)
        Me.Label23.Name = "Label23"
        Me.Label23.Size = New System.Drawing.Size(173, 24)
        Me.Label23.TabIndex = 39
        Me.Label23.Text = "Datenlogger OPC"
        Me.Label23.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'PictureBox2
        '
        Me.PictureBox2.Image = CType(resources.GetObject("PictureBox2.Image"), System.Drawing.Image)
        Me.PictureBox2.Location = New System.Drawing.Point(13, 13)
        Me.PictureBox2.Name = "PictureBox2"
        Me.PictureBox2.Size = New System.Drawing.Size(32, 32)
        Me.PictureBox2.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PictureBox2.TabIndex = 38
        Me.PictureBox2.TabStop = False
        '
        'Label24
        '
        Me.Label24.AutoSize = True
        Me.Label24.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label24.ForeColor = System.Drawing.Color.White
        Me.Label24.Location = New System.Drawing.Point(245, 11)
        Me.Label24.Name = "Label24"
        Me.Label24.Size = New System.Drawing.Size(392, 30)
        Me.Label24.TabIndex = 40
        Me.Label24.Text = "Dieses Modul durchsucht Datenquellen und speichert die gefundenen " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Nutzdaten in das Rentetix DALTETEC Betrieb" & _
            "stagebuch NG."
        '
        'StatusStrip1
        '
        Me.StatusStrip1.BackColor = System.Drawing.SystemColors.Control
        Me.StatusStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripStatusLabel5, Me.ToolStripProgressBar1, Me.ToolStripStatusLabel1, Me.ToolStripStatusLabel2, Me.ToolStripStatusLabel3, Me.ToolStripStatusLabel4})
        Me.StatusStrip1.Location = New System.Drawing.Point(0, 616)
        Me.StatusStrip1.Name = "StatusStrip1"
        Me.StatusStrip1.Size = New System.Drawing.Size(755, 22)
        Me.StatusStrip1.TabIndex = 18
        Me.StatusStrip1.Text = "StatusStrip1"
        '
        'ToolStripStatusLabel5
        '
        Me.ToolStripStatusLabel5.Name = "ToolStripStatusLabel5"
        Me.ToolStripStatusLabel5.Size = New System.Drawing.Size(0, 17)
        '
        'ToolStripProgressBar1
        '
        Me.ToolStripProgressBar1.Margin = New System.Windows.Forms.Padding(1)
        Me.ToolStripProgressBar1.Name = "ToolStripProgressBar1"
        Me.ToolStripProgressBar1.Size = New System.Drawing.Size(300, 20)
        Me.ToolStripProgressBar1.Step = 1
        Me.ToolStripProgressBar1.Style = System.Windows.Forms.ProgressBarStyle.Continuous
        Me.ToolStripProgressBar1.Visible = False
        '
        'ToolStripStatusLabel1
        '
        Me.ToolStripStatusLabel1.LinkColor = System.Drawing.Color.LightSkyBlue
        Me.ToolStripStatusLabel1.Name = "ToolStripStatusLabel1"
        Me.ToolStripStatusLabel1.Size = New System.Drawing.Size(0, 17)
        '
        'ToolStripStatusLabel2
        '
        Me.ToolStripStatusLabel2.LinkColor = System.Drawing.Color.LightSkyBlue
        Me.ToolStripStatusLabel2.Name = "ToolStripStatusLabel2"
        Me.ToolStripStatusLabel2.Size = New System.Drawing.Size(0, 17)
        '
        'ToolStripStatusLabel3
        '
        Me.ToolStripStatusLabel3.BackColor = System.Drawing.SystemColors.Control
        Me.ToolStripStatusLabel3.Name = "ToolStripStatusLabel3"
        Me.ToolStripStatusLabel3.Size = New System.Drawing.Size(12, 17)
        Me.ToolStripStatusLabel3.Text = "-"
        Me.ToolStripStatusLabel3.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ToolStripStatusLabel3.Visible = False
        '
        'ToolStripStatusLabel4
        '
        Me.ToolStripStatusLabel4.LinkColor = System.Drawing.Color.LightSkyBlue
        Me.ToolStripStatusLabel4.Name = "ToolStripStatusLabel4"
        Me.ToolStripStatusLabel4.Size = New System.Drawing.Size(0, 17)
        '
        'TabControl6
        '
        Me.TabControl6.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TabControl6.Controls.Add(Me.TabCSV)
        Me.TabControl6.Controls.Add(Me.TabAccess)
        Me.TabControl6.Controls.Add(Me.TabExcel)
        Me.TabControl6.Controls.Add(Me.TabOPC)
        Me.TabControl6.Controls.Add(Me.TabAusgabe)
        Me.TabControl6.Controls.Add(Me.TabHilfe)
        Me.TabControl6.Controls.Add(Me.TabConfig)
        Me.TabControl6.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TabControl6.ImageList = Me.ImageList1
        Me.TabControl6.ItemSize = New System.Drawing.Size(100, 20)
        Me.TabControl6.Location = New System.Drawing.Point(-4, 49)
        Me.TabControl6.Name = "TabControl6"
        Me.TabControl6.Padding = New System.Drawing.Point(8, 3)
        Me.TabControl6.SelectedIndex = 0
        Me.TabControl6.Size = New System.Drawing.Size(759, 494)
        Me.TabControl6.TabIndex = 17
        '
        'TabCSV
        '
        Me.TabCSV.BackColor = System.Drawing.SystemColors.Control
        Me.TabCSV.Controls.Add(Me.TabControl2)
        Me.TabCSV.Controls.Add(Me.CBTrenner)
        Me.TabCSV.Controls.Add(Me.CBZielCSV)
        Me.TabCSV.Controls.Add(Me.CBTypCSV)
        Me.TabCSV.Controls.Add(Me.txtQuellpfad_CSV)
        Me.TabCSV.Controls.Add(Me.Label21)
        Me.TabCSV.Controls.Add(Me.GroupBox2)
        Me.TabCSV.Controls.Add(Me.Label6)
        Me.TabCSV.Controls.Add(Me.RBQuelleMitDatum)
        Me.TabCSV.Controls.Add(Me.GroupBoxDateiname)
        Me.TabCSV.Controls.Add(Me.RBQuelleNeueste)
        Me.TabCSV.Controls.Add(Me.RBQuelleGleich)
        Me.TabCSV.Controls.Add(Me.Label5)
        Me.TabCSV.Controls.Add(Me.Label4)
        Me.TabCSV.Controls.Add(Me.Button13)
        Me.TabCSV.Controls.Add(Me.Label1)
        Me.TabCSV.ImageIndex = 2
        Me.TabCSV.Location = New System.Drawing.Point(4, 24)
        Me.TabCSV.Name = "TabCSV"
        Me.TabCSV.Padding = New System.Windows.Forms.Padding(3)
        Me.TabCSV.Size = New System.Drawing.Size(751, 466)
        Me.TabCSV.TabIndex = 0
        Me.TabCSV.Text = "Textdatei (csv)"
        '
        'TabControl2
        '
        Me.TabControl2.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TabControl2.Controls.Add(Me.TabStandard)
        Me.TabControl2.Controls.Add(Me.TabSBW)
        Me.TabControl2.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TabControl2.ImageList = Me.ImageList1
        Me.TabControl2.Location = New System.Drawing.Point(10, 237)
        Me.TabControl2.Name = "TabControl2"
        Me.TabControl2.Padding = New System.Drawing.Point(8, 3)
        Me.TabControl2.SelectedIndex = 0
        Me.TabControl2.Size = New System.Drawing.Size(735, 144)
        Me.TabControl2.TabIndex = 38
        '
        'TabStandard
        '
        Me.TabStandard.BackColor = System.Drawing.SystemColors.Control
        Me.TabStandard.Controls.Add(Me.GroupBox1)
        Me.TabStandard.ImageIndex = 1
        Me.TabStandard.Location = New System.Drawing.Point(4, 24)
        Me.TabStandard.Name = "TabStandard"
        Me.TabStandard.Padding = New System.Windows.Forms.Padding(5)
        Me.TabStandard.Size = New System.Drawing.Size(727, 116)
        Me.TabStandard.TabIndex = 0
        Me.TabStandard.Text = "CSV "
        '
        'GroupBox1
        '
        Me.GroupBox1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox1.Controls.Add(Me.txErgMalFaktor)
        Me.GroupBox1.Controls.Add(Me.lbFaktor)
        Me.GroupBox1.Controls.Add(Me.TextBox5)
        Me.GroupBox1.Controls.Add(Me.TextBox3)
        Me.GroupBox1.Controls.Add(Me.TextBox1)
        Me.GroupBox1.Controls.Add(Me.cbVerdichtungsArtTB)
        Me.GroupBox1.Controls.Add(Me.Label92)
        Me.GroupBox1.Controls.Add(Me.cbVerdichtungTB)
        Me.GroupBox1.Controls.Add(Me.lbVerdichtung)
        Me.GroupBox1.Controls.Add(Me.TextBox4)
        Me.GroupBox1.Controls.Add(Me.Label20)
        Me.GroupBox1.Controls.Add(Me.Label18)
        Me.GroupBox1.Controls.Add(Me.Label17)
        Me.GroupBox1.Controls.Add(Me.Label16)
        Me.GroupBox1.Controls.Add(Me.Label15)
        Me.GroupBox1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox1.Location = New System.Drawing.Point(-1, 1)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(726, 110)
        Me.GroupBox1.TabIndex = 28
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Position des gesuchten Wertes innerhalb der Quelldatei"
        '
        'txErgMalFaktor
        '
        Me.txErgMalFaktor.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txErgMalFaktor.Location = New System.Drawing.Point(617, 83)
        Me.txErgMalFaktor.Name = "txErgMalFaktor"
        Me.txErgMalFaktor.Size = New System.Drawing.Size(50, 21)
        Me.txErgMalFaktor.TabIndex = 33
        Me.txErgMalFaktor.Text = "1"
        Me.txErgMalFaktor.Visible = False
        '
        'lbFaktor
        '
        Me.lbFaktor.AutoSize = True
        Me.lbFaktor.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbFaktor.Location = New System.Drawing.Point(580, 88)
        Me.lbFaktor.Name = "lbFaktor"
        Me.lbFaktor.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lbFaktor.Size = New System.Drawing.Size(37, 13)
        Me.lbFaktor.TabIndex = 34
        Me.lbFaktor.Text = "Faktor"
        Me.lbFaktor.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ToolTip1.SetToolTip(Me.lbFaktor, "Ergebnis * Faktor")
        Me.lbFaktor.Visible = False
        '
        'TextBox5
        '
        Me.TextBox5.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TextBox5.Location = New System.Drawing.Point(258, 83)
        Me.TextBox5.Name = "TextBox5"
        Me.TextBox5.Size = New System.Drawing.Size(58, 21)
        Me.TextBox5.TabIndex = 3
        Me.TextBox5.Visible = False
        '
        'TextBox3
        '
        Me.TextBox3.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TextBox3.Location = New System.Drawing.Point(259, 59)
        Me.TextBox3.Name = "TextBox3"
        Me.TextBox3.Size = New System.Drawing.Size(57, 21)
        Me.TextBox3.TabIndex = 1
        Me.TextBox3.Visible = False
        '
        'TextBox1
        '
        Me.TextBox1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TextBox1.Location = New System.Drawing.Point(259, 35)
        Me.TextBox1.Name = "TextBox1"
        Me.TextBox1.Size = New System.Drawing.Size(57, 21)
        Me.TextBox1.TabIndex = 0
        Me.TextBox1.Visible = False
        '
        'cbVerdichtungsArtTB
        '
        Me.cbVerdichtungsArtTB.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbVerdichtungsArtTB.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cbVerdichtungsArtTB.FormattingEnabled = True
        Me.cbVerdichtungsArtTB.Location = New System.Drawing.Point(501, 58)
        Me.cbVerdichtungsArtTB.Name = "cbVerdichtungsArtTB"
        Me.cbVerdichtungsArtTB.Size = New System.Drawing.Size(165, 23)
        Me.cbVerdichtungsArtTB.TabIndex = 29
        Me.ToolTip1.SetToolTip(Me.cbVerdichtungsArtTB, "Ermittelt aus den Rohdaten der Quelldatei:" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Summe" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Mi" & _
                "nimalwert" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Mittelwert" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Maximalwert" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "(Einstellung wird auch für" & _
                " den Tagesbericht im " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Betriebstagebuch übernommen)")
        Me.cbVerdichtungsArtTB.Visible = False
        '
        'Label92
        '
        Me.Label92.AutoSize = True
        Me.Label92.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label92.Location = New System.Drawing.Point(337, 62)
        Me.InitializeComponentPart2()
        Me.InitializeComponentPart3()
        Me.InitializeComponentPart4()
        Me.InitializeComponentPart5()
        Me.InitializeComponentPart6()
    End Sub

End Class
