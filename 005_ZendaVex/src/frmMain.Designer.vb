Partial Class frmMain
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmMain))
        Me.SplitContainer1 = New System.Windows.Forms.SplitContainer
        Me.Label3 = New System.Windows.Forms.Label
        Me.lbBTB = New System.Windows.Forms.ListBox
        Me.Label2 = New System.Windows.Forms.Label
        Me.ListView1 = New System.Windows.Forms.ListView
        Me.ColHeader1_Par = New System.Windows.Forms.ColumnHeader
        Me.ColHeader2_Kat = New System.Windows.Forms.ColumnHeader
        Me.ColumnHeader3_DBNr = New System.Windows.Forms.ColumnHeader
        Me.ColHeader4KatID = New System.Windows.Forms.ColumnHeader
        Me.ColZiel = New System.Windows.Forms.ColumnHeader
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.Button4 = New System.Windows.Forms.Button
        Me.txBemerkungen = New System.Windows.Forms.TextBox
        Me.Label30 = New System.Windows.Forms.Label
        Me.Button2 = New System.Windows.Forms.Button
        Me.Button25 = New System.Windows.Forms.Button
        Me.Button24 = New System.Windows.Forms.Button
        Me.Button10_Speichern = New System.Windows.Forms.Button
        Me.PictureBox5 = New System.Windows.Forms.PictureBox
        Me.Label23 = New System.Windows.Forms.Label
        Me.PictureBox2 = New System.Windows.Forms.PictureBox
        Me.Label24 = New System.Windows.Forms.Label
        Me.StatusStrip1 = New System.Windows.Forms.StatusStrip
        Me.ToolStripStatusLabel1 = New System.Windows.Forms.ToolStripStatusLabel
        Me.ToolStripStatusLabel2 = New System.Windows.Forms.ToolStripStatusLabel
        Me.ToolStripProgressBar1 = New System.Windows.Forms.ToolStripProgressBar
        Me.ToolStripStatusLabel3 = New System.Windows.Forms.ToolStripStatusLabel
        Me.TabControl6 = New System.Windows.Forms.TabControl
        Me.TabCSV = New System.Windows.Forms.TabPage
        Me.cb1000erPunkt = New System.Windows.Forms.CheckBox
        Me.TabControl2 = New System.Windows.Forms.TabControl
        Me.TabStandard = New System.Windows.Forms.TabPage
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.txErgMalFaktor = New System.Windows.Forms.TextBox
        Me.lbFaktor = New System.Windows.Forms.Label
        Me.TextBox5 = New System.Windows.Forms.TextBox
        Me.TextBox3 = New System.Windows.Forms.TextBox
        Me.TextBox1 = New System.Windows.Forms.TextBox
        Me.cbVerdichtungsArtTB = New System.Windows.Forms.ComboBox
        Me.Label92 = New System.Windows.Forms.Label
        Me.cbVerdichtungTB = New System.Windows.Forms.ComboBox
        Me.lbVerdichtung = New System.Windows.Forms.Label
        Me.TextBox4 = New System.Windows.Forms.TextBox
        Me.Label20 = New System.Windows.Forms.Label
        Me.Label18 = New System.Windows.Forms.Label
        Me.Label17 = New System.Windows.Forms.Label
        Me.Label16 = New System.Windows.Forms.Label
        Me.Label15 = New System.Windows.Forms.Label
        Me.TabSBW = New System.Windows.Forms.TabPage
        Me.txBÜDauer = New System.Windows.Forms.TextBox
        Me.Label71 = New System.Windows.Forms.Label
        Me.txBÜm3 = New System.Windows.Forms.TextBox
        Me.txBÜBeginn = New System.Windows.Forms.TextBox
        Me.Label84 = New System.Windows.Forms.Label
        Me.txBÜEnde = New System.Windows.Forms.TextBox
        Me.Label85 = New System.Windows.Forms.Label
        Me.Label87 = New System.Windows.Forms.Label
        Me.GroupBox15 = New System.Windows.Forms.GroupBox
        Me.GroupBox17 = New System.Windows.Forms.GroupBox
        Me.Label136 = New System.Windows.Forms.Label
        Me.txNiederschlag = New System.Windows.Forms.TextBox
        Me.Label137 = New System.Windows.Forms.Label
        Me.txKÜDauer = New System.Windows.Forms.TextBox
        Me.Label131 = New System.Windows.Forms.Label
        Me.txKÜBeginn = New System.Windows.Forms.TextBox
        Me.Label132 = New System.Windows.Forms.Label
        Me.txKÜEnde = New System.Windows.Forms.TextBox
        Me.Label134 = New System.Windows.Forms.Label
        Me.txBEDauer = New System.Windows.Forms.TextBox
        Me.Label72 = New System.Windows.Forms.Label
        Me.Label88 = New System.Windows.Forms.Label
        Me.txKÜm3 = New System.Windows.Forms.TextBox
        Me.Label89 = New System.Windows.Forms.Label
        Me.Label83 = New System.Windows.Forms.Label
        Me.Label82 = New System.Windows.Forms.Label
        Me.txBEHmaxZeit = New System.Windows.Forms.TextBox
        Me.txBEBeginn = New System.Windows.Forms.TextBox
        Me.txBEHmaxM = New System.Windows.Forms.TextBox
        Me.Label79 = New System.Windows.Forms.Label
        Me.txBEEnde = New System.Windows.Forms.TextBox
        Me.Label81 = New System.Windows.Forms.Label
        Me.Label76 = New System.Windows.Forms.Label
        Me.Label70 = New System.Windows.Forms.Label
        Me.Label122 = New System.Windows.Forms.Label
        Me.GroupBox18 = New System.Windows.Forms.GroupBox
        Me.GroupBox19 = New System.Windows.Forms.GroupBox
        Me.GroupBox12 = New System.Windows.Forms.GroupBox
        Me.TabSBW4 = New System.Windows.Forms.TabPage
        Me.txSBW4ParNameBUNiveau = New System.Windows.Forms.TextBox
        Me.txSBW4ParNameKUNiveau = New System.Windows.Forms.TextBox
        Me.Label154 = New System.Windows.Forms.Label
        Me.Label142 = New System.Windows.Forms.Label
        Me.Label141 = New System.Windows.Forms.Label
        Me.Label129 = New System.Windows.Forms.Label
        Me.txSBW4BUm = New System.Windows.Forms.TextBox
        Me.lbmcm3 = New System.Windows.Forms.Label
        Me.txSBW4KUm = New System.Windows.Forms.TextBox
        Me.Label127 = New System.Windows.Forms.Label
        Me.lbmcm2 = New System.Windows.Forms.Label
        Me.GroupBox26 = New System.Windows.Forms.GroupBox
        Me.Label130 = New System.Windows.Forms.Label
        Me.rbUberlaufMengeLS = New System.Windows.Forms.RadioButton
        Me.rbUberlaufMengeM3 = New System.Windows.Forms.RadioButton
        Me.lbmcm1 = New System.Windows.Forms.Label
        Me.GroupBox21 = New System.Windows.Forms.GroupBox
        Me.rbCM = New System.Windows.Forms.RadioButton
        Me.Label103 = New System.Windows.Forms.Label
        Me.rbM = New System.Windows.Forms.RadioButton
        Me.txSBW4BENullM = New System.Windows.Forms.TextBox
        Me.txSBW4Zeitstempel = New System.Windows.Forms.TextBox
        Me.txSBW4ParNameNiederschlag = New System.Windows.Forms.TextBox
        Me.Label115 = New System.Windows.Forms.Label
        Me.Label102 = New System.Windows.Forms.Label
        Me.txSBW4ParNameBU = New System.Windows.Forms.TextBox
        Me.txSBW4ParNameKU = New System.Windows.Forms.TextBox
        Me.Label107 = New System.Windows.Forms.Label
        Me.Label124 = New System.Windows.Forms.Label
        Me.txSBW4Nutzwert = New System.Windows.Forms.TextBox
        Me.Label125 = New System.Windows.Forms.Label
        Me.txSBW4PAR = New System.Windows.Forms.TextBox
        Me.Label126 = New System.Windows.Forms.Label
        Me.Label104 = New System.Windows.Forms.Label
        Me.txSBW4Faktor = New System.Windows.Forms.TextBox
        Me.Label66 = New System.Windows.Forms.Label
        Me.txSBW4ParNameHöhenstand = New System.Windows.Forms.TextBox
        Me.Label91 = New System.Windows.Forms.Label
        Me.Label36 = New System.Windows.Forms.Label
        Me.Label105 = New System.Windows.Forms.Label
        Me.ImageList1 = New System.Windows.Forms.ImageList(Me.components)
        Me.CBTrenner = New System.Windows.Forms.ComboBox
        Me.CBZielCSV = New System.Windows.Forms.ComboBox
        Me.CBTypCSV = New System.Windows.Forms.ComboBox
        Me.txtQuellpfad_CSV = New System.Windows.Forms.TextBox
        Me.Label21 = New System.Windows.Forms.Label
        Me.GroupBox2 = New System.Windows.Forms.GroupBox
        Me.Label22 = New System.Windows.Forms.Label
        Me.LabelErmittelterWert = New System.Windows.Forms.Label
        Me.Label19 = New System.Windows.Forms.Label
        Me.Button1 = New System.Windows.Forms.Button
        Me.DateTimePickerCSV = New System.Windows.Forms.DateTimePicker
        Me.Label6 = New System.Windows.Forms.Label
        Me.RBQuelleMitDatum = New System.Windows.Forms.RadioButton
        Me.GroupBoxDateiname = New System.Windows.Forms.GroupBox
        Me.Label13 = New System.Windows.Forms.Label
        Me.Label8 = New System.Windows.Forms.Label
        Me.Label12 = New System.Windows.Forms.Label
        Me.Label7 = New System.Windows.Forms.Label
        Me.Label11 = New System.Windows.Forms.Label
        Me.Label10 = New System.Windows.Forms.Label
        Me.TBKennung = New System.Windows.Forms.TextBox
        Me.Label90 = New System.Windows.Forms.Label
        Me.Label9 = New System.Windows.Forms.Label
        Me.RBQuelleNeueste = New System.Windows.Forms.RadioButton
        Me.RBQuelleGleich = New System.Windows.Forms.RadioButton
        Me.Label5 = New System.Windows.Forms.Label
        Me.Label4 = New System.Windows.Forms.Label
        Me.Button13 = New System.Windows.Forms.Button
        Me.Label1 = New System.Windows.Forms.Label
        Me.TabAccess = New System.Windows.Forms.TabPage
        Me.ckDatumUSFormat = New System.Windows.Forms.CheckBox
        Me.txSQLPW = New System.Windows.Forms.TextBox
        Me.Label38 = New System.Windows.Forms.Label
        Me.txSQLBenName = New System.Windows.Forms.TextBox
        Me.Label37 = New System.Windows.Forms.Label
        Me.GroupBox7 = New System.Windows.Forms.GroupBox
        Me.Label51 = New System.Windows.Forms.Label
        Me.lblErmittelterWertMDB = New System.Windows.Forms.Label
        Me.Label55 = New System.Windows.Forms.Label
        Me.Button6 = New System.Windows.Forms.Button
        Me.DateTimePickerMDB = New System.Windows.Forms.DateTimePicker
        Me.GroupBox5 = New System.Windows.Forms.GroupBox
        Me.txFeldnamePARalias = New System.Windows.Forms.TextBox
        Me.Label46 = New System.Windows.Forms.Label
        Me.Label45 = New System.Windows.Forms.Label
        Me.txSQLErgMalFaktor = New System.Windows.Forms.TextBox
        Me.cbSQLVerdichtungsArtTB = New System.Windows.Forms.ComboBox
        Me.Label43 = New System.Windows.Forms.Label
        Me.cbSQLVerdichtungTB = New System.Windows.Forms.ComboBox
        Me.Label44 = New System.Windows.Forms.Label
        Me.txSQLParameterAlias = New System.Windows.Forms.TextBox
        Me.lbSQLParameterAlias = New System.Windows.Forms.Label
        Me.txtMDBdatum = New System.Windows.Forms.TextBox
        Me.txtMDBparameter = New System.Windows.Forms.TextBox
        Me.txtMDBtabelle = New System.Windows.Forms.TextBox
        Me.Label50 = New System.Windows.Forms.Label
        Me.Label52 = New System.Windows.Forms.Label
        Me.Label53 = New System.Windows.Forms.Label
        Me.txtQuellpfad_MDB = New System.Windows.Forms.TextBox
        Me.Label48 = New System.Windows.Forms.Label
        Me.Button5 = New System.Windows.Forms.Button
        Me.Label39 = New System.Windows.Forms.Label
        Me.CBZielDB = New System.Windows.Forms.ComboBox
        Me.Label40 = New System.Windows.Forms.Label
        Me.CBTypDB = New System.Windows.Forms.ComboBox
        Me.Label25 = New System.Windows.Forms.Label
        Me.TabExcel = New System.Windows.Forms.TabPage
        Me.Label49 = New System.Windows.Forms.Label
        Me.Label41 = New System.Windows.Forms.Label
        Me.CBZielXLS = New System.Windows.Forms.ComboBox
        Me.Label42 = New System.Windows.Forms.Label
        Me.CBTypXLS = New System.Windows.Forms.ComboBox
        Me.txtQuellpfad_XLS = New System.Windows.Forms.TextBox
        Me.Button7 = New System.Windows.Forms.Button
        Me.Label160 = New System.Windows.Forms.Label
        Me.GroupBox9 = New System.Windows.Forms.GroupBox
        Me.GroupBox8 = New System.Windows.Forms.GroupBox
        Me.lblErmittelterWertXLS = New System.Windows.Forms.Label
        Me.Label54 = New System.Windows.Forms.Label
        Me.Button8 = New System.Windows.Forms.Button
        Me.DateTimePickerXLS = New System.Windows.Forms.DateTimePicker
        Me.TabControl4 = New System.Windows.Forms.TabControl
        Me.TabPage7 = New System.Windows.Forms.TabPage
        Me.GroupBox6 = New System.Windows.Forms.GroupBox
        Me.Label57 = New System.Windows.Forms.Label
        Me.txtXLSdatumZelle = New System.Windows.Forms.TextBox
        Me.Label56 = New System.Windows.Forms.Label
        Me.txtXLSparameterZelle = New System.Windows.Forms.TextBox
        Me.txtXLSparameterSpalte = New System.Windows.Forms.TextBox
        Me.txtXLSdatumSpalte = New System.Windows.Forms.TextBox
        Me.TabPage8 = New System.Windows.Forms.TabPage
        Me.txXLSBÜDauer = New System.Windows.Forms.TextBox
        Me.Label108 = New System.Windows.Forms.Label
        Me.Label112 = New System.Windows.Forms.Label
        Me.txXLSBÜm3 = New System.Windows.Forms.TextBox
        Me.txXLSBÜBeginn = New System.Windows.Forms.TextBox
        Me.Label113 = New System.Windows.Forms.Label
        Me.txXLSBÜEnde = New System.Windows.Forms.TextBox
        Me.Label114 = New System.Windows.Forms.Label
        Me.Label116 = New System.Windows.Forms.Label
        Me.GroupBox20 = New System.Windows.Forms.GroupBox
        Me.Label138 = New System.Windows.Forms.Label
        Me.txXLSNiederschlag = New System.Windows.Forms.TextBox
        Me.Label139 = New System.Windows.Forms.Label
        Me.txXLSKÜDauer = New System.Windows.Forms.TextBox
        Me.Label86 = New System.Windows.Forms.Label
        Me.txXLSKÜBeginn = New System.Windows.Forms.TextBox
        Me.Label133 = New System.Windows.Forms.Label
        Me.txXLSKÜEnde = New System.Windows.Forms.TextBox
        Me.Label135 = New System.Windows.Forms.Label
        Me.txXLSBEDauer = New System.Windows.Forms.TextBox
        Me.Label109 = New System.Windows.Forms.Label
        Me.Label110 = New System.Windows.Forms.Label
        Me.txXLSKÜm3 = New System.Windows.Forms.TextBox
        Me.Label111 = New System.Windows.Forms.Label
        Me.Label117 = New System.Windows.Forms.Label
        Me.txXLSBEHmaxZeit = New System.Windows.Forms.TextBox
        Me.txXLSBEBeginn = New System.Windows.Forms.TextBox
        Me.txXLSBEHmaxM = New System.Windows.Forms.TextBox
        Me.Label118 = New System.Windows.Forms.Label
        Me.txXLSBEEnde = New System.Windows.Forms.TextBox
        Me.Label119 = New System.Windows.Forms.Label
        Me.Label120 = New System.Windows.Forms.Label
        Me.Label121 = New System.Windows.Forms.Label
        Me.Label123 = New System.Windows.Forms.Label
        Me.GroupBox10 = New System.Windows.Forms.GroupBox
        Me.GroupBox11 = New System.Windows.Forms.GroupBox
        Me.TabPage9 = New System.Windows.Forms.TabPage
        Me.Label155 = New System.Windows.Forms.Label
        Me.lbmcm3XL = New System.Windows.Forms.Label
        Me.GroupBox27 = New System.Windows.Forms.GroupBox
        Me.Label140 = New System.Windows.Forms.Label
        Me.rbUberlaufMengeLSXL = New System.Windows.Forms.RadioButton
        Me.rbUberlaufMengeM3XL = New System.Windows.Forms.RadioButton
        Me.lbmcm1XL = New System.Windows.Forms.Label
        Me.Label128 = New System.Windows.Forms.Label
        Me.Label145 = New System.Windows.Forms.Label
        Me.txSBW4ParNameBUNiveauXL = New System.Windows.Forms.TextBox
        Me.GroupBox28 = New System.Windows.Forms.GroupBox
        Me.rbCMXL = New System.Windows.Forms.RadioButton
        Me.Label143 = New System.Windows.Forms.Label
        Me.rbMXL = New System.Windows.Forms.RadioButton
        Me.Label158 = New System.Windows.Forms.Label
        Me.txSBW4BENullMXL = New System.Windows.Forms.TextBox
        Me.txSBW4ParNameKUNiveauXL = New System.Windows.Forms.TextBox
        Me.txSBW4BUmXL = New System.Windows.Forms.TextBox
        Me.Label157 = New System.Windows.Forms.Label
        Me.txSBW4ZeitstempelXL = New System.Windows.Forms.TextBox
        Me.txSBW4ParNameNiederschlagXL = New System.Windows.Forms.TextBox
        Me.lbmcm2XL = New System.Windows.Forms.Label
        Me.Label144 = New System.Windows.Forms.Label
        Me.Label146 = New System.Windows.Forms.Label
        Me.txSBW4KUmXL = New System.Windows.Forms.TextBox
        Me.txSBW4ParNameBUXL = New System.Windows.Forms.TextBox
        Me.Label156 = New System.Windows.Forms.Label
        Me.txSBW4ParNameKUXL = New System.Windows.Forms.TextBox
        Me.Label147 = New System.Windows.Forms.Label
        Me.Label148 = New System.Windows.Forms.Label
        Me.txSBW4NutzwertXL = New System.Windows.Forms.TextBox
        Me.Label149 = New System.Windows.Forms.Label
        Me.txSBW4PARXL = New System.Windows.Forms.TextBox
        Me.Label150 = New System.Windows.Forms.Label
        Me.Label151 = New System.Windows.Forms.Label
        Me.txSBW4FaktorXL = New System.Windows.Forms.TextBox
        Me.Label152 = New System.Windows.Forms.Label
        Me.txSBW4ParNameHöhenstandXL = New System.Windows.Forms.TextBox
        Me.Label153 = New System.Windows.Forms.Label
        Me.Label159 = New System.Windows.Forms.Label
        Me.txtXLStabelle = New System.Windows.Forms.TextBox
        Me.Label58 = New System.Windows.Forms.Label
        Me.Label26 = New System.Windows.Forms.Label
        Me.TabAusgabe = New System.Windows.Forms.TabPage
        Me.TabControl1 = New System.Windows.Forms.TabControl
        Me.TabPage1 = New System.Windows.Forms.TabPage
        Me.Panel3 = New System.Windows.Forms.Panel
        Me.DTPAbfrageBisDatum = New System.Windows.Forms.DateTimePicker
        Me.tbImmerXTageRuckwirkend = New System.Windows.Forms.TextBox
        Me.cbImmerXTageRuckwirkend = New System.Windows.Forms.CheckBox
        Me.DTPAbfrageDatum = New System.Windows.Forms.DateTimePicker
        Me.ProgressBar2 = New System.Windows.Forms.ProgressBar
        Me.CBAufVortag = New System.Windows.Forms.CheckBox
        Me.Label61 = New System.Windows.Forms.Label
        Me.cbAbDatumEinlesen = New System.Windows.Forms.CheckBox
        Me.Button10 = New System.Windows.Forms.Button
        Me.Panel5 = New System.Windows.Forms.Panel
        Me.Label68 = New System.Windows.Forms.Label
        Me.CBEinParameter = New System.Windows.Forms.ComboBox
        Me.RBAlleParameter = New System.Windows.Forms.RadioButton
        Me.RBEinParameter = New System.Windows.Forms.RadioButton
        Me.Label78 = New System.Windows.Forms.Label
        Me.Label29 = New System.Windows.Forms.Label
        Me.CBZeitsteuerung = New System.Windows.Forms.CheckBox
        Me.PictureBox1 = New System.Windows.Forms.PictureBox
        Me.Panel4 = New System.Windows.Forms.Panel
        Me.Label101 = New System.Windows.Forms.Label
        Me.lbNextZykMB = New System.Windows.Forms.Label
        Me.Label64 = New System.Windows.Forms.Label
        Me.MaskedUhrzeit = New System.Windows.Forms.MaskedTextBox
        Me.txtZyklusStartMinuteMB = New System.Windows.Forms.TextBox
        Me.MaskedUhrzeit0001 = New System.Windows.Forms.MaskedTextBox
        Me.RBUhrzeit = New System.Windows.Forms.RadioButton
        Me.txtMinuten = New System.Windows.Forms.TextBox
        Me.RBAlleMinuten = New System.Windows.Forms.RadioButton
        Me.Panel2 = New System.Windows.Forms.Panel
        Me.cbInArchivMB = New System.Windows.Forms.CheckBox
        Me.Label94 = New System.Windows.Forms.Label
        Me.CBWertÜberschreiben = New System.Windows.Forms.CheckBox
        Me.ButtonSofort = New System.Windows.Forms.Button
        Me.lbTimertickMB = New System.Windows.Forms.Label
        Me.TabPage2 = New System.Windows.Forms.TabPage
        Me.Panel7 = New System.Windows.Forms.Panel
        Me.cbInArchivTB = New System.Windows.Forms.CheckBox
        Me.cbTagInMonat = New System.Windows.Forms.CheckBox
        Me.Label97 = New System.Windows.Forms.Label
        Me.ButtonSofortTB = New System.Windows.Forms.Button
        Me.cbMBWertÜberschreiben = New System.Windows.Forms.CheckBox
        Me.Label77 = New System.Windows.Forms.Label
        Me.Label67 = New System.Windows.Forms.Label
        Me.CBZeitsteuerungTB = New System.Windows.Forms.CheckBox
        Me.PictureBox3 = New System.Windows.Forms.PictureBox
        Me.Panel6 = New System.Windows.Forms.Panel
        Me.Label69 = New System.Windows.Forms.Label
        Me.CBEinParameterTB = New System.Windows.Forms.ComboBox
        Me.RBEinParameterTB = New System.Windows.Forms.RadioButton
        Me.RBAlleParameterTB = New System.Windows.Forms.RadioButton
        Me.Panel9 = New System.Windows.Forms.Panel
        Me.DTPAbfrageBisDatumTB = New System.Windows.Forms.DateTimePicker
        Me.cbWerteVortagUndAktutagTB = New System.Windows.Forms.CheckBox
        Me.Label96 = New System.Windows.Forms.Label
        Me.ProgressBarTB = New System.Windows.Forms.ProgressBar
        Me.DTPAbfrageDatumTB = New System.Windows.Forms.DateTimePicker
        Me.Button11 = New System.Windows.Forms.Button
        Me.CBAufVortagTB = New System.Windows.Forms.CheckBox
        Me.cbAbDatumEinlesenTB = New System.Windows.Forms.CheckBox
        Me.Panel8 = New System.Windows.Forms.Panel
        Me.Label14 = New System.Windows.Forms.Label
        Me.lbNextZykTB = New System.Windows.Forms.Label
        Me.Label95 = New System.Windows.Forms.Label
        Me.txtZyklusStartMinuteTB = New System.Windows.Forms.TextBox
        Me.txtMinutenTB = New System.Windows.Forms.TextBox
        Me.MaskedUhrzeit0001TB = New System.Windows.Forms.MaskedTextBox
        Me.MaskedUhrzeitTB = New System.Windows.Forms.MaskedTextBox
        Me.RBUhrzeitTB = New System.Windows.Forms.RadioButton
        Me.RBAlleMinutenTB = New System.Windows.Forms.RadioButton
        Me.lbTimerTickTB = New System.Windows.Forms.Label
        Me.TabPage3 = New System.Windows.Forms.TabPage
        Me.Panel13 = New System.Windows.Forms.Panel
        Me.Label100 = New System.Windows.Forms.Label
        Me.ButtonSofortSB = New System.Windows.Forms.Button
        Me.Panel12 = New System.Windows.Forms.Panel
        Me.dtpAbfrageBisDatumSB = New System.Windows.Forms.DateTimePicker
        Me.ProgressBarSB = New System.Windows.Forms.ProgressBar
        Me.cbAbDatumEinlesenSB = New System.Windows.Forms.CheckBox
        Me.btStopSB = New System.Windows.Forms.Button
        Me.Label65 = New System.Windows.Forms.Label
        Me.dtpAbfrageDatumSB = New System.Windows.Forms.DateTimePicker
        Me.cbAufVortagSB = New System.Windows.Forms.CheckBox
        Me.Label99 = New System.Windows.Forms.Label
        Me.Panel11 = New System.Windows.Forms.Panel
        Me.Label27 = New System.Windows.Forms.Label
        Me.lbNextZykSB = New System.Windows.Forms.Label
        Me.Label98 = New System.Windows.Forms.Label
        Me.txtMinutenSB = New System.Windows.Forms.TextBox
        Me.MaskedUhrzeitSB = New System.Windows.Forms.MaskedTextBox
        Me.rbAlleMinutenSB = New System.Windows.Forms.RadioButton
        Me.rbUhrzeitSB = New System.Windows.Forms.RadioButton
        Me.MaskedUhrzeit0001SB = New System.Windows.Forms.MaskedTextBox
        Me.txtZyklusStartMinuteSB = New System.Windows.Forms.TextBox
        Me.Panel10 = New System.Windows.Forms.Panel
        Me.Label74 = New System.Windows.Forms.Label
        Me.RBAlleParameterSB = New System.Windows.Forms.RadioButton
        Me.RBEinParameterSB = New System.Windows.Forms.RadioButton
        Me.cbEinParameterSB = New System.Windows.Forms.ComboBox
        Me.Label75 = New System.Windows.Forms.Label
        Me.Label73 = New System.Windows.Forms.Label
        Me.cbZeitsteuerungSB = New System.Windows.Forms.CheckBox
        Me.PictureBox4 = New System.Windows.Forms.PictureBox
        Me.Label28 = New System.Windows.Forms.Label
        Me.TabHilfe = New System.Windows.Forms.TabPage
        Me.lbCSV4_123 = New System.Windows.Forms.Label
        Me.pbcsv4_V3 = New System.Windows.Forms.PictureBox
        Me.pbcsv4_V2 = New System.Windows.Forms.PictureBox
        Me.pbcsv4_V1 = New System.Windows.Forms.PictureBox
        Me.enPBmdb = New System.Windows.Forms.PictureBox
        Me.enPBcsv3 = New System.Windows.Forms.PictureBox
        Me.enPBcsv2 = New System.Windows.Forms.PictureBox
        Me.pbHelpTyp1_2 = New System.Windows.Forms.PictureBox
        Me.enPBcsv1 = New System.Windows.Forms.PictureBox
        Me.Label60 = New System.Windows.Forms.Label
        Me.GroupBox14 = New System.Windows.Forms.GroupBox
        Me.PictureBox26 = New System.Windows.Forms.PictureBox
        Me.PictureBox25 = New System.Windows.Forms.PictureBox
        Me.PictureBox18 = New System.Windows.Forms.PictureBox
        Me.PictureBox17 = New System.Windows.Forms.PictureBox
        Me.Label62 = New System.Windows.Forms.Label
        Me.Label63 = New System.Windows.Forms.Label
        Me.PictureBox15 = New System.Windows.Forms.PictureBox
        Me.PictureBox16 = New System.Windows.Forms.PictureBox
        Me.Label59 = New System.Windows.Forms.Label
        Me.Label47 = New System.Windows.Forms.Label
        Me.cbTypAlle = New System.Windows.Forms.ComboBox
        Me.pbHelpDB = New System.Windows.Forms.PictureBox
        Me.pbHelpH260 = New System.Windows.Forms.PictureBox
        Me.pbHelpTyp2_1 = New System.Windows.Forms.PictureBox
        Me.pbHelpTyp2_2 = New System.Windows.Forms.PictureBox
        Me.pbHelpTyp1_1 = New System.Windows.Forms.PictureBox
        Me.pbCSV4_V23 = New System.Windows.Forms.PictureBox
        Me.pbHelpTyp4_1 = New System.Windows.Forms.PictureBox
        Me.TabConfig = New System.Windows.Forms.TabPage
        Me.TabControl3 = New System.Windows.Forms.TabControl
        Me.TabPage4 = New System.Windows.Forms.TabPage
        Me.cbLoggerKeinHinweisBeimBeenden = New System.Windows.Forms.CheckBox
        Me.GroupBox13 = New System.Windows.Forms.GroupBox
        Me.Label162 = New System.Windows.Forms.Label
        Me.Label161 = New System.Windows.Forms.Label
        Me.cbDLWindowsAutostartPerRegistry = New System.Windows.Forms.CheckBox
        Me.nudDLWindowsAutostart = New System.Windows.Forms.NumericUpDown
        Me.DLWindowsAutostart = New System.Windows.Forms.CheckBox
        Me.GroupBox3 = New System.Windows.Forms.GroupBox
        Me.nudStartTage = New System.Windows.Forms.NumericUpDown
        Me.cbBeiStart3TageVorherAuslesen = New System.Windows.Forms.CheckBox
        Me.cbLoggerBeimStartAuslesenTB = New System.Windows.Forms.CheckBox
        Me.cbLoggerBeimStartAuslesen = New System.Windows.Forms.CheckBox
        Me.cbLoggerBeimStartAuslesenSB = New System.Windows.Forms.CheckBox
        Me.cbMinimiertStarten = New System.Windows.Forms.CheckBox
        Me.cbLoggerNachAuslesenBeenden = New System.Windows.Forms.CheckBox
        Me.GroupBox4 = New System.Windows.Forms.GroupBox
        Me.tbAdminPW = New System.Windows.Forms.TextBox
        Me.Label34 = New System.Windows.Forms.Label
        Me.cbDLSchreibschutzAdmin = New System.Windows.Forms.CheckBox
        Me.TabPage5 = New System.Windows.Forms.TabPage
        Me.GroupBox24 = New System.Windows.Forms.GroupBox
        Me.GroupBox25 = New System.Windows.Forms.GroupBox
        Me.Button16 = New System.Windows.Forms.Button
        Me.Button17 = New System.Windows.Forms.Button
        Me.Label93 = New System.Windows.Forms.Label
        Me.GroupBox22 = New System.Windows.Forms.GroupBox
        Me.GroupBox23 = New System.Windows.Forms.GroupBox
        Me.Button14 = New System.Windows.Forms.Button
        Me.Button15 = New System.Windows.Forms.Button
        Me.Label80 = New System.Windows.Forms.Label
        Me.GroupBox16 = New System.Windows.Forms.GroupBox
        Me.Label31 = New System.Windows.Forms.Label
        Me.Button3 = New System.Windows.Forms.Button
        Me.TabPage6 = New System.Windows.Forms.TabPage
        Me.Label35 = New System.Windows.Forms.Label
        Me.Label106 = New System.Windows.Forms.Label
        Me.tbPWAdminZugang = New System.Windows.Forms.TextBox
        Me.btAdministrator = New System.Windows.Forms.Button
        Me.GroupBoxINI = New System.Windows.Forms.GroupBox
        Me.Label33 = New System.Windows.Forms.Label
        Me.Label32 = New System.Windows.Forms.Label
        Me.btINIConfig = New System.Windows.Forms.Button
        Me.cbSchreibschutz = New System.Windows.Forms.CheckBox
        Me.lbLoggerpfad = New System.Windows.Forms.Label
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.OpenFileDialog1 = New System.Windows.Forms.OpenFileDialog
        Me.NotifyIcon1 = New System.Windows.Forms.NotifyIcon(Me.components)
        Me.TimerZeitsteuerungSetup = New System.Windows.Forms.Timer(Me.components)
        Me.TimerAbfrageZeiten = New System.Windows.Forms.Timer(Me.components)
        Me.TimerOPCaktualisieren = New System.Windows.Forms.Timer(Me.components)
        Me.TimerLoggerAusschalten = New System.Windows.Forms.Timer(Me.components)
        Me.TimerAusleseverzBeimStart = New System.Windows.Forms.Timer(Me.components)
        Me.TimerLoggerEinAusInRegistry = New System.Windows.Forms.Timer(Me.components)
        Me.TimerZeitsteuerungSetupTB = New System.Windows.Forms.Timer(Me.components)
        Me.TimerAbfrageZeitenTB = New System.Windows.Forms.Timer(Me.components)
        Me.TimerZeitsteuerungSetupSB = New System.Windows.Forms.Timer(Me.components)
        Me.TimerAbfrageZeitenSB = New System.Windows.Forms.Timer(Me.components)
        Me.SaveFileDialog1 = New System.Windows.Forms.SaveFileDialog
        Me.tmOPCistTrueSB = New System.Windows.Forms.Timer(Me.components)
        Me.txSBW4KUcm = New System.Windows.Forms.TextBox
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
        Me.GroupBox15.SuspendLayout()
        Me.GroupBox19.SuspendLayout()
        Me.TabSBW4.SuspendLayout()
        Me.GroupBox26.SuspendLayout()
        Me.GroupBox21.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.GroupBoxDateiname.SuspendLayout()
        Me.TabAccess.SuspendLayout()
        Me.GroupBox7.SuspendLayout()
        Me.GroupBox5.SuspendLayout()
        Me.TabExcel.SuspendLayout()
        Me.GroupBox9.SuspendLayout()
        Me.GroupBox8.SuspendLayout()
        Me.TabControl4.SuspendLayout()
        Me.TabPage7.SuspendLayout()
        Me.GroupBox6.SuspendLayout()
        Me.TabPage8.SuspendLayout()
        Me.TabPage9.SuspendLayout()
        Me.GroupBox27.SuspendLayout()
        Me.GroupBox28.SuspendLayout()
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
        CType(Me.pbcsv4_V3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pbcsv4_V2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pbcsv4_V1, System.ComponentModel.ISupportInitialize).BeginInit()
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
        CType(Me.pbHelpDB, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pbHelpH260, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pbHelpTyp2_1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pbHelpTyp2_2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pbHelpTyp1_1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pbCSV4_V23, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pbHelpTyp4_1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabConfig.SuspendLayout()
        Me.TabControl3.SuspendLayout()
        Me.TabPage4.SuspendLayout()
        Me.GroupBox13.SuspendLayout()
        CType(Me.nudDLWindowsAutostart, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox3.SuspendLayout()
        CType(Me.nudStartTage, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox4.SuspendLayout()
        Me.TabPage5.SuspendLayout()
        Me.GroupBox24.SuspendLayout()
        Me.GroupBox25.SuspendLayout()
        Me.GroupBox22.SuspendLayout()
        Me.GroupBox23.SuspendLayout()
        Me.GroupBox16.SuspendLayout()
        Me.TabPage6.SuspendLayout()
        Me.GroupBoxINI.SuspendLayout()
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
        Me.SplitContainer1.Panel1.BackColor = System.Drawing.Color.Gray
        Me.SplitContainer1.Panel1.Controls.Add(Me.Label3)
        Me.SplitContainer1.Panel1.Controls.Add(Me.lbBTB)
        Me.SplitContainer1.Panel1.Controls.Add(Me.Label2)
        Me.SplitContainer1.Panel1.Controls.Add(Me.ListView1)
        Me.SplitContainer1.Panel1MinSize = 230
        '
        'SplitContainer1.Panel2
        '
        Me.SplitContainer1.Panel2.BackColor = System.Drawing.Color.DarkSlateGray
        Me.SplitContainer1.Panel2.Controls.Add(Me.Panel1)
        Me.SplitContainer1.Panel2.Controls.Add(Me.PictureBox5)
        Me.SplitContainer1.Panel2.Controls.Add(Me.Label23)
        Me.SplitContainer1.Panel2.Controls.Add(Me.PictureBox2)
        Me.SplitContainer1.Panel2.Controls.Add(Me.Label24)
        Me.SplitContainer1.Panel2.Controls.Add(Me.StatusStrip1)
        Me.SplitContainer1.Panel2.Controls.Add(Me.TabControl6)
        Me.SplitContainer1.Size = New System.Drawing.Size(1026, 686)
        Me.SplitContainer1.SplitterDistance = 262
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
        Me.lbBTB.BackColor = System.Drawing.Color.Gray
        Me.lbBTB.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbBTB.ForeColor = System.Drawing.Color.White
        Me.lbBTB.FormattingEnabled = True
        Me.lbBTB.ItemHeight = 15
        Me.lbBTB.Location = New System.Drawing.Point(1, 18)
        Me.lbBTB.Name = "lbBTB"
        Me.lbBTB.Size = New System.Drawing.Size(260, 19)
        Me.lbBTB.TabIndex = 5
        '
        'Label2
        '
        Me.Label2.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.ForeColor = System.Drawing.Color.White
        Me.Label2.Location = New System.Drawing.Point(0, 658)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(210, 26)
        Me.Label2.TabIndex = 4
        Me.Label2.Text = "Haken aktiviert = Datenübernahme EIN" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Haken deaktiviert = Datenübernahme AUS"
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
        Me.ListView1.Size = New System.Drawing.Size(260, 602)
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
        Me.Panel1.Location = New System.Drawing.Point(-1, 588)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(760, 76)
        Me.Panel1.TabIndex = 37
        '
        'Button4
        '
        Me.Button4.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Button4.BackColor = System.Drawing.SystemColors.Control
        Me.Button4.Image = CType(resources.GetObject("Button4.Image"), System.Drawing.Image)
        Me.Button4.ImageAlign = System.Drawing.ContentAlignment.BottomRight
        Me.Button4.Location = New System.Drawing.Point(631, 3)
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
        Me.txBemerkungen.Size = New System.Drawing.Size(314, 56)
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
        Me.ToolTip1.SetToolTip(Me.Button25, "Kopierte Parameter-Einstellungen auf den " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "neuen" & _
                " Parameter übertragen")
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
        Me.ToolTip1.SetToolTip(Me.Button24, "Parameter-Einstellungen kopieren um diese" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "auf einen anderen" & _
                " Parameter zu übertragen ")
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
        Me.PictureBox5.Location = New System.Drawing.Point(692, 5)
        Me.PictureBox5.Name = "PictureBox5"
        Me.PictureBox5.Size = New System.Drawing.Size(64, 64)
        Me.PictureBox5.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PictureBox5.TabIndex = 41
        Me.PictureBox5.TabStop = False
        '
        'Label23
        '
        Me.Label23.AutoSize = True
        Me.Label23.BackColor = System.Drawing.Color.Transparent
        Me.Label23.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label23.ForeColor = System.Drawing.Color.White
        Me.Label23.Location = New System.Drawing.Point(55, 15)
        Me.Label23.Name = "Label23"
        Me.Label23.Size = New System.Drawing.Size(124, 24)
        Me.Label23.TabIndex = 39
        Me.Label23.Text = "Datenlogger"
        Me.Label23.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'PictureBox2
        '
        Me.PictureBox2.Image = CType(resources.GetObject("PictureBox2.Image"), System.Drawing.Image)
        Me.PictureBox2.Location = New System.Drawing.Point(13, 11)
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
        Me.Label24.Text = "Dieses Modul durchsucht Datenquellen und speichert die gefundenen " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Nutzdaten i" & _
            "n das Rentetix DALTETEC Betriebstagebuch NG."
        '
        'StatusStrip1
        '
        Me.StatusStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripStatusLabel1, Me.ToolStripStatusLabel2, Me.ToolStripProgressBar1, Me.ToolStripStatusLabel3})
        Me.StatusStrip1.Location = New System.Drawing.Point(0, 664)
        Me.StatusStrip1.Name = "StatusStrip1"
        Me.StatusStrip1.Size = New System.Drawing.Size(756, 22)
        Me.StatusStrip1.TabIndex = 18
        Me.StatusStrip1.Text = "StatusStrip1"
        '
        'ToolStripStatusLabel1
        '
        Me.ToolStripStatusLabel1.Name = "ToolStripStatusLabel1"
        Me.ToolStripStatusLabel1.Size = New System.Drawing.Size(0, 17)
        '
        'ToolStripStatusLabel2
        '
        Me.ToolStripStatusLabel2.Name = "ToolStripStatusLabel2"
        Me.ToolStripStatusLabel2.Size = New System.Drawing.Size(0, 17)
        '
        'ToolStripProgressBar1
        '
        Me.ToolStripProgressBar1.Margin = New System.Windows.Forms.Padding(1)
        Me.ToolStripProgressBar1.Name = "ToolStripProgressBar1"
        Me.ToolStripProgressBar1.Size = New System.Drawing.Size(300, 23)
        Me.ToolStripProgressBar1.Step = 1
        Me.ToolStripProgressBar1.Style = System.Windows.Forms.ProgressBarStyle.Continuous
        Me.ToolStripProgressBar1.Visible = False
        '
        'ToolStripStatusLabel3
        '
        Me.ToolStripStatusLabel3.BackColor = System.Drawing.SystemColors.Control
        Me.ToolStripStatusLabel3.Name = "ToolStripStatusLabel3"
        Me.ToolStripStatusLabel3.Size = New System.Drawing.Size(741, 17)
        Me.ToolStripStatusLabel3.Spring = True
        Me.ToolStripStatusLabel3.Text = "-"
        Me.ToolStripStatusLabel3.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ToolStripStatusLabel3.Visible = False
        '
        'TabControl6
        '
        Me.TabControl6.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TabControl6.Controls.Add(Me.TabCSV)
        Me.TabControl6.Controls.Add(Me.TabAccess)
        Me.TabControl6.Controls.Add(Me.TabExcel)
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
        Me.TabControl6.Size = New System.Drawing.Size(760, 542)
        Me.TabControl6.TabIndex = 17
        '
        'TabCSV
        '
        Me.TabCSV.BackColor = System.Drawing.SystemColors.Control
        Me.TabCSV.Controls.Add(Me.cb1000erPunkt)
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
        Me.TabCSV.Padding = New System.Windows.Forms.Padding(3, 3, 3, 3)
        Me.TabCSV.Size = New System.Drawing.Size(752, 514)
        Me.TabCSV.TabIndex = 0
        Me.TabCSV.Text = "Textdatei (csv)"
        '
        'cb1000erPunkt
        '
        Me.cb1000erPunkt.AutoSize = True
        Me.cb1000erPunkt.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cb1000erPunkt.Location = New System.Drawing.Point(529, 37)
        Me.cb1000erPunkt.Name = "cb1000erPunkt"
        Me.cb1000erPunkt.Size = New System.Drawing.Size(216, 19)
        Me.cb1000erPunkt.TabIndex = 39
        Me.cb1000erPunkt.Text = "Quelldaten enthalten 1000er Punkt"
        Me.ToolTip1.SetToolTip(Me.cb1000erPunkt, "Zahlen in der CSV-Datei enthalten  1000er Punkt." & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "z.B. 9560,30" & _
                " wir als 9.500,30 dargestellt")
        Me.cb1000erPunkt.UseVisualStyleBackColor = True
        '
        'TabControl2
        '
        Me.TabControl2.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TabControl2.Controls.Add(Me.TabStandard)
        Me.TabControl2.Controls.Add(Me.TabSBW)
        Me.TabControl2.Controls.Add(Me.TabSBW4)
        Me.TabControl2.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TabControl2.ImageList = Me.ImageList1
        Me.TabControl2.Location = New System.Drawing.Point(10, 236)
        Me.TabControl2.Name = "TabControl2"
        Me.TabControl2.Padding = New System.Drawing.Point(8, 3)
        Me.TabControl2.SelectedIndex = 0
        Me.TabControl2.Size = New System.Drawing.Size(736, 214)
        Me.TabControl2.TabIndex = 38
        '
        'TabStandard
        '
        Me.TabStandard.BackColor = System.Drawing.SystemColors.Control
        Me.TabStandard.Controls.Add(Me.GroupBox1)
        Me.TabStandard.ImageIndex = 1
        Me.TabStandard.Location = New System.Drawing.Point(4, 24)
        Me.TabStandard.Name = "TabStandard"
        Me.TabStandard.Padding = New System.Windows.Forms.Padding(5, 5, 5, 5)
        Me.TabStandard.Size = New System.Drawing.Size(728, 186)
        Me.TabStandard.TabIndex = 0
        Me.TabStandard.Text = "CSV "
        '
        'GroupBox1
        '
        Me.GroupBox1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.InitializeComponentPart2()
        Me.InitializeComponentPart3()
        Me.InitializeComponentPart4()
        Me.InitializeComponentPart5()
        Me.InitializeComponentPart6()
        Me.InitializeComponentPart7()
    End Sub

End Class
