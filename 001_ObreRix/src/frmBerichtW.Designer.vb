Partial Class frmBerichtW
    Inherits System.Windows.Forms.Form

    'Hinweis: Die folgende Prozedur ist für den Windows Form-Designer erforderlich.
    'Das Bearbeiten ist mit dem Windows Form-Designer möglich.  
    'Das Bearbeiten mit dem Code-Editor ist nicht möglich.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmBerichtW))
        Me.SplitContainer1 = New System.Windows.Forms.SplitContainer
        Me.SplitContainer3 = New System.Windows.Forms.SplitContainer
        Me.GBWeitere = New System.Windows.Forms.Panel
        Me.Button1 = New System.Windows.Forms.Button
        Me.Button16 = New System.Windows.Forms.Button
        Me.udDTPWeitere = New System.Windows.Forms.NumericUpDown
        Me.gbxAbgabeerklärungTyp = New System.Windows.Forms.GroupBox
        Me.rbAbGEKTyp2 = New System.Windows.Forms.RadioButton
        Me.rbAbGEKTyp1 = New System.Windows.Forms.RadioButton
        Me.Button15 = New System.Windows.Forms.Button
        Me.rbFWBerichtGMBy = New System.Windows.Forms.RadioButton
        Me.rbEinzelParameter = New System.Windows.Forms.RadioButton
        Me.Button13 = New System.Windows.Forms.Button
        Me.Button14 = New System.Windows.Forms.Button
        Me.Button12 = New System.Windows.Forms.Button
        Me.rbFWBericht = New System.Windows.Forms.RadioButton
        Me.rbFWBerichtGM = New System.Windows.Forms.RadioButton
        Me.rbLeistungsvergleich = New System.Windows.Forms.RadioButton
        Me.rbAmlicheMsg = New System.Windows.Forms.RadioButton
        Me.rbAbGEK = New System.Windows.Forms.RadioButton
        Me.rbEKVO = New System.Windows.Forms.RadioButton
        Me.rbEHBogen1 = New System.Windows.Forms.RadioButton
        Me.rbEHBogen2 = New System.Windows.Forms.RadioButton
        Me.rbEHBogen31 = New System.Windows.Forms.RadioButton
        Me.rbMessprogramm = New System.Windows.Forms.RadioButton
        Me.rbFWausTrinkwasser = New System.Windows.Forms.RadioButton
        Me.rbEHBogen32 = New System.Windows.Forms.RadioButton
        Me.Label21 = New System.Windows.Forms.Label
        Me.BtnTag = New System.Windows.Forms.Button
        Me.BtnMonat = New System.Windows.Forms.Button
        Me.BtnWeitere = New System.Windows.Forms.Button
        Me.BtnJahr = New System.Windows.Forms.Button
        Me.rtbInfobox = New System.Windows.Forms.RichTextBox
        Me.PanelWeitere = New System.Windows.Forms.Panel
        Me.GBAmt = New System.Windows.Forms.GroupBox
        Me.Label82 = New System.Windows.Forms.Label
        Me.Label4 = New System.Windows.Forms.Label
        Me.Label36 = New System.Windows.Forms.Label
        Me.Label81 = New System.Windows.Forms.Label
        Me.GroupBox15 = New System.Windows.Forms.GroupBox
        Me.Label71 = New System.Windows.Forms.Label
        Me.tbProbenahmeort = New System.Windows.Forms.TextBox
        Me.Label70 = New System.Windows.Forms.Label
        Me.tbAntragVom = New System.Windows.Forms.TextBox
        Me.Label69 = New System.Windows.Forms.Label
        Me.tbUnserZeichen = New System.Windows.Forms.TextBox
        Me.Label68 = New System.Windows.Forms.Label
        Me.tbIhrZeichen = New System.Windows.Forms.TextBox
        Me.Label67 = New System.Windows.Forms.Label
        Me.Label66 = New System.Windows.Forms.Label
        Me.Label65 = New System.Windows.Forms.Label
        Me.Label64 = New System.Windows.Forms.Label
        Me.Label63 = New System.Windows.Forms.Label
        Me.tbMPErWWassermenge = New System.Windows.Forms.TextBox
        Me.tbMPÜWWassermenge = New System.Windows.Forms.TextBox
        Me.Label62 = New System.Windows.Forms.Label
        Me.tbMPErWNges = New System.Windows.Forms.TextBox
        Me.tbMPÜWNges = New System.Windows.Forms.TextBox
        Me.Label61 = New System.Windows.Forms.Label
        Me.tbMPErWPges = New System.Windows.Forms.TextBox
        Me.tbMPÜWPges = New System.Windows.Forms.TextBox
        Me.Label60 = New System.Windows.Forms.Label
        Me.tbMPErWCSB = New System.Windows.Forms.TextBox
        Me.Label58 = New System.Windows.Forms.Label
        Me.tbMPÜWCSB = New System.Windows.Forms.TextBox
        Me.Label57 = New System.Windows.Forms.Label
        Me.Label38 = New System.Windows.Forms.Label
        Me.GroupBox7 = New System.Windows.Forms.GroupBox
        Me.CheckBox15 = New System.Windows.Forms.CheckBox
        Me.CheckBox14 = New System.Windows.Forms.CheckBox
        Me.CheckBox13 = New System.Windows.Forms.CheckBox
        Me.CheckBox18 = New System.Windows.Forms.CheckBox
        Me.GroupBox9 = New System.Windows.Forms.GroupBox
        Me.CheckBox16 = New System.Windows.Forms.CheckBox
        Me.CheckBox17 = New System.Windows.Forms.CheckBox
        Me.CheckBox19 = New System.Windows.Forms.CheckBox
        Me.CheckBox11 = New System.Windows.Forms.CheckBox
        Me.Button17 = New System.Windows.Forms.Button
        Me.GBFWGM = New System.Windows.Forms.GroupBox
        Me.cbDiesenFWwertVerwendenFWGM = New System.Windows.Forms.CheckBox
        Me.Label22 = New System.Windows.Forms.Label
        Me.GroupBox6 = New System.Windows.Forms.GroupBox
        Me.tbQMMischwasserabfluss = New System.Windows.Forms.TextBox
        Me.Label84 = New System.Windows.Forms.Label
        Me.CheckBox8 = New System.Windows.Forms.CheckBox
        Me.CheckBox7 = New System.Windows.Forms.CheckBox
        Me.CheckBox6 = New System.Windows.Forms.CheckBox
        Me.CheckBox5 = New System.Windows.Forms.CheckBox
        Me.TextBox2 = New System.Windows.Forms.TextBox
        Me.Label24 = New System.Windows.Forms.Label
        Me.PictureBox8 = New System.Windows.Forms.PictureBox
        Me.PictureBox7 = New System.Windows.Forms.PictureBox
        Me.GBFW = New System.Windows.Forms.GroupBox
        Me.lbFWJahr = New System.Windows.Forms.Label
        Me.cbDiesenFWwertVerwendenFW = New System.Windows.Forms.CheckBox
        Me.cbFW14Tage = New System.Windows.Forms.CheckBox
        Me.CheckBox37 = New System.Windows.Forms.CheckBox
        Me.CheckBox38 = New System.Windows.Forms.CheckBox
        Me.GroupBox24 = New System.Windows.Forms.GroupBox
        Me.TextBox66 = New System.Windows.Forms.TextBox
        Me.TextBox67 = New System.Windows.Forms.TextBox
        Me.Label101 = New System.Windows.Forms.Label
        Me.Label102 = New System.Windows.Forms.Label
        Me.TextBox65 = New System.Windows.Forms.TextBox
        Me.Label100 = New System.Windows.Forms.Label
        Me.Label99 = New System.Windows.Forms.Label
        Me.GBEB = New System.Windows.Forms.GroupBox
        Me.GroupBoxDWABetrieb = New System.Windows.Forms.GroupBox
        Me.Button23 = New System.Windows.Forms.Button
        Me.txDWABetriebExcelPfad = New System.Windows.Forms.TextBox
        Me.cbEH123BSB = New System.Windows.Forms.CheckBox
        Me.cbEH123Frachten = New System.Windows.Forms.CheckBox
        Me.GroupBox16 = New System.Windows.Forms.GroupBox
        Me.PictureBox20 = New System.Windows.Forms.PictureBox
        Me.cbCoVergaerung = New System.Windows.Forms.CheckBox
        Me.cbStromFossilJaNein = New System.Windows.Forms.CheckBox
        Me.Label74 = New System.Windows.Forms.Label
        Me.tbEH3GasHeizwertFaktor = New System.Windows.Forms.TextBox
        Me.Label73 = New System.Windows.Forms.Label
        Me.Label72 = New System.Windows.Forms.Label
        Me.tbEH3ÖlHeizwertFaktor = New System.Windows.Forms.TextBox
        Me.CheckBox9 = New System.Windows.Forms.CheckBox
        Me.GroupBox8 = New System.Windows.Forms.GroupBox
        Me.RadioButton8 = New System.Windows.Forms.RadioButton
        Me.RadioButton7 = New System.Windows.Forms.RadioButton
        Me.RadioButton6 = New System.Windows.Forms.RadioButton
        Me.GBLV = New System.Windows.Forms.GroupBox
        Me.GroupBox14 = New System.Windows.Forms.GroupBox
        Me.cbDiesenFWwertVerwendenFWTrWa2 = New System.Windows.Forms.CheckBox
        Me.cbDiesenFWwertVerwendenFWGM2 = New System.Windows.Forms.CheckBox
        Me.cbDiesenFWwertVerwendenFW2 = New System.Windows.Forms.CheckBox
        Me.Label91 = New System.Windows.Forms.Label
        Me.cbZeitraumHBelastung = New System.Windows.Forms.ComboBox
        Me.Label75 = New System.Windows.Forms.Label
        Me.Label29 = New System.Windows.Forms.Label
        Me.DTP_Nvon = New System.Windows.Forms.DateTimePicker
        Me.DTP_Nbis = New System.Windows.Forms.DateTimePicker
        Me.Label27 = New System.Windows.Forms.Label
        Me.Button20 = New System.Windows.Forms.Button
        Me.Label32 = New System.Windows.Forms.Label
        Me.Label33 = New System.Windows.Forms.Label
        Me.Button19 = New System.Windows.Forms.Button
        Me.Label34 = New System.Windows.Forms.Label
        Me.DTP_Hvon = New System.Windows.Forms.DateTimePicker
        Me.DTP_Hbis = New System.Windows.Forms.DateTimePicker
        Me.Label93 = New System.Windows.Forms.Label
        Me.cbLV2013 = New System.Windows.Forms.CheckBox
        Me.GroupBox13 = New System.Windows.Forms.GroupBox
        Me.cbRohabwasserInZulBiologie = New System.Windows.Forms.CheckBox
        Me.txZulaufBiologieFaktor = New System.Windows.Forms.TextBox
        Me.Label50 = New System.Windows.Forms.Label
        Me.Label49 = New System.Windows.Forms.Label
        Me.CheckBox12 = New System.Windows.Forms.CheckBox
        Me.SplitConWeitere = New System.Windows.Forms.SplitContainer
        Me.PictureBox2 = New System.Windows.Forms.PictureBox
        Me.PictureBox26 = New System.Windows.Forms.PictureBox
        Me.GroupBox21 = New System.Windows.Forms.GroupBox
        Me.Label89 = New System.Windows.Forms.Label
        Me.Label88 = New System.Windows.Forms.Label
        Me.Label87 = New System.Windows.Forms.Label
        Me.Label86 = New System.Windows.Forms.Label
        Me.Label85 = New System.Windows.Forms.Label
        Me.Label31 = New System.Windows.Forms.Label
        Me.Label30 = New System.Windows.Forms.Label
        Me.Label28 = New System.Windows.Forms.Label
        Me.GridWeitere = New dalneVia.Grid
        Me.ContextMenuStrip1 = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.ToolStripZeileKennzeichnen = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator
        Me.AuswahlLöschen = New System.Windows.Forms.ToolStripMenuItem
        Me.MBAuswahlKopieren = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator
        Me.MBkopieren = New System.Windows.Forms.ToolStripMenuItem
        Me.ExportXML = New System.Windows.Forms.ToolStripMenuItem
        Me.ExportCSV = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator3 = New System.Windows.Forms.ToolStripSeparator
        Me.tsmKurveAusSpalte = New System.Windows.Forms.ToolStripMenuItem
        Me.tsmSpalteAusSpalte = New System.Windows.Forms.ToolStripMenuItem
        Me.Chart1 = New System.Windows.Forms.DataVisualization.Charting.Chart
        Me.BtnSpeichern = New System.Windows.Forms.Button
        Me.TextBox1 = New System.Windows.Forms.TextBox
        Me.Label23 = New System.Windows.Forms.Label
        Me.SplitContainer4 = New System.Windows.Forms.SplitContainer
        Me.PictureBox1 = New System.Windows.Forms.PictureBox
        Me.Label20 = New System.Windows.Forms.Label
        Me.GridFW = New dalneVia.Grid
        Me.GridRow5 = New dalneVia.GridRow
        Me.GridRow6 = New dalneVia.GridRow
        Me.Label19 = New System.Windows.Forms.Label
        Me.SplitContainer5 = New System.Windows.Forms.SplitContainer
        Me.Button22 = New System.Windows.Forms.Button
        Me.Button21 = New System.Windows.Forms.Button
        Me.btnTYP = New System.Windows.Forms.Button
        Me.Chart5 = New System.Windows.Forms.DataVisualization.Charting.Chart
        Me.Chart4 = New System.Windows.Forms.DataVisualization.Charting.Chart
        Me.Chart2 = New System.Windows.Forms.DataVisualization.Charting.Chart
        Me.Chart3 = New System.Windows.Forms.DataVisualization.Charting.Chart
        Me.SplitContGMBY = New System.Windows.Forms.SplitContainer
        Me.picInfoGMBY = New System.Windows.Forms.PictureBox
        Me.GroupBox28 = New System.Windows.Forms.GroupBox
        Me.Label112 = New System.Windows.Forms.Label
        Me.Label114 = New System.Windows.Forms.Label
        Me.lbGMBYTWAnteilErg = New System.Windows.Forms.Label
        Me.lbGMBYFWAbflussErg = New System.Windows.Forms.Label
        Me.lbGMBYAnzTWTageErg = New System.Windows.Forms.Label
        Me.Label125 = New System.Windows.Forms.Label
        Me.CharGMBY = New System.Windows.Forms.DataVisualization.Charting.Chart
        Me.GroupBox27 = New System.Windows.Forms.GroupBox
        Me.Label121 = New System.Windows.Forms.Label
        Me.Label117 = New System.Windows.Forms.Label
        Me.lbGMBYSWAbfluss = New System.Windows.Forms.Label
        Me.lbGMBYAnzGültigeWerte = New System.Windows.Forms.Label
        Me.lbGMBYJahr = New System.Windows.Forms.Label
        Me.Label118 = New System.Windows.Forms.Label
        Me.Label119 = New System.Windows.Forms.Label
        Me.PictureBox25 = New System.Windows.Forms.PictureBox
        Me.GridGMBY = New dalneVia.Grid
        Me.PanMessprogramm = New System.Windows.Forms.Panel
        Me.Label41 = New System.Windows.Forms.Label
        Me.PictureBox3 = New System.Windows.Forms.PictureBox
        Me.btZuDaBay = New System.Windows.Forms.Button
        Me.Label1 = New System.Windows.Forms.Label
        Me.btSBWDaBay = New System.Windows.Forms.Button
        Me.GroupBox11 = New System.Windows.Forms.GroupBox
        Me.Label54 = New System.Windows.Forms.Label
        Me.Label53 = New System.Windows.Forms.Label
        Me.dtpMessP_Bis = New System.Windows.Forms.DateTimePicker
        Me.dtpMessP_Von = New System.Windows.Forms.DateTimePicker
        Me.btnBeliebigerZeitraum = New System.Windows.Forms.Button
        Me.Button28 = New System.Windows.Forms.Button
        Me.ComboBox1 = New System.Windows.Forms.ComboBox
        Me.Button24 = New System.Windows.Forms.Button
        Me.Button25 = New System.Windows.Forms.Button
        Me.Button27 = New System.Windows.Forms.Button
        Me.Button26 = New System.Windows.Forms.Button
        Me.GridAmt3 = New dalneVia.Grid
        Me.PictureBox19 = New System.Windows.Forms.PictureBox
        Me.StatusStrip1 = New System.Windows.Forms.StatusStrip
        Me.ToolStripProgressBar1 = New System.Windows.Forms.ToolStripProgressBar
        Me.ToolStripStatusLabel1 = New System.Windows.Forms.ToolStripStatusLabel
        Me.ToolStripStatusLabel2 = New System.Windows.Forms.ToolStripStatusLabel
        Me.PanEKVO = New System.Windows.Forms.Panel
        Me.PictureBox5 = New System.Windows.Forms.PictureBox
        Me.Label2 = New System.Windows.Forms.Label
        Me.Label90 = New System.Windows.Forms.Label
        Me.GroupBoxEKVO = New System.Windows.Forms.GroupBox
        Me.CbMonat_EKVO = New System.Windows.Forms.ComboBox
        Me.btJahr_EKVO = New System.Windows.Forms.Button
        Me.btQ4_EKVO = New System.Windows.Forms.Button
        Me.btQ3_EKVO = New System.Windows.Forms.Button
        Me.btQ2_EKVO = New System.Windows.Forms.Button
        Me.btQ1_EKVO = New System.Windows.Forms.Button
        Me.GridEKVO = New dalneVia.Grid
        Me.PanEinzelParameter = New System.Windows.Forms.Panel
        Me.lbEPSumWert = New System.Windows.Forms.Label
        Me.PictureBox6 = New System.Windows.Forms.PictureBox
        Me.lbEPAnzWerte = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.lbEPMaxWert = New System.Windows.Forms.Label
        Me.lbEPMittelWert = New System.Windows.Forms.Label
        Me.GroupBox19 = New System.Windows.Forms.GroupBox
        Me.Label5 = New System.Windows.Forms.Label
        Me.rbEinzParaTagesbericht = New System.Windows.Forms.RadioButton
        Me.rbEinzParaMonatsbericht = New System.Windows.Forms.RadioButton
        Me.Label110 = New System.Windows.Forms.Label
        Me.Label109 = New System.Windows.Forms.Label
        Me.cbxKatAuswahl = New System.Windows.Forms.ComboBox
        Me.cbEinzParameterMonate = New System.Windows.Forms.ComboBox
        Me.Button43 = New System.Windows.Forms.Button
        Me.cbxParaAuswahl = New System.Windows.Forms.ComboBox
        Me.Button44 = New System.Windows.Forms.Button
        Me.Button45 = New System.Windows.Forms.Button
        Me.Button46 = New System.Windows.Forms.Button
        Me.Button47 = New System.Windows.Forms.Button
        Me.lbEPMinWert = New System.Windows.Forms.Label
        Me.Label111 = New System.Windows.Forms.Label
        Me.GridEinzParameter = New dalneVia.Grid
        Me.PanAbGEK = New System.Windows.Forms.Panel
        Me.GridAbGEK = New dalneVia.Grid
        Me.lbBetreiber = New System.Windows.Forms.Label
        Me.lbAusbaugr = New System.Windows.Forms.Label
        Me.PictureBox18 = New System.Windows.Forms.PictureBox
        Me.Label55 = New System.Windows.Forms.Label
        Me.lbKlaranlage = New System.Windows.Forms.Label
        Me.Label59 = New System.Windows.Forms.Label
        Me.PanAmtlMessungen = New System.Windows.Forms.Panel
        Me.PictureBox4 = New System.Windows.Forms.PictureBox
        Me.dtpGridAmt = New System.Windows.Forms.DateTimePicker
        Me.Label40 = New System.Windows.Forms.Label
        Me.Label42 = New System.Windows.Forms.Label
        Me.Label39 = New System.Windows.Forms.Label
        Me.tbGridAmt = New System.Windows.Forms.TextBox
        Me.GridAmt = New dalneVia.Grid
        Me.PanFWTrinkwasser = New System.Windows.Forms.Panel
        Me.cbDiesenFWwertVerwendenFWTrWa = New System.Windows.Forms.CheckBox
        Me.GroupBox18 = New System.Windows.Forms.GroupBox
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.rbTW_verwendet = New System.Windows.Forms.RadioButton
        Me.rbJSM_verwendet = New System.Windows.Forms.RadioButton
        Me.Label8 = New System.Windows.Forms.Label
        Me.Label6 = New System.Windows.Forms.Label
        Me.Label79 = New System.Windows.Forms.Label
        Me.rbFWTW2 = New System.Windows.Forms.RadioButton
        Me.btnFWABerechnung1 = New System.Windows.Forms.Button
        Me.rbFWTW1 = New System.Windows.Forms.RadioButton
        Me.lbFWAausLiterEWd = New System.Windows.Forms.Label
        Me.txLiterEWd = New System.Windows.Forms.TextBox
        Me.lbFWA1 = New System.Windows.Forms.Label
        Me.txTrinkwasserverbrauch = New System.Windows.Forms.TextBox
        Me.PictureBox21 = New System.Windows.Forms.PictureBox
        Me.Label77 = New System.Windows.Forms.Label
        Me.Label78 = New System.Windows.Forms.Label
        Me.GridRow1 = New dalneVia.GridRow
        Me.GridCol1 = New dalneVia.GridCol
        Me.GridColor1 = New dalneVia.GridColor
        Me.GridCol2 = New dalneVia.GridCol
        Me.GridRow2 = New dalneVia.GridRow
        Me.GridColor2 = New dalneVia.GridColor
        Me.ImageList2 = New System.Windows.Forms.ImageList(Me.components)
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        Me.GridCellBorder1 = New dalneVia.GridCellBorder
        Me.ImageListSchalter = New System.Windows.Forms.ImageList(Me.components)
        Me.SaveFileDialog1 = New System.Windows.Forms.SaveFileDialog
        Me.Timer2 = New System.Windows.Forms.Timer(Me.components)
        Me.GridRow3 = New dalneVia.GridRow
        Me.GridColor3 = New dalneVia.GridColor
        Me.GridCol3 = New dalneVia.GridCol
        Me.GridRow4 = New dalneVia.GridRow
        Me.GridColor4 = New dalneVia.GridColor
        Me.GridCellBorder2 = New dalneVia.GridCellBorder
        Me.GridCol4 = New dalneVia.GridCol
        Me.GridCol6 = New dalneVia.GridCol
        Me.GridCol5 = New dalneVia.GridCol
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.OpenFileDialog1 = New System.Windows.Forms.OpenFileDialog
        Me.SplitContainer1.Panel1.SuspendLayout()
        Me.SplitContainer1.Panel2.SuspendLayout()
        Me.SplitContainer1.SuspendLayout()
        Me.SplitContainer3.Panel1.SuspendLayout()
        Me.SplitContainer3.Panel2.SuspendLayout()
        Me.SplitContainer3.SuspendLayout()
        Me.GBWeitere.SuspendLayout()
        CType(Me.udDTPWeitere, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.gbxAbgabeerklärungTyp.SuspendLayout()
        Me.PanelWeitere.SuspendLayout()
        Me.GBAmt.SuspendLayout()
        Me.GroupBox15.SuspendLayout()
        Me.GroupBox7.SuspendLayout()
        Me.GroupBox9.SuspendLayout()
        Me.GBFWGM.SuspendLayout()
        Me.GroupBox6.SuspendLayout()
        CType(Me.PictureBox8, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox7, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GBFW.SuspendLayout()
        Me.GroupBox24.SuspendLayout()
        Me.GBEB.SuspendLayout()
        Me.GroupBoxDWABetrieb.SuspendLayout()
        Me.GroupBox16.SuspendLayout()
        CType(Me.PictureBox20, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox8.SuspendLayout()
        Me.GBLV.SuspendLayout()
        Me.GroupBox14.SuspendLayout()
        Me.GroupBox13.SuspendLayout()
        Me.SplitConWeitere.Panel1.SuspendLayout()
        Me.SplitConWeitere.Panel2.SuspendLayout()
        Me.SplitConWeitere.SuspendLayout()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox26, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox21.SuspendLayout()
        Me.ContextMenuStrip1.SuspendLayout()
        CType(Me.Chart1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitContainer4.Panel1.SuspendLayout()
        Me.SplitContainer4.Panel2.SuspendLayout()
        Me.SplitContainer4.SuspendLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitContainer5.Panel1.SuspendLayout()
        Me.SplitContainer5.Panel2.SuspendLayout()
        Me.SplitContainer5.SuspendLayout()
        CType(Me.Chart5, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Chart4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Chart2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Chart3, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitContGMBY.Panel1.SuspendLayout()
        Me.SplitContGMBY.Panel2.SuspendLayout()
        Me.SplitContGMBY.SuspendLayout()
        CType(Me.picInfoGMBY, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox28.SuspendLayout()
        CType(Me.CharGMBY, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox27.SuspendLayout()
        CType(Me.PictureBox25, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.PanMessprogramm.SuspendLayout()
        CType(Me.PictureBox3, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox11.SuspendLayout()
        CType(Me.PictureBox19, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.StatusStrip1.SuspendLayout()
        Me.PanEKVO.SuspendLayout()
        CType(Me.PictureBox5, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBoxEKVO.SuspendLayout()
        Me.PanEinzelParameter.SuspendLayout()
        CType(Me.PictureBox6, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox19.SuspendLayout()
        Me.PanAbGEK.SuspendLayout()
        CType(Me.PictureBox18, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.PanAmtlMessungen.SuspendLayout()
        CType(Me.PictureBox4, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.PanFWTrinkwasser.SuspendLayout()
        Me.GroupBox18.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        CType(Me.PictureBox21, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'SplitContainer1
        '
        Me.SplitContainer1.BackColor = System.Drawing.SystemColors.Control
        Me.SplitContainer1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainer1.FixedPanel = System.Windows.Forms.FixedPanel.Panel1
        Me.SplitContainer1.Location = New System.Drawing.Point(0, 0)
        Me.SplitContainer1.Name = "SplitContainer1"
        '
        'SplitContainer1.Panel1
        '
        Me.SplitContainer1.Panel1.AutoScroll = True
        Me.SplitContainer1.Panel1.BackColor = System.Drawing.Color.Silver
        Me.SplitContainer1.Panel1.Controls.Add(Me.SplitContainer3)
        '
        'SplitContainer1.Panel2
        '
        Me.SplitContainer1.Panel2.AutoScroll = True
        Me.SplitContainer1.Panel2.BackColor = System.Drawing.Color.LightGray
        Me.SplitContainer1.Panel2.Controls.Add(Me.PanFWTrinkwasser)
        Me.SplitContainer1.Panel2.Controls.Add(Me.PanelWeitere)
        Me.SplitContainer1.Panel2.Controls.Add(Me.PanMessprogramm)
        Me.SplitContainer1.Panel2.Controls.Add(Me.PictureBox19)
        Me.SplitContainer1.Panel2.Controls.Add(Me.StatusStrip1)
        Me.SplitContainer1.Panel2.Controls.Add(Me.PanEKVO)
        Me.SplitContainer1.Panel2.Controls.Add(Me.PanEinzelParameter)
        Me.SplitContainer1.Panel2.Controls.Add(Me.PanAbGEK)
        Me.SplitContainer1.Panel2.Controls.Add(Me.PanAmtlMessungen)
        Me.SplitContainer1.Size = New System.Drawing.Size(2065, 807)
        Me.SplitContainer1.SplitterDistance = 205
        Me.SplitContainer1.SplitterWidth = 6
        Me.SplitContainer1.TabIndex = 0
        '
        'SplitContainer3
        '
        Me.SplitContainer3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainer3.Location = New System.Drawing.Point(0, 0)
        Me.SplitContainer3.Name = "SplitContainer3"
        Me.SplitContainer3.Orientation = System.Windows.Forms.Orientation.Horizontal
        '
        'SplitContainer3.Panel1
        '
        Me.SplitContainer3.Panel1.AutoScroll = True
        Me.SplitContainer3.Panel1.AutoScrollMinSize = New System.Drawing.Size(0, 350)
        Me.SplitContainer3.Panel1.Controls.Add(Me.GBWeitere)
        Me.SplitContainer3.Panel1.Controls.Add(Me.BtnTag)
        Me.SplitContainer3.Panel1.Controls.Add(Me.BtnMonat)
        Me.SplitContainer3.Panel1.Controls.Add(Me.BtnWeitere)
        Me.SplitContainer3.Panel1.Controls.Add(Me.BtnJahr)
        '
        'SplitContainer3.Panel2
        '
        Me.SplitContainer3.Panel2.AutoScroll = True
        Me.SplitContainer3.Panel2.Controls.Add(Me.rtbInfobox)
        Me.SplitContainer3.Size = New System.Drawing.Size(205, 807)
        Me.SplitContainer3.SplitterDistance = 759
        Me.SplitContainer3.TabIndex = 11
        '
        'GBWeitere
        '
        Me.GBWeitere.BackColor = System.Drawing.Color.Gray
        Me.GBWeitere.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.GBWeitere.Controls.Add(Me.Button1)
        Me.GBWeitere.Controls.Add(Me.Button16)
        Me.GBWeitere.Controls.Add(Me.udDTPWeitere)
        Me.GBWeitere.Controls.Add(Me.gbxAbgabeerklärungTyp)
        Me.GBWeitere.Controls.Add(Me.Button15)
        Me.GBWeitere.Controls.Add(Me.rbFWBerichtGMBy)
        Me.GBWeitere.Controls.Add(Me.rbEinzelParameter)
        Me.GBWeitere.Controls.Add(Me.Button13)
        Me.GBWeitere.Controls.Add(Me.Button14)
        Me.GBWeitere.Controls.Add(Me.Button12)
        Me.GBWeitere.Controls.Add(Me.rbFWBericht)
        Me.GBWeitere.Controls.Add(Me.rbFWBerichtGM)
        Me.GBWeitere.Controls.Add(Me.rbLeistungsvergleich)
        Me.GBWeitere.Controls.Add(Me.rbAmlicheMsg)
        Me.GBWeitere.Controls.Add(Me.rbAbGEK)
        Me.GBWeitere.Controls.Add(Me.rbEKVO)
        Me.GBWeitere.Controls.Add(Me.rbEHBogen1)
        Me.GBWeitere.Controls.Add(Me.rbEHBogen2)
        Me.GBWeitere.Controls.Add(Me.rbEHBogen31)
        Me.GBWeitere.Controls.Add(Me.rbMessprogramm)
        Me.GBWeitere.Controls.Add(Me.rbFWausTrinkwasser)
        Me.GBWeitere.Controls.Add(Me.rbEHBogen32)
        Me.GBWeitere.Controls.Add(Me.Label21)
        Me.GBWeitere.Location = New System.Drawing.Point(2, 168)
        Me.GBWeitere.Name = "GBWeitere"
        Me.GBWeitere.Size = New System.Drawing.Size(200, 368)
        Me.GBWeitere.TabIndex = 10
        Me.GBWeitere.Visible = False
        '
        'Button1
        '
        Me.Button1.BackColor = System.Drawing.SystemColors.Control
        Me.Button1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button1.Image = CType(resources.GetObject("Button1.Image"), System.Drawing.Image)
        Me.Button1.Location = New System.Drawing.Point(175, 92)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(22, 21)
        Me.Button1.TabIndex = 97
        Me.ToolTip1.SetToolTip(Me.Button1, "Einstellungen: " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Fremdwasserbericht GM Bayern")
        Me.Button1.UseVisualStyleBackColor = True
        '
        'Button16
        '
        Me.Button16.BackColor = System.Drawing.SystemColors.Control
        Me.Button16.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button16.Image = CType(resources.GetObject("Button16.Image"), System.Drawing.Image)
        Me.Button16.Location = New System.Drawing.Point(175, 157)
        Me.Button16.Name = "Button16"
        Me.Button16.Size = New System.Drawing.Size(22, 21)
        Me.Button16.TabIndex = 68
        Me.ToolTip1.SetToolTip(Me.Button16, "Einstellungen " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Amtliche Messungen" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Messprogramm")
        Me.Button16.UseVisualStyleBackColor = True
        '
        'udDTPWeitere
        '
        Me.udDTPWeitere.BackColor = System.Drawing.Color.White
        Me.udDTPWeitere.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.udDTPWeitere.Location = New System.Drawing.Point(56, 8)
        Me.udDTPWeitere.Maximum = New Decimal(New Integer() {2500, 0, 0, 0})
        Me.udDTPWeitere.Minimum = New Decimal(New Integer() {2000, 0, 0, 0})
        Me.udDTPWeitere.Name = "udDTPWeitere"
        Me.udDTPWeitere.ReadOnly = True
        Me.udDTPWeitere.Size = New System.Drawing.Size(100, 26)
        Me.udDTPWeitere.TabIndex = 96
        Me.udDTPWeitere.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.udDTPWeitere.Value = New Decimal(New Integer() {2024, 0, 0, 0})
        '
        'gbxAbgabeerklärungTyp
        '
        Me.gbxAbgabeerklärungTyp.Controls.Add(Me.rbAbGEKTyp2)
        Me.gbxAbgabeerklärungTyp.Controls.Add(Me.rbAbGEKTyp1)
        Me.gbxAbgabeerklärungTyp.Location = New System.Drawing.Point(165, 174)
        Me.gbxAbgabeerklärungTyp.Name = "gbxAbgabeerklärungTyp"
        Me.gbxAbgabeerklärungTyp.Size = New System.Drawing.Size(31, 26)
        Me.gbxAbgabeerklärungTyp.TabIndex = 93
        Me.gbxAbgabeerklärungTyp.TabStop = False
        '
        'rbAbGEKTyp2
        '
        Me.rbAbGEKTyp2.AutoSize = True
        Me.rbAbGEKTyp2.Location = New System.Drawing.Point(16, 9)
        Me.rbAbGEKTyp2.Name = "rbAbGEKTyp2"
        Me.rbAbGEKTyp2.Size = New System.Drawing.Size(14, 13)
        Me.rbAbGEKTyp2.TabIndex = 1
        Me.ToolTip1.SetToolTip(Me.rbAbGEKTyp2, "Abgabeerklärung Variante 2")
        Me.rbAbGEKTyp2.UseVisualStyleBackColor = True
        '
        'rbAbGEKTyp1
        '
        Me.rbAbGEKTyp1.AutoSize = True
        Me.rbAbGEKTyp1.Checked = True
        Me.rbAbGEKTyp1.Location = New System.Drawing.Point(3, 9)
        Me.rbAbGEKTyp1.Name = "rbAbGEKTyp1"
        Me.rbAbGEKTyp1.Size = New System.Drawing.Size(14, 13)
        Me.rbAbGEKTyp1.TabIndex = 0
        Me.rbAbGEKTyp1.TabStop = True
        Me.ToolTip1.SetToolTip(Me.rbAbGEKTyp1, "Abgabeerklärung Variante 1")
        Me.rbAbGEKTyp1.UseVisualStyleBackColor = True
        '
        'Button15
        '
        Me.Button15.BackColor = System.Drawing.SystemColors.Control
        Me.Button15.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button15.Image = CType(resources.GetObject("Button15.Image"), System.Drawing.Image)
        Me.Button15.Location = New System.Drawing.Point(175, 73)
        Me.Button15.Name = "Button15"
        Me.Button15.Size = New System.Drawing.Size(22, 21)
        Me.Button15.TabIndex = 65
        Me.ToolTip1.SetToolTip(Me.Button15, "Einstellungen: " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Fremdwasserbericht GM")
        Me.Button15.UseVisualStyleBackColor = True
        '
        'rbFWBerichtGMBy
        '
        Me.rbFWBerichtGMBy.AutoSize = True
        Me.rbFWBerichtGMBy.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rbFWBerichtGMBy.ForeColor = System.Drawing.Color.White
        Me.rbFWBerichtGMBy.Image = CType(resources.GetObject("rbFWBerichtGMBy.Image"), System.Drawing.Image)
        Me.rbFWBerichtGMBy.ImageAlign = System.Drawing.ContentAlignment.TopLeft
        Me.rbFWBerichtGMBy.Location = New System.Drawing.Point(3, 91)
        Me.rbFWBerichtGMBy.Name = "rbFWBerichtGMBy"
        Me.rbFWBerichtGMBy.Size = New System.Drawing.Size(156, 19)
        Me.rbFWBerichtGMBy.TabIndex = 95
        Me.rbFWBerichtGMBy.TabStop = True
        Me.rbFWBerichtGMBy.Text = "FW- Bericht  (GM BY)"
        Me.rbFWBerichtGMBy.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.ToolTip1.SetToolTip(Me.rbFWBerichtGMBy, "Fremdwasserbericht über" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "'Gleitendes Minimum' (Bayern)")
        Me.rbFWBerichtGMBy.UseVisualStyleBackColor = True
        '
        'rbEinzelParameter
        '
        Me.rbEinzelParameter.AutoSize = True
        Me.rbEinzelParameter.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rbEinzelParameter.ForeColor = System.Drawing.Color.White
        Me.rbEinzelParameter.Image = CType(resources.GetObject("rbEinzelParameter.Image"), System.Drawing.Image)
        Me.rbEinzelParameter.ImageAlign = System.Drawing.ContentAlignment.TopLeft
        Me.rbEinzelParameter.Location = New System.Drawing.Point(3, 216)
        Me.rbEinzelParameter.Name = "rbEinzelParameter"
        Me.rbEinzelParameter.Size = New System.Drawing.Size(132, 19)
        Me.rbEinzelParameter.TabIndex = 94
        Me.rbEinzelParameter.TabStop = True
        Me.rbEinzelParameter.Text = "Einzelparameter"
        Me.rbEinzelParameter.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.ToolTip1.SetToolTip(Me.rbEinzelParameter, "Einzelparameter")
        Me.rbEinzelParameter.UseVisualStyleBackColor = True
        '
        'Button13
        '
        Me.Button13.BackColor = System.Drawing.SystemColors.Control
        Me.Button13.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button13.Image = CType(resources.GetObject("Button13.Image"), System.Drawing.Image)
        Me.Button13.Location = New System.Drawing.Point(175, 121)
        Me.Button13.Name = "Button13"
        Me.Button13.Size = New System.Drawing.Size(22, 21)
        Me.Button13.TabIndex = 61
        Me.ToolTip1.SetToolTip(Me.Button13, "Einstellungen" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Leistungsvergleich")
        Me.Button13.UseVisualStyleBackColor = True
        '
        'Button14
        '
        Me.Button14.BackColor = System.Drawing.SystemColors.Control
        Me.Button14.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button14.Image = CType(resources.GetObject("Button14.Image"), System.Drawing.Image)
        Me.Button14.Location = New System.Drawing.Point(174, 248)
        Me.Button14.Name = "Button14"
        Me.Button14.Size = New System.Drawing.Size(22, 21)
        Me.Button14.TabIndex = 63
        Me.ToolTip1.SetToolTip(Me.Button14, "Einstellungen" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Erhebungsbogen 1, 2, 3")
        Me.Button14.UseVisualStyleBackColor = True
        '
        'Button12
        '
        Me.Button12.BackColor = System.Drawing.SystemColors.Control
        Me.Button12.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button12.Image = CType(resources.GetObject("Button12.Image"), System.Drawing.Image)
        Me.Button12.Location = New System.Drawing.Point(175, 36)
        Me.Button12.Name = "Button12"
        Me.Button12.Size = New System.Drawing.Size(22, 21)
        Me.Button12.TabIndex = 58
        Me.ToolTip1.SetToolTip(Me.Button12, "Einstellungen " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Fremdwasserbericht " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "über den geringsten Nachtzufluss")
        Me.Button12.UseVisualStyleBackColor = True
        '
        'rbFWBericht
        '
        Me.rbFWBericht.AutoSize = True
        Me.rbFWBericht.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rbFWBericht.ForeColor = System.Drawing.Color.White
        Me.rbFWBericht.Image = CType(resources.GetObject("rbFWBericht.Image"), System.Drawing.Image)
        Me.rbFWBericht.ImageAlign = System.Drawing.ContentAlignment.TopLeft
        Me.rbFWBericht.Location = New System.Drawing.Point(3, 37)
        Me.rbFWBericht.Name = "rbFWBericht"
        Me.rbFWBericht.Size = New System.Drawing.Size(160, 19)
        Me.rbFWBericht.TabIndex = 1
        Me.rbFWBericht.TabStop = True
        Me.rbFWBericht.Text = "FW- Bericht  (g.N.Zufl)"
        Me.rbFWBericht.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.ToolTip1.SetToolTip(Me.rbFWBericht, "Fremdwasserbericht über den" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "geringsten Nachtzufluss")
        Me.rbFWBericht.UseVisualStyleBackColor = True
        '
        'rbFWBerichtGM
        '
        Me.rbFWBerichtGM.AutoSize = True
        Me.rbFWBerichtGM.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rbFWBerichtGM.ForeColor = System.Drawing.Color.White
        Me.rbFWBerichtGM.Image = CType(resources.GetObject("rbFWBerichtGM.Image"), System.Drawing.Image)
        Me.rbFWBerichtGM.ImageAlign = System.Drawing.ContentAlignment.TopLeft
        Me.rbFWBerichtGM.Location = New System.Drawing.Point(3, 73)
        Me.rbFWBerichtGM.Name = "rbFWBerichtGM"
        Me.rbFWBerichtGM.Size = New System.Drawing.Size(138, 19)
        Me.rbFWBerichtGM.TabIndex = 2
        Me.rbFWBerichtGM.TabStop = True
        Me.rbFWBerichtGM.Text = "FW- Bericht  (GM)"
        Me.rbFWBerichtGM.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.ToolTip1.SetToolTip(Me.rbFWBerichtGM, "Fremdwasserbericht über" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "'Gleitendes Minimum'")
        Me.rbFWBerichtGM.UseVisualStyleBackColor = True
        '
        'rbLeistungsvergleich
        '
        Me.rbLeistungsvergleich.AutoSize = True
        Me.rbLeistungsvergleich.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rbLeistungsvergleich.ForeColor = System.Drawing.Color.White
        Me.rbLeistungsvergleich.Image = CType(resources.GetObject("rbLeistungsvergleich.Image"), System.Drawing.Image)
        Me.rbLeistungsvergleich.ImageAlign = System.Drawing.ContentAlignment.TopLeft
        Me.rbLeistungsvergleich.Location = New System.Drawing.Point(3, 119)
        Me.rbLeistungsvergleich.Name = "rbLeistungsvergleich"
        Me.rbLeistungsvergleich.Size = New System.Drawing.Size(143, 19)
        Me.rbLeistungsvergleich.TabIndex = 60
        Me.rbLeistungsvergleich.TabStop = True
        Me.rbLeistungsvergleich.Text = "Leistungsvergleich"
        Me.rbLeistungsvergleich.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.ToolTip1.SetToolTip(Me.rbLeistungsvergleich, "Leistungsvergleich" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "- (grünes Blatt)")
        Me.rbLeistungsvergleich.UseVisualStyleBackColor = True
        '
        'rbAmlicheMsg
        '
        Me.rbAmlicheMsg.AutoSize = True
        Me.rbAmlicheMsg.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rbAmlicheMsg.ForeColor = System.Drawing.Color.White
        Me.rbAmlicheMsg.Image = CType(resources.GetObject("rbAmlicheMsg.Image"), System.Drawing.Image)
        Me.rbAmlicheMsg.ImageAlign = System.Drawing.ContentAlignment.TopLeft
        Me.rbAmlicheMsg.Location = New System.Drawing.Point(3, 139)
        Me.rbAmlicheMsg.Name = "rbAmlicheMsg"
        Me.rbAmlicheMsg.Size = New System.Drawing.Size(131, 19)
        Me.rbAmlicheMsg.TabIndex = 67
        Me.rbAmlicheMsg.TabStop = True
        Me.rbAmlicheMsg.Text = "Amtl. Mess. AQS"
        Me.rbAmlicheMsg.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.ToolTip1.SetToolTip(Me.rbAmlicheMsg, "Amtliche Berichte")
        Me.rbAmlicheMsg.UseVisualStyleBackColor = True
        '
        'rbAbGEK
        '
        Me.rbAbGEK.AutoSize = True
        Me.rbAbGEK.Cursor = System.Windows.Forms.Cursors.Default
        Me.rbAbGEK.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rbAbGEK.ForeColor = System.Drawing.Color.White
        Me.rbAbGEK.Image = CType(resources.GetObject("rbAbGEK.Image"), System.Drawing.Image)
        Me.rbAbGEK.ImageAlign = System.Drawing.ContentAlignment.TopLeft
        Me.rbAbGEK.Location = New System.Drawing.Point(3, 177)
        Me.rbAbGEK.Name = "rbAbGEK"
        Me.rbAbGEK.Size = New System.Drawing.Size(135, 19)
        Me.rbAbGEK.TabIndex = 69
        Me.rbAbGEK.TabStop = True
        Me.rbAbGEK.Text = "Abgabeerklärung"
        Me.rbAbGEK.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.ToolTip1.SetToolTip(Me.rbAbGEK, "Abgabeerklärung -" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Ermittlung der" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Jahresschmutzwassermenge J" & _
                "SM")
        Me.rbAbGEK.UseVisualStyleBackColor = True
        '
        'rbEKVO
        '
        Me.rbEKVO.AutoSize = True
        Me.rbEKVO.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rbEKVO.ForeColor = System.Drawing.Color.White
        Me.rbEKVO.Image = CType(resources.GetObject("rbEKVO.Image"), System.Drawing.Image)
        Me.rbEKVO.ImageAlign = System.Drawing.ContentAlignment.TopLeft
        Me.rbEKVO.Location = New System.Drawing.Point(3, 197)
        Me.rbEKVO.Name = "rbEKVO"
        Me.rbEKVO.Size = New System.Drawing.Size(73, 19)
        Me.rbEKVO.TabIndex = 90
        Me.rbEKVO.TabStop = True
        Me.rbEKVO.Text = "EKVO"
        Me.rbEKVO.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.ToolTip1.SetToolTip(Me.rbEKVO, "EKVO - Bericht")
        Me.rbEKVO.UseVisualStyleBackColor = True
        '
        'rbEHBogen1
        '
        Me.rbEHBogen1.AutoSize = True
        Me.rbEHBogen1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rbEHBogen1.ForeColor = System.Drawing.Color.White
        Me.rbEHBogen1.Image = CType(resources.GetObject("rbEHBogen1.Image"), System.Drawing.Image)
        Me.rbEHBogen1.ImageAlign = System.Drawing.ContentAlignment.TopLeft
        Me.rbEHBogen1.Location = New System.Drawing.Point(3, 246)
        Me.rbEHBogen1.Name = "rbEHBogen1"
        Me.rbEHBogen1.Size = New System.Drawing.Size(146, 19)
        Me.rbEHBogen1.TabIndex = 62
        Me.rbEHBogen1.TabStop = True
        Me.rbEHBogen1.Text = "Erhebungsbogen 1"
        Me.rbEHBogen1.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.ToolTip1.SetToolTip(Me.rbEHBogen1, "Eigenkontrolle" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "- Endablauf")
        Me.rbEHBogen1.UseVisualStyleBackColor = True
        '
        'rbEHBogen2
        '
        Me.rbEHBogen2.AutoSize = True
        Me.rbEHBogen2.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rbEHBogen2.ForeColor = System.Drawing.Color.White
        Me.rbEHBogen2.Image = CType(resources.GetObject("rbEHBogen2.Image"), System.Drawing.Image)
        Me.rbEHBogen2.ImageAlign = System.Drawing.ContentAlignment.TopLeft
        Me.rbEHBogen2.Location = New System.Drawing.Point(3, 265)
        Me.rbEHBogen2.Name = "rbEHBogen2"
        Me.rbEHBogen2.Size = New System.Drawing.Size(146, 19)
        Me.rbEHBogen2.TabIndex = 64
        Me.rbEHBogen2.TabStop = True
        Me.rbEHBogen2.Text = "Erhebungsbogen 2"
        Me.rbEHBogen2.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.ToolTip1.SetToolTip(Me.rbEHBogen2, "Eigenkontrolle" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "- Zulauf" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "- Endablauf")
        Me.rbEHBogen2.UseVisualStyleBackColor = True
        '
        'rbEHBogen31
        '
        Me.rbEHBogen31.AutoSize = True
        Me.rbEHBogen31.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rbEHBogen31.ForeColor = System.Drawing.Color.White
        Me.rbEHBogen31.Image = CType(resources.GetObject("rbEHBogen31.Image"), System.Drawing.Image)
        Me.rbEHBogen31.ImageAlign = System.Drawing.ContentAlignment.TopLeft
        Me.rbEHBogen31.Location = New System.Drawing.Point(3, 284)
        Me.rbEHBogen31.Name = "rbEHBogen31"
        Me.rbEHBogen31.Size = New System.Drawing.Size(156, 19)
        Me.rbEHBogen31.TabIndex = 70
        Me.rbEHBogen31.TabStop = True
        Me.rbEHBogen31.Text = "Erhebungsbogen 3.1"
        Me.rbEHBogen31.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.ToolTip1.SetToolTip(Me.rbEHBogen31, "Energiecheck" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "- Strom")
        Me.rbEHBogen31.UseVisualStyleBackColor = True
        '
        'rbMessprogramm
        '
        Me.rbMessprogramm.AutoSize = True
        Me.rbMessprogramm.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rbMessprogramm.ForeColor = System.Drawing.Color.White
        Me.rbMessprogramm.Image = CType(resources.GetObject("rbMessprogramm.Image"), System.Drawing.Image)
        Me.rbMessprogramm.ImageAlign = System.Drawing.ContentAlignment.TopLeft
        Me.rbMessprogramm.Location = New System.Drawing.Point(3, 158)
        Me.rbMessprogramm.Name = "rbMessprogramm"
        Me.rbMessprogramm.Size = New System.Drawing.Size(129, 19)
        Me.rbMessprogramm.TabIndex = 91
        Me.rbMessprogramm.TabStop = True
        Me.rbMessprogramm.Text = "Messprogramm"
        Me.rbMessprogramm.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.ToolTip1.SetToolTip(Me.rbMessprogramm, "Messprogramm" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "- Datenermittlung")
        Me.rbMessprogramm.UseVisualStyleBackColor = True
        '
        'rbFWausTrinkwasser
        '
        Me.rbFWausTrinkwasser.AutoSize = True
        Me.rbFWausTrinkwasser.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rbFWausTrinkwasser.ForeColor = System.Drawing.Color.White
        Me.rbFWausTrinkwasser.Image = CType(resources.GetObject("rbFWausTrinkwasser.Image"), System.Drawing.Image)
        Me.rbFWausTrinkwasser.ImageAlign = System.Drawing.ContentAlignment.TopLeft
        Me.rbFWausTrinkwasser.Location = New System.Drawing.Point(3, 55)
        Me.rbFWausTrinkwasser.Name = "rbFWausTrinkwasser"
        Me.rbFWausTrinkwasser.Size = New System.Drawing.Size(193, 19)
        Me.rbFWausTrinkwasser.TabIndex = 89
        Me.rbFWausTrinkwasser.TabStop = True
        Me.rbFWausTrinkwasser.Text = "FW- Aus Trinkwasser / JS-M"
        Me.rbFWausTrinkwasser.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.ToolTip1.SetToolTip(Me.rbFWausTrinkwasser, "Fremdwasserbericht über den" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Trinkwasserverbrauch oder " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "dem Jahresschmuz" & _
                "wasserabfluss (JS-M)")
        Me.rbFWausTrinkwasser.UseVisualStyleBackColor = True
        '
        'rbEHBogen32
        '
        Me.rbEHBogen32.AutoSize = True
        Me.rbEHBogen32.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rbEHBogen32.ForeColor = System.Drawing.Color.White
        Me.rbEHBogen32.Image = CType(resources.GetObject("rbEHBogen32.Image"), System.Drawing.Image)
        Me.rbEHBogen32.ImageAlign = System.Drawing.ContentAlignment.TopLeft
        Me.rbEHBogen32.Location = New System.Drawing.Point(3, 303)
        Me.rbEHBogen32.Name = "rbEHBogen32"
        Me.rbEHBogen32.Size = New System.Drawing.Size(156, 19)
        Me.rbEHBogen32.TabIndex = 71
        Me.rbEHBogen32.TabStop = True
        Me.rbEHBogen32.Text = "Erhebungsbogen 3.2"
        Me.rbEHBogen32.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.ToolTip1.SetToolTip(Me.rbEHBogen32, "Energiecheck" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "- Faulgas" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "- Faulgas Umwandlung" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & _
                "- Eigenversorgung")
        Me.rbEHBogen32.UseVisualStyleBackColor = True
        '
        'Label21
        '
        Me.Label21.AutoSize = True
        Me.Label21.BackColor = System.Drawing.Color.Gray
        Me.Label21.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label21.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.Label21.Location = New System.Drawing.Point(10, 11)
        Me.Label21.Name = "Label21"
        Me.Label21.Size = New System.Drawing.Size(41, 18)
        Me.Label21.TabIndex = 59
        Me.Label21.Text = "Jahr"
        '
        'BtnTag
        '
        Me.BtnTag.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.BtnTag.BackColor = System.Drawing.SystemColors.Control
        Me.BtnTag.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.BtnTag.Cursor = System.Windows.Forms.Cursors.Hand
        Me.BtnTag.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.BtnTag.ForeColor = System.Drawing.Color.Black
        Me.BtnTag.Location = New System.Drawing.Point(3, 3)
        Me.BtnTag.Name = "BtnTag"
        Me.BtnTag.Size = New System.Drawing.Size(202, 31)
        Me.BtnTag.TabIndex = 0
        Me.BtnTag.Text = "Tagesbericht"
        Me.BtnTag.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.BtnTag.UseVisualStyleBackColor = True
        '
        'BtnMonat
        '
        Me.BtnMonat.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.BtnMonat.BackColor = System.Drawing.SystemColors.Control
        Me.BtnMonat.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.BtnMonat.Cursor = System.Windows.Forms.Cursors.Hand
        Me.BtnMonat.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.BtnMonat.ForeColor = System.Drawing.Color.Black
        Me.BtnMonat.Location = New System.Drawing.Point(3, 33)
        Me.BtnMonat.Name = "BtnMonat"
        Me.BtnMonat.Size = New System.Drawing.Size(202, 31)
        Me.BtnMonat.TabIndex = 1
        Me.BtnMonat.Text = "Monatsbericht"
        Me.ToolTip1.SetToolTip(Me.BtnMonat, "Dateneingabe")
        Me.BtnMonat.UseVisualStyleBackColor = True
        '
        'BtnWeitere
        '
        Me.BtnWeitere.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.BtnWeitere.BackColor = System.Drawing.SystemColors.Control
        Me.BtnWeitere.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.BtnWeitere.Cursor = System.Windows.Forms.Cursors.Hand
        Me.BtnWeitere.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.BtnWeitere.ForeColor = System.Drawing.Color.Black
        Me.BtnWeitere.Location = New System.Drawing.Point(3, 93)
        Me.BtnWeitere.Name = "BtnWeitere"
        Me.BtnWeitere.Size = New System.Drawing.Size(202, 31)
        Me.BtnWeitere.TabIndex = 3
        Me.BtnWeitere.Text = "Weitere Berichte"
        Me.BtnWeitere.UseVisualStyleBackColor = True
        '
        'BtnJahr
        '
        Me.BtnJahr.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.BtnJahr.BackColor = System.Drawing.SystemColors.Control
        Me.BtnJahr.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.BtnJahr.Cursor = System.Windows.Forms.Cursors.Hand
        Me.BtnJahr.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.BtnJahr.ForeColor = System.Drawing.Color.Black
        Me.BtnJahr.Location = New System.Drawing.Point(3, 63)
        Me.BtnJahr.Name = "BtnJahr"
        Me.BtnJahr.Size = New System.Drawing.Size(202, 31)
        Me.BtnJahr.TabIndex = 2
        Me.BtnJahr.Text = "Jahresbericht"
        Me.BtnJahr.UseVisualStyleBackColor = True
        '
        'rtbInfobox
        '
        Me.rtbInfobox.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.rtbInfobox.BackColor = System.Drawing.SystemColors.Control
        Me.rtbInfobox.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rtbInfobox.ForeColor = System.Drawing.Color.Black
        Me.rtbInfobox.Location = New System.Drawing.Point(-2, 1)
        Me.InitializeComponentPart2()
        Me.InitializeComponentPart3()
        Me.InitializeComponentPart4()
        Me.InitializeComponentPart5()
    End Sub

End Class
