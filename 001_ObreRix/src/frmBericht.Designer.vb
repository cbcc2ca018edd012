Partial Class frmBericht
    Inherits System.Windows.Forms.Form

    'Hinweis: Die folgende Prozedur ist für den Windows Form-Designer erforderlich.
    'Das Bearbeiten ist mit dem Windows Form-Designer möglich.  
    'Das Bearbeiten mit dem Code-Editor ist nicht möglich.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmBericht))
        Me.SplitContainer1 = New System.Windows.Forms.SplitContainer
        Me.SplitContainer3 = New System.Windows.Forms.SplitContainer
        Me.GBMonat = New System.Windows.Forms.Panel
        Me.SplitContainer7MB = New System.Windows.Forms.SplitContainer
        Me.Label9 = New System.Windows.Forms.Label
        Me.ListBoxMonat = New System.Windows.Forms.ListBox
        Me.GroupBox22 = New System.Windows.Forms.GroupBox
        Me.Button35 = New System.Windows.Forms.Button
        Me.btnMBlöschen = New System.Windows.Forms.Button
        Me.Button37 = New System.Windows.Forms.Button
        Me.btMBNeu = New System.Windows.Forms.Button
        Me.btnMBumbennen = New System.Windows.Forms.Button
        Me.CheckBox1 = New System.Windows.Forms.CheckBox
        Me.udMonat = New System.Windows.Forms.NumericUpDown
        Me.tbMBPARSuchen = New System.Windows.Forms.TextBox
        Me.Button41 = New System.Windows.Forms.Button
        Me.Button40 = New System.Windows.Forms.Button
        Me.Button39 = New System.Windows.Forms.Button
        Me.RB1MB = New System.Windows.Forms.RadioButton
        Me.RB2MB = New System.Windows.Forms.RadioButton
        Me.Label106 = New System.Windows.Forms.Label
        Me.Label108 = New System.Windows.Forms.Label
        Me.Label107 = New System.Windows.Forms.Label
        Me.Label105 = New System.Windows.Forms.Label
        Me.Label98 = New System.Windows.Forms.Label
        Me.llLabdues = New System.Windows.Forms.LinkLabel
        Me.Label97 = New System.Windows.Forms.Label
        Me.Label94 = New System.Windows.Forms.Label
        Me.TextPARsuchen = New System.Windows.Forms.TextBox
        Me.btnMBNachMonat = New System.Windows.Forms.Button
        Me.btnMBVormonat = New System.Windows.Forms.Button
        Me.Button3 = New System.Windows.Forms.Button
        Me.ToolStrip1 = New System.Windows.Forms.ToolStrip
        Me.btnMonat1 = New System.Windows.Forms.ToolStripButton
        Me.btnMonat2 = New System.Windows.Forms.ToolStripButton
        Me.btnMonat3 = New System.Windows.Forms.ToolStripButton
        Me.btnMonat4 = New System.Windows.Forms.ToolStripButton
        Me.btnMonat5 = New System.Windows.Forms.ToolStripButton
        Me.btnMonat6 = New System.Windows.Forms.ToolStripButton
        Me.btnMonat7 = New System.Windows.Forms.ToolStripButton
        Me.btnMonat8 = New System.Windows.Forms.ToolStripButton
        Me.btnMonat9 = New System.Windows.Forms.ToolStripButton
        Me.btnMonat10 = New System.Windows.Forms.ToolStripButton
        Me.btnMonat11 = New System.Windows.Forms.ToolStripButton
        Me.btnMonat12 = New System.Windows.Forms.ToolStripButton
        Me.ToolStripButton1 = New System.Windows.Forms.ToolStripButton
        Me.Label103 = New System.Windows.Forms.Label
        Me.PictureBox22 = New System.Windows.Forms.PictureBox
        Me.RB3MB = New System.Windows.Forms.RadioButton
        Me.Label56 = New System.Windows.Forms.Label
        Me.PictureBox24 = New System.Windows.Forms.PictureBox
        Me.lbUberschreitungen = New System.Windows.Forms.Label
        Me.cbMausLinieMB = New System.Windows.Forms.CheckBox
        Me.Label83 = New System.Windows.Forms.Label
        Me.cbCursorNachUnten = New System.Windows.Forms.CheckBox
        Me.GroupBox20 = New System.Windows.Forms.GroupBox
        Me.Panel3 = New System.Windows.Forms.Panel
        Me.PictureBox8 = New System.Windows.Forms.PictureBox
        Me.Panel5 = New System.Windows.Forms.Panel
        Me.PictureBox6 = New System.Windows.Forms.PictureBox
        Me.PictureBox5 = New System.Windows.Forms.PictureBox
        Me.PictureBox7 = New System.Windows.Forms.PictureBox
        Me.GBJahr = New System.Windows.Forms.Panel
        Me.SplitContainer7JB = New System.Windows.Forms.SplitContainer
        Me.Label12 = New System.Windows.Forms.Label
        Me.udJahr = New System.Windows.Forms.NumericUpDown
        Me.GroupBox23 = New System.Windows.Forms.GroupBox
        Me.btnJBLöschen = New System.Windows.Forms.Button
        Me.btnJBumbennen = New System.Windows.Forms.Button
        Me.CheckBox3 = New System.Windows.Forms.CheckBox
        Me.btnJBneu = New System.Windows.Forms.Button
        Me.ListBoxJahr = New System.Windows.Forms.ListBox
        Me.Label11 = New System.Windows.Forms.Label
        Me.GroupBox4 = New System.Windows.Forms.GroupBox
        Me.udJBZfMitVorjahr = New System.Windows.Forms.NumericUpDown
        Me.RB365JB = New System.Windows.Forms.RadioButton
        Me.cbJBZFmitVorjahren = New System.Windows.Forms.CheckBox
        Me.txtBisMonat = New System.Windows.Forms.TextBox
        Me.txtVonMonat = New System.Windows.Forms.TextBox
        Me.RBAuswertungJB = New System.Windows.Forms.RadioButton
        Me.RB12KAJB = New System.Windows.Forms.RadioButton
        Me.RB12JB = New System.Windows.Forms.RadioButton
        Me.Label18 = New System.Windows.Forms.Label
        Me.Panel4 = New System.Windows.Forms.Panel
        Me.PictureBox11 = New System.Windows.Forms.PictureBox
        Me.Panel6 = New System.Windows.Forms.Panel
        Me.PictureBox12 = New System.Windows.Forms.PictureBox
        Me.PictureBox9 = New System.Windows.Forms.PictureBox
        Me.PictureBox10 = New System.Windows.Forms.PictureBox
        Me.Label95 = New System.Windows.Forms.Label
        Me.BtnTag = New System.Windows.Forms.Button
        Me.BtnMonat = New System.Windows.Forms.Button
        Me.BtnWeitere = New System.Windows.Forms.Button
        Me.BtnJahr = New System.Windows.Forms.Button
        Me.GBTag = New System.Windows.Forms.Panel
        Me.SplitContainer7TB = New System.Windows.Forms.SplitContainer
        Me.ListBoxTag = New System.Windows.Forms.ListBox
        Me.GroupBox25 = New System.Windows.Forms.GroupBox
        Me.btnTBneu = New System.Windows.Forms.Button
        Me.btnTBumbennen = New System.Windows.Forms.Button
        Me.cbTBAutostart = New System.Windows.Forms.CheckBox
        Me.btnTBlöschen = New System.Windows.Forms.Button
        Me.Label17 = New System.Windows.Forms.Label
        Me.Panel7 = New System.Windows.Forms.Panel
        Me.Panel8 = New System.Windows.Forms.Panel
        Me.PictureBox13 = New System.Windows.Forms.PictureBox
        Me.PictureBox14 = New System.Windows.Forms.PictureBox
        Me.PictureBox15 = New System.Windows.Forms.PictureBox
        Me.PictureBox16 = New System.Windows.Forms.PictureBox
        Me.Label96 = New System.Windows.Forms.Label
        Me.MonthCalendar1 = New System.Windows.Forms.MonthCalendar
        Me.Button2 = New System.Windows.Forms.Button
        Me.Button34 = New System.Windows.Forms.Button
        Me.CheckBox4 = New System.Windows.Forms.CheckBox
        Me.RB1TB = New System.Windows.Forms.RadioButton
        Me.RB2TB = New System.Windows.Forms.RadioButton
        Me.rtbInfobox = New System.Windows.Forms.RichTextBox
        Me.SplitContainer2 = New System.Windows.Forms.SplitContainer
        Me.pbMB_oben = New System.Windows.Forms.PictureBox
        Me.Label104 = New System.Windows.Forms.Label
        Me.CursorLinieMB_h = New System.Windows.Forms.Label
        Me.PictureBox3 = New System.Windows.Forms.PictureBox
        Me.Label47 = New System.Windows.Forms.Label
        Me.Label46 = New System.Windows.Forms.Label
        Me.Label45 = New System.Windows.Forms.Label
        Me.DTP_TB = New System.Windows.Forms.DateTimePicker
        Me.GridTB = New dalneVia.Grid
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
        Me.GridJB = New dalneVia.Grid
        Me.TextEditBoxTB = New System.Windows.Forms.TextBox
        Me.TextEditBox = New System.Windows.Forms.TextBox
        Me.Grid1 = New dalneVia.Grid
        Me.PictureBox19 = New System.Windows.Forms.PictureBox
        Me.PanMoBeErstellen = New System.Windows.Forms.Panel
        Me.PanMoBeÜberschrift = New System.Windows.Forms.Panel
        Me.Label6 = New System.Windows.Forms.Label
        Me.Label8 = New System.Windows.Forms.Label
        Me.Label7 = New System.Windows.Forms.Label
        Me.SplitContainer6 = New System.Windows.Forms.SplitContainer
        Me.ListView1 = New System.Windows.Forms.ListView
        Me.ColHeader2_Kat = CType(New System.Windows.Forms.ColumnHeader, System.Windows.Forms.ColumnHeader)
        Me.ColHeader1_Par = CType(New System.Windows.Forms.ColumnHeader, System.Windows.Forms.ColumnHeader)
        Me.ColHeader3_SpalteNr = CType(New System.Windows.Forms.ColumnHeader, System.Windows.Forms.ColumnHeader)
        Me.Button4 = New System.Windows.Forms.Button
        Me.Button6 = New System.Windows.Forms.Button
        Me.GroupBox17 = New System.Windows.Forms.GroupBox
        Me.txtMoBeUberschrift = New System.Windows.Forms.TextBox
        Me.Button9 = New System.Windows.Forms.Button
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.Label2 = New System.Windows.Forms.Label
        Me.Label1 = New System.Windows.Forms.Label
        Me.CbDruckSeite = New System.Windows.Forms.ComboBox
        Me.Button8 = New System.Windows.Forms.Button
        Me.Button10 = New System.Windows.Forms.Button
        Me.ListView2 = New System.Windows.Forms.ListView
        Me.ColumnHeader1 = CType(New System.Windows.Forms.ColumnHeader, System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader2 = CType(New System.Windows.Forms.ColumnHeader, System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader3 = CType(New System.Windows.Forms.ColumnHeader, System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader4 = CType(New System.Windows.Forms.ColumnHeader, System.Windows.Forms.ColumnHeader)
        Me.Button7 = New System.Windows.Forms.Button
        Me.Button5 = New System.Windows.Forms.Button
        Me.GroupBox2 = New System.Windows.Forms.GroupBox
        Me.txtMoBeName = New System.Windows.Forms.TextBox
        Me.panAenderungen = New System.Windows.Forms.Panel
        Me.PictureBox17 = New System.Windows.Forms.PictureBox
        Me.Label52 = New System.Windows.Forms.Label
        Me.cbBerichte = New System.Windows.Forms.ComboBox
        Me.Label51 = New System.Windows.Forms.Label
        Me.txAenderungBem = New System.Windows.Forms.TextBox
        Me.Label48 = New System.Windows.Forms.Label
        Me.butA_Speichern = New System.Windows.Forms.Button
        Me.Label5 = New System.Windows.Forms.Label
        Me.dtpAenderungen = New System.Windows.Forms.DateTimePicker
        Me.Label3 = New System.Windows.Forms.Label
        Me.GridAenderungen = New dalneVia.Grid
        Me.TabControl1 = New System.Windows.Forms.TabControl
        Me.TabPage1 = New System.Windows.Forms.TabPage
        Me.gbVerkaufteTrinkwassermenge = New System.Windows.Forms.GroupBox
        Me.btVerkaufteTrinkwassermenge = New System.Windows.Forms.Button
        Me.Label10 = New System.Windows.Forms.Label
        Me.GroupBox5 = New System.Windows.Forms.GroupBox
        Me.Button11 = New System.Windows.Forms.Button
        Me.Label16 = New System.Windows.Forms.Label
        Me.GroupBox3 = New System.Windows.Forms.GroupBox
        Me.Button1 = New System.Windows.Forms.Button
        Me.Label13 = New System.Windows.Forms.Label
        Me.Grid3 = New dalneVia.Grid
        Me.TabPage2 = New System.Windows.Forms.TabPage
        Me.Grid6 = New dalneVia.Grid
        Me.TabPage3 = New System.Windows.Forms.TabPage
        Me.Label14 = New System.Windows.Forms.Label
        Me.Grid5 = New dalneVia.Grid
        Me.TextEditBoxGrid5 = New System.Windows.Forms.TextBox
        Me.TabPage4 = New System.Windows.Forms.TabPage
        Me.Grid4 = New dalneVia.Grid
        Me.TabPage5 = New System.Windows.Forms.TabPage
        Me.Label15 = New System.Windows.Forms.Label
        Me.RichTextBox1 = New System.Windows.Forms.RichTextBox
        Me.TabPage11 = New System.Windows.Forms.TabPage
        Me.TabControl3 = New System.Windows.Forms.TabControl
        Me.TabDaBay = New System.Windows.Forms.TabPage
        Me.btDaBayKorrektur = New System.Windows.Forms.Button
        Me.Label80 = New System.Windows.Forms.Label
        Me.btDaBayStart = New System.Windows.Forms.Button
        Me.tabSachsenAnhalt = New System.Windows.Forms.TabPage
        Me.Label35 = New System.Windows.Forms.Label
        Me.btExterneBerichte = New System.Windows.Forms.Button
        Me.TabPage6 = New System.Windows.Forms.TabPage
        Me.btnSÜVO = New System.Windows.Forms.Button
        Me.Label19 = New System.Windows.Forms.Label
        Me.StatusStrip1 = New System.Windows.Forms.StatusStrip
        Me.ToolStripProgressBar1 = New System.Windows.Forms.ToolStripProgressBar
        Me.ToolStripStatusLabel1 = New System.Windows.Forms.ToolStripStatusLabel
        Me.ToolStripStatusLabel2 = New System.Windows.Forms.ToolStripStatusLabel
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
        Me.Label4 = New System.Windows.Forms.Label
        Me.SplitContainer1.Panel1.SuspendLayout()
        Me.SplitContainer1.Panel2.SuspendLayout()
        Me.SplitContainer1.SuspendLayout()
        Me.SplitContainer3.Panel1.SuspendLayout()
        Me.SplitContainer3.Panel2.SuspendLayout()
        Me.SplitContainer3.SuspendLayout()
        Me.GBMonat.SuspendLayout()
        Me.SplitContainer7MB.Panel1.SuspendLayout()
        Me.SplitContainer7MB.Panel2.SuspendLayout()
        Me.SplitContainer7MB.SuspendLayout()
        Me.GroupBox22.SuspendLayout()
        CType(Me.udMonat, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ToolStrip1.SuspendLayout()
        CType(Me.PictureBox22, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox24, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel3.SuspendLayout()
        CType(Me.PictureBox8, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox6, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox5, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox7, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GBJahr.SuspendLayout()
        Me.SplitContainer7JB.Panel1.SuspendLayout()
        Me.SplitContainer7JB.Panel2.SuspendLayout()
        Me.SplitContainer7JB.SuspendLayout()
        CType(Me.udJahr, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox23.SuspendLayout()
        Me.GroupBox4.SuspendLayout()
        CType(Me.udJBZfMitVorjahr, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel4.SuspendLayout()
        CType(Me.PictureBox11, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox12, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox9, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox10, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GBTag.SuspendLayout()
        Me.SplitContainer7TB.Panel1.SuspendLayout()
        Me.SplitContainer7TB.Panel2.SuspendLayout()
        Me.SplitContainer7TB.SuspendLayout()
        Me.GroupBox25.SuspendLayout()
        Me.Panel7.SuspendLayout()
        CType(Me.PictureBox13, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox14, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox15, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox16, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitContainer2.Panel1.SuspendLayout()
        Me.SplitContainer2.Panel2.SuspendLayout()
        Me.SplitContainer2.SuspendLayout()
        CType(Me.pbMB_oben, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox3, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ContextMenuStrip1.SuspendLayout()
        CType(Me.PictureBox19, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.PanMoBeErstellen.SuspendLayout()
        Me.PanMoBeÜberschrift.SuspendLayout()
        Me.SplitContainer6.Panel1.SuspendLayout()
        Me.SplitContainer6.Panel2.SuspendLayout()
        Me.SplitContainer6.SuspendLayout()
        Me.GroupBox17.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.panAenderungen.SuspendLayout()
        CType(Me.PictureBox17, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabControl1.SuspendLayout()
        Me.TabPage1.SuspendLayout()
        Me.gbVerkaufteTrinkwassermenge.SuspendLayout()
        Me.GroupBox5.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        Me.TabPage2.SuspendLayout()
        Me.TabPage3.SuspendLayout()
        Me.TabPage4.SuspendLayout()
        Me.TabPage5.SuspendLayout()
        Me.TabPage11.SuspendLayout()
        Me.TabControl3.SuspendLayout()
        Me.TabDaBay.SuspendLayout()
        Me.tabSachsenAnhalt.SuspendLayout()
        Me.TabPage6.SuspendLayout()
        Me.StatusStrip1.SuspendLayout()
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
        Me.SplitContainer1.Panel2.Controls.Add(Me.SplitContainer2)
        Me.SplitContainer1.Panel2.Controls.Add(Me.StatusStrip1)
        Me.SplitContainer1.Size = New System.Drawing.Size(1443, 807)
        Me.SplitContainer1.SplitterDistance = 268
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
        Me.SplitContainer3.Panel1.Controls.Add(Me.GBMonat)
        Me.SplitContainer3.Panel1.Controls.Add(Me.GBJahr)
        Me.SplitContainer3.Panel1.Controls.Add(Me.BtnTag)
        Me.SplitContainer3.Panel1.Controls.Add(Me.BtnMonat)
        Me.SplitContainer3.Panel1.Controls.Add(Me.BtnWeitere)
        Me.SplitContainer3.Panel1.Controls.Add(Me.BtnJahr)
        Me.SplitContainer3.Panel1.Controls.Add(Me.GBTag)
        '
        'SplitContainer3.Panel2
        '
        Me.SplitContainer3.Panel2.AutoScroll = True
        Me.SplitContainer3.Panel2.Controls.Add(Me.rtbInfobox)
        Me.SplitContainer3.Size = New System.Drawing.Size(268, 807)
        Me.SplitContainer3.SplitterDistance = 759
        Me.SplitContainer3.TabIndex = 11
        '
        'GBMonat
        '
        Me.GBMonat.BackColor = System.Drawing.Color.Gray
        Me.GBMonat.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.GBMonat.Controls.Add(Me.SplitContainer7MB)
        Me.GBMonat.Location = New System.Drawing.Point(6, 204)
        Me.GBMonat.Name = "GBMonat"
        Me.GBMonat.Size = New System.Drawing.Size(203, 556)
        Me.GBMonat.TabIndex = 8
        Me.GBMonat.Visible = False
        '
        'SplitContainer7MB
        '
        Me.SplitContainer7MB.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.SplitContainer7MB.BackColor = System.Drawing.Color.Transparent
        Me.SplitContainer7MB.Location = New System.Drawing.Point(1, 6)
        Me.SplitContainer7MB.Name = "SplitContainer7MB"
        Me.SplitContainer7MB.Orientation = System.Windows.Forms.Orientation.Horizontal
        '
        'SplitContainer7MB.Panel1
        '
        Me.SplitContainer7MB.Panel1.BackColor = System.Drawing.Color.Transparent
        Me.SplitContainer7MB.Panel1.Controls.Add(Me.Label9)
        Me.SplitContainer7MB.Panel1.Controls.Add(Me.ListBoxMonat)
        Me.SplitContainer7MB.Panel1.Controls.Add(Me.GroupBox22)
        Me.SplitContainer7MB.Panel1MinSize = 110
        '
        'SplitContainer7MB.Panel2
        '
        Me.SplitContainer7MB.Panel2.BackColor = System.Drawing.Color.Transparent
        Me.SplitContainer7MB.Panel2.Controls.Add(Me.udMonat)
        Me.SplitContainer7MB.Panel2.Controls.Add(Me.tbMBPARSuchen)
        Me.SplitContainer7MB.Panel2.Controls.Add(Me.Button41)
        Me.SplitContainer7MB.Panel2.Controls.Add(Me.Button40)
        Me.SplitContainer7MB.Panel2.Controls.Add(Me.Button39)
        Me.SplitContainer7MB.Panel2.Controls.Add(Me.RB1MB)
        Me.SplitContainer7MB.Panel2.Controls.Add(Me.RB2MB)
        Me.SplitContainer7MB.Panel2.Controls.Add(Me.Label106)
        Me.SplitContainer7MB.Panel2.Controls.Add(Me.Label108)
        Me.SplitContainer7MB.Panel2.Controls.Add(Me.Label107)
        Me.SplitContainer7MB.Panel2.Controls.Add(Me.Label105)
        Me.SplitContainer7MB.Panel2.Controls.Add(Me.Label98)
        Me.SplitContainer7MB.Panel2.Controls.Add(Me.llLabdues)
        Me.SplitContainer7MB.Panel2.Controls.Add(Me.Label97)
        Me.SplitContainer7MB.Panel2.Controls.Add(Me.Label94)
        Me.SplitContainer7MB.Panel2.Controls.Add(Me.TextPARsuchen)
        Me.SplitContainer7MB.Panel2.Controls.Add(Me.btnMBNachMonat)
        Me.SplitContainer7MB.Panel2.Controls.Add(Me.btnMBVormonat)
        Me.SplitContainer7MB.Panel2.Controls.Add(Me.Button3)
        Me.SplitContainer7MB.Panel2.Controls.Add(Me.ToolStrip1)
        Me.SplitContainer7MB.Panel2.Controls.Add(Me.Label103)
        Me.SplitContainer7MB.Panel2.Controls.Add(Me.PictureBox22)
        Me.SplitContainer7MB.Panel2.Controls.Add(Me.RB3MB)
        Me.SplitContainer7MB.Panel2.Controls.Add(Me.Label56)
        Me.SplitContainer7MB.Panel2.Controls.Add(Me.PictureBox24)
        Me.SplitContainer7MB.Panel2.Controls.Add(Me.lbUberschreitungen)
        Me.SplitContainer7MB.Panel2.Controls.Add(Me.cbMausLinieMB)
        Me.SplitContainer7MB.Panel2.Controls.Add(Me.Label83)
        Me.SplitContainer7MB.Panel2.Controls.Add(Me.cbCursorNachUnten)
        Me.SplitContainer7MB.Panel2.Controls.Add(Me.GroupBox20)
        Me.SplitContainer7MB.Panel2.Controls.Add(Me.Panel3)
        Me.SplitContainer7MB.Panel2MinSize = 110
        Me.SplitContainer7MB.Size = New System.Drawing.Size(199, 550)
        Me.SplitContainer7MB.SplitterDistance = 149
        Me.SplitContainer7MB.SplitterWidth = 5
        Me.SplitContainer7MB.TabIndex = 89
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.BackColor = System.Drawing.Color.Transparent
        Me.Label9.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label9.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.Label9.Location = New System.Drawing.Point(3, -3)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(106, 15)
        Me.Label9.TabIndex = 8
        Me.Label9.Text = "Monatsberichte"
        '
        'ListBoxMonat
        '
        Me.ListBoxMonat.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.ListBoxMonat.BackColor = System.Drawing.Color.SlateGray
        Me.ListBoxMonat.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ListBoxMonat.ForeColor = System.Drawing.Color.White
        Me.ListBoxMonat.FormattingEnabled = True
        Me.ListBoxMonat.HorizontalScrollbar = True
        Me.ListBoxMonat.IntegralHeight = False
        Me.ListBoxMonat.ItemHeight = 15
        Me.ListBoxMonat.Location = New System.Drawing.Point(1, 15)
        Me.ListBoxMonat.Name = "ListBoxMonat"
        Me.ListBoxMonat.Size = New System.Drawing.Size(195, 98)
        Me.ListBoxMonat.TabIndex = 5
        '
        'GroupBox22
        '
        Me.GroupBox22.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.GroupBox22.BackColor = System.Drawing.Color.SlateGray
        Me.GroupBox22.Controls.Add(Me.Button35)
        Me.GroupBox22.Controls.Add(Me.btnMBlöschen)
        Me.GroupBox22.Controls.Add(Me.Button37)
        Me.GroupBox22.Controls.Add(Me.btMBNeu)
        Me.GroupBox22.Controls.Add(Me.btnMBumbennen)
        Me.GroupBox22.Controls.Add(Me.CheckBox1)
        Me.GroupBox22.Location = New System.Drawing.Point(2, 109)
        Me.GroupBox22.Name = "GroupBox22"
        Me.GroupBox22.Size = New System.Drawing.Size(192, 38)
        Me.GroupBox22.TabIndex = 76
        Me.GroupBox22.TabStop = False
        '
        'Button35
        '
        Me.Button35.BackColor = System.Drawing.SystemColors.Control
        Me.Button35.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button35.Image = CType(resources.GetObject("Button35.Image"), System.Drawing.Image)
        Me.Button35.Location = New System.Drawing.Point(141, 9)
        Me.Button35.Name = "Button35"
        Me.Button35.Size = New System.Drawing.Size(24, 24)
        Me.Button35.TabIndex = 48
        Me.ToolTip1.SetToolTip(Me.Button35, "---  Ganzer Bericht  ---" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Alle Formelfelder (grau) neu berechnen." & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Es werden" & _
                " nur leere Zellen ergänzt." & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Volle Zellen werden nicht geändert." & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "(ggf. di" & _
                "ese vollen Zellen vorher löschen)")
        Me.Button35.UseVisualStyleBackColor = True
        '
        'btnMBlöschen
        '
        Me.btnMBlöschen.BackColor = System.Drawing.SystemColors.Control
        Me.btnMBlöschen.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnMBlöschen.Image = CType(resources.GetObject("btnMBlöschen.Image"), System.Drawing.Image)
        Me.btnMBlöschen.Location = New System.Drawing.Point(51, 8)
        Me.btnMBlöschen.Name = "btnMBlöschen"
        Me.btnMBlöschen.Size = New System.Drawing.Size(25, 25)
        Me.btnMBlöschen.TabIndex = 42
        Me.ToolTip1.SetToolTip(Me.btnMBlöschen, "Bericht löschen")
        Me.btnMBlöschen.UseVisualStyleBackColor = True
        '
        'Button37
        '
        Me.Button37.BackColor = System.Drawing.SystemColors.Control
        Me.Button37.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button37.Image = CType(resources.GetObject("Button37.Image"), System.Drawing.Image)
        Me.Button37.Location = New System.Drawing.Point(163, 9)
        Me.Button37.Name = "Button37"
        Me.Button37.Size = New System.Drawing.Size(24, 24)
        Me.Button37.TabIndex = 85
        Me.ToolTip1.SetToolTip(Me.Button37, "---   Aktueller Tag  ---" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Formelfelder (grau) neu berechnen." & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Es werden nur " & _
                "leere Zellen ergänzt." & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Volle Zellen werden nicht geändert." & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "(ggf. diese " & _
                "vollen Zellen vorher löschen)")
        Me.Button37.UseVisualStyleBackColor = True
        '
        'btMBNeu
        '
        Me.btMBNeu.BackColor = System.Drawing.SystemColors.Control
        Me.btMBNeu.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btMBNeu.Image = CType(resources.GetObject("btMBNeu.Image"), System.Drawing.Image)
        Me.btMBNeu.Location = New System.Drawing.Point(3, 8)
        Me.btMBNeu.Name = "btMBNeu"
        Me.btMBNeu.Size = New System.Drawing.Size(25, 25)
        Me.btMBNeu.TabIndex = 40
        Me.ToolTip1.SetToolTip(Me.btMBNeu, "Neuen Bericht anlegen")
        Me.btMBNeu.UseVisualStyleBackColor = True
        '
        'btnMBumbennen
        '
        Me.btnMBumbennen.BackColor = System.Drawing.SystemColors.Control
        Me.btnMBumbennen.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnMBumbennen.Image = CType(resources.GetObject("btnMBumbennen.Image"), System.Drawing.Image)
        Me.btnMBumbennen.Location = New System.Drawing.Point(27, 8)
        Me.btnMBumbennen.Name = "btnMBumbennen"
        Me.btnMBumbennen.Size = New System.Drawing.Size(25, 25)
        Me.btnMBumbennen.TabIndex = 41
        Me.ToolTip1.SetToolTip(Me.btnMBumbennen, "Bericht ändern")
        Me.btnMBumbennen.UseVisualStyleBackColor = True
        '
        'CheckBox1
        '
        Me.CheckBox1.AutoSize = True
        Me.CheckBox1.BackColor = System.Drawing.Color.Transparent
        Me.CheckBox1.ForeColor = System.Drawing.Color.White
        Me.CheckBox1.Location = New System.Drawing.Point(77, 17)
        Me.CheckBox1.Name = "CheckBox1"
        Me.CheckBox1.Size = New System.Drawing.Size(68, 17)
        Me.CheckBox1.TabIndex = 43
        Me.CheckBox1.Text = "Autostart"
        Me.ToolTip1.SetToolTip(Me.CheckBox1, "Öffnet das zuletzt aktive Modul " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "automatisch")
        Me.CheckBox1.UseVisualStyleBackColor = False
        '
        'udMonat
        '
        Me.udMonat.BackColor = System.Drawing.Color.White
        Me.udMonat.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.udMonat.Location = New System.Drawing.Point(62, 6)
        Me.udMonat.Maximum = New Decimal(New Integer() {2500, 0, 0, 0})
        Me.udMonat.Minimum = New Decimal(New Integer() {2000, 0, 0, 0})
        Me.udMonat.Name = "udMonat"
        Me.udMonat.ReadOnly = True
        Me.udMonat.Size = New System.Drawing.Size(82, 26)
        Me.udMonat.TabIndex = 140
        Me.udMonat.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.udMonat.Value = New Decimal(New Integer() {2024, 0, 0, 0})
        '
        'tbMBPARSuchen
        '
        Me.tbMBPARSuchen.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tbMBPARSuchen.Location = New System.Drawing.Point(35, 231)
        Me.tbMBPARSuchen.Name = "tbMBPARSuchen"
        Me.tbMBPARSuchen.Size = New System.Drawing.Size(78, 21)
        Me.tbMBPARSuchen.TabIndex = 102
        Me.ToolTip1.SetToolTip(Me.tbMBPARSuchen, "Filtert den ausgewählten Bericht " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "anhand der Suchkriterien")
        '
        'Button41
        '
        Me.Button41.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.Button41.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button41.Image = CType(resources.GetObject("Button41.Image"), System.Drawing.Image)
        Me.Button41.Location = New System.Drawing.Point(114, 229)
        Me.Button41.Name = "Button41"
        Me.Button41.Size = New System.Drawing.Size(26, 24)
        Me.Button41.TabIndex = 139
        Me.ToolTip1.SetToolTip(Me.Button41, "Filter löschen")
        Me.Button41.UseVisualStyleBackColor = True
        '
        'Button40
        '
        Me.Button40.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.Button40.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button40.Image = CType(resources.GetObject("Button40.Image"), System.Drawing.Image)
        Me.Button40.Location = New System.Drawing.Point(140, 229)
        Me.Button40.Name = "Button40"
        Me.Button40.Size = New System.Drawing.Size(26, 24)
        Me.Button40.TabIndex = 106
        Me.ToolTip1.SetToolTip(Me.Button40, "Filter:" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Suchergebnis ausschneiden")
        Me.Button40.UseVisualStyleBackColor = True
        '
        'Button39
        '
        Me.Button39.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button39.Image = CType(resources.GetObject("Button39.Image"), System.Drawing.Image)
        Me.Button39.Location = New System.Drawing.Point(166, 229)
        Me.Button39.Name = "Button39"
        Me.Button39.Size = New System.Drawing.Size(26, 24)
        Me.Button39.TabIndex = 105
        Me.ToolTip1.SetToolTip(Me.Button39, "Filter:" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Suchergebnis markieren")
        Me.Button39.UseVisualStyleBackColor = True
        '
        'RB1MB
        '
        Me.RB1MB.AutoSize = True
        Me.RB1MB.Checked = True
        Me.RB1MB.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.RB1MB.ForeColor = System.Drawing.Color.White
        Me.RB1MB.Location = New System.Drawing.Point(7, 174)
        Me.RB1MB.Name = "RB1MB"
        Me.RB1MB.Size = New System.Drawing.Size(124, 19)
        Me.RB1MB.TabIndex = 45
        Me.RB1MB.TabStop = True
        Me.RB1MB.Text = "Datum-Parameter"
        Me.ToolTip1.SetToolTip(Me.RB1MB, "Darstellung:  Datum links" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Parameter oben")
        Me.RB1MB.UseVisualStyleBackColor = True
        '
        'RB2MB
        '
        Me.RB2MB.AutoSize = True
        Me.RB2MB.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.RB2MB.ForeColor = System.Drawing.Color.White
        Me.RB2MB.Location = New System.Drawing.Point(7, 192)
        Me.RB2MB.Name = "RB2MB"
        Me.RB2MB.Size = New System.Drawing.Size(124, 19)
        Me.RB2MB.TabIndex = 46
        Me.RB2MB.Text = "Parameter-Datum"
        Me.ToolTip1.SetToolTip(Me.RB2MB, "Darstellung:  Parameter links" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Datum oben")
        Me.RB2MB.UseVisualStyleBackColor = True
        '
        'Label106
        '
        Me.Label106.AutoSize = True
        Me.Label106.BackColor = System.Drawing.Color.LightGray
        Me.Label106.Cursor = System.Windows.Forms.Cursors.Hand
        Me.Label106.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label106.ForeColor = System.Drawing.Color.DodgerBlue
        Me.Label106.Location = New System.Drawing.Point(18, 153)
        Me.Label106.Name = "Label106"
        Me.Label106.Size = New System.Drawing.Size(16, 16)
        Me.Label106.TabIndex = 101
        Me.Label106.Text = "J"
        Me.ToolTip1.SetToolTip(Me.Label106, "Jahr - Zusammenfassung")
        '
        'Label108
        '
        Me.Label108.AutoSize = True
        Me.Label108.BackColor = System.Drawing.Color.LightGray
        Me.Label108.Cursor = System.Windows.Forms.Cursors.Hand
        Me.Label108.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label108.ForeColor = System.Drawing.Color.DodgerBlue
        Me.Label108.Location = New System.Drawing.Point(14, 122)
        Me.Label108.Name = "Label108"
        Me.Label108.Size = New System.Drawing.Size(27, 16)
        Me.Label108.TabIndex = 98
        Me.Label108.Text = "Q4"
        Me.ToolTip1.SetToolTip(Me.Label108, "Quartal 4 - Zusammenfassung")
        '
        'Label107
        '
        Me.Label107.AutoSize = True
        Me.Label107.BackColor = System.Drawing.Color.LightGray
        Me.Label107.Cursor = System.Windows.Forms.Cursors.Hand
        Me.Label107.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label107.ForeColor = System.Drawing.Color.DodgerBlue
        Me.Label107.Location = New System.Drawing.Point(14, 95)
        Me.Label107.Name = "Label107"
        Me.Label107.Size = New System.Drawing.Size(27, 16)
        Me.Label107.TabIndex = 96
        Me.Label107.Text = "Q3"
        Me.ToolTip1.SetToolTip(Me.Label107, "Quartal 3 - Zusammenfassung")
        '
        'Label105
        '
        Me.Label105.AutoSize = True
        Me.Label105.BackColor = System.Drawing.Color.LightGray
        Me.Label105.Cursor = System.Windows.Forms.Cursors.Hand
        Me.Label105.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label105.ForeColor = System.Drawing.Color.DodgerBlue
        Me.Label105.Location = New System.Drawing.Point(14, 68)
        Me.Label105.Name = "Label105"
        Me.Label105.Size = New System.Drawing.Size(27, 16)
        Me.Label105.TabIndex = 94
        Me.Label105.Text = "Q2"
        Me.ToolTip1.SetToolTip(Me.Label105, "Quartal 2 - Zusammenfassung")
        '
        'Label98
        '
        Me.Label98.AutoSize = True
        Me.Label98.BackColor = System.Drawing.Color.LightGray
        Me.Label98.Cursor = System.Windows.Forms.Cursors.Hand
        Me.Label98.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label98.ForeColor = System.Drawing.Color.DodgerBlue
        Me.Label98.Location = New System.Drawing.Point(14, 41)
        Me.Label98.Name = "Label98"
        Me.Label98.Size = New System.Drawing.Size(27, 16)
        Me.Label98.TabIndex = 92
        Me.Label98.Text = "Q1"
        Me.ToolTip1.SetToolTip(Me.Label98, "Quartal 1 - Zusammenfassung")
        '
        'llLabdues
        '
        Me.llLabdues.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.llLabdues.AutoSize = True
        Me.llLabdues.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.llLabdues.LinkColor = System.Drawing.Color.White
        Me.llLabdues.Location = New System.Drawing.Point(90, 370)
        Me.llLabdues.Name = "llLabdues"
        Me.llLabdues.Size = New System.Drawing.Size(48, 15)
        Me.llLabdues.TabIndex = 81
        Me.llLabdues.TabStop = True
        Me.llLabdues.Text = "Labdüs"
        Me.ToolTip1.SetToolTip(Me.llLabdues, "Labdüs Schnittstelle öffnen")
        Me.llLabdues.Visible = False
        '
        'Label97
        '
        Me.Label97.AutoSize = True
        Me.Label97.BackColor = System.Drawing.Color.Transparent
        Me.Label97.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label97.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.Label97.Location = New System.Drawing.Point(18, 10)
        Me.Label97.Name = "Label97"
        Me.Label97.Size = New System.Drawing.Size(38, 16)
        Me.Label97.TabIndex = 91
        Me.Label97.Text = "Jahr"
        '
        'Label94
        '
        Me.Label94.BackColor = System.Drawing.Color.DeepSkyBlue
        Me.Label94.Location = New System.Drawing.Point(41, 0)
        Me.Label94.Name = "Label94"
        Me.Label94.Size = New System.Drawing.Size(115, 3)
        Me.Label94.TabIndex = 90
        '
        'TextPARsuchen
        '
        Me.TextPARsuchen.Location = New System.Drawing.Point(79, 297)
        Me.TextPARsuchen.Name = "TextPARsuchen"
        Me.TextPARsuchen.Size = New System.Drawing.Size(37, 20)
        Me.TextPARsuchen.TabIndex = 44
        Me.TextPARsuchen.Visible = False
        '
        'btnMBNachMonat
        '
        Me.btnMBNachMonat.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnMBNachMonat.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnMBNachMonat.Location = New System.Drawing.Point(138, 149)
        Me.btnMBNachMonat.Name = "btnMBNachMonat"
        Me.btnMBNachMonat.Size = New System.Drawing.Size(29, 24)
        Me.btnMBNachMonat.TabIndex = 88
        Me.btnMBNachMonat.Text = ">"
        Me.ToolTip1.SetToolTip(Me.btnMBNachMonat, "Nachmonat laden")
        Me.btnMBNachMonat.UseVisualStyleBackColor = True
        '
        'btnMBVormonat
        '
        Me.btnMBVormonat.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnMBVormonat.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnMBVormonat.Location = New System.Drawing.Point(44, 149)
        Me.btnMBVormonat.Name = "btnMBVormonat"
        Me.btnMBVormonat.Size = New System.Drawing.Size(29, 24)
        Me.btnMBVormonat.TabIndex = 87
        Me.btnMBVormonat.Text = "<"
        Me.ToolTip1.SetToolTip(Me.btnMBVormonat, "Vormonat laden")
        Me.btnMBVormonat.UseVisualStyleBackColor = True
        '
        'Button3
        '
        Me.Button3.BackColor = System.Drawing.SystemColors.Control
        Me.Button3.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Button3.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button3.ForeColor = System.Drawing.SystemColors.ActiveCaptionText
        Me.Button3.Location = New System.Drawing.Point(73, 149)
        Me.Button3.Name = "Button3"
        Me.Button3.Size = New System.Drawing.Size(65, 24)
        Me.Button3.TabIndex = 4
        Me.Button3.Text = "Heute"
        Me.Button3.UseVisualStyleBackColor = True
        '
        'ToolStrip1
        '
        Me.ToolStrip1.AutoSize = False
        Me.ToolStrip1.BackColor = System.Drawing.Color.WhiteSmoke
        Me.ToolStrip1.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.ToolStrip1.CanOverflow = False
        Me.ToolStrip1.Dock = System.Windows.Forms.DockStyle.None
        Me.ToolStrip1.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ToolStrip1.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.ToolStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.btnMonat1, Me.btnMonat2, Me.btnMonat3, Me.btnMonat4, Me.btnMonat5, Me.btnMonat6, Me.btnMonat7, Me.btnMonat8, Me.btnMonat9, Me.btnMonat10, Me.btnMonat11, Me.btnMonat12, Me.ToolStripButton1})
        Me.ToolStrip1.LayoutStyle = System.Windows.Forms.ToolStripLayoutStyle.Flow
        Me.ToolStrip1.Location = New System.Drawing.Point(45, 35)
        Me.ToolStrip1.Name = "ToolStrip1"
        Me.ToolStrip1.Size = New System.Drawing.Size(144, 113)
        Me.ToolStrip1.TabIndex = 0
        Me.ToolStrip1.Text = "ToolStrip1"
        '
        'btnMonat1
        '
        Me.btnMonat1.AutoSize = False
        Me.btnMonat1.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.btnMonat1.CheckOnClick = True
        Me.btnMonat1.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.btnMonat1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnMonat1.ForeColor = System.Drawing.Color.DimGray
        Me.btnMonat1.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.btnMonat1.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnMonat1.Margin = New System.Windows.Forms.Padding(0)
        Me.btnMonat1.Name = "btnMonat1"
        Me.btnMonat1.Overflow = System.Windows.Forms.ToolStripItemOverflow.Never
        Me.btnMonat1.Size = New System.Drawing.Size(40, 27)
        Me.btnMonat1.Text = "Jan"
        Me.btnMonat1.ToolTipText = "Januar"
        '
        'btnMonat2
        '
        Me.btnMonat2.AutoSize = False
        Me.btnMonat2.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.btnMonat2.CheckOnClick = True
        Me.btnMonat2.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.btnMonat2.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnMonat2.ForeColor = System.Drawing.Color.DimGray
        Me.btnMonat2.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.btnMonat2.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnMonat2.Margin = New System.Windows.Forms.Padding(0)
        Me.btnMonat2.Name = "btnMonat2"
        Me.btnMonat2.Overflow = System.Windows.Forms.ToolStripItemOverflow.Never
        Me.btnMonat2.Padding = New System.Windows.Forms.Padding(1)
        Me.btnMonat2.Size = New System.Drawing.Size(40, 27)
        Me.btnMonat2.Text = "Feb"
        Me.btnMonat2.ToolTipText = "Februar"
        '
        'btnMonat3
        '
        Me.btnMonat3.AutoSize = False
        Me.btnMonat3.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.btnMonat3.CheckOnClick = True
        Me.btnMonat3.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.btnMonat3.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnMonat3.ForeColor = System.Drawing.Color.DimGray
        Me.btnMonat3.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.btnMonat3.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnMonat3.Margin = New System.Windows.Forms.Padding(0)
        Me.btnMonat3.Name = "btnMonat3"
        Me.btnMonat3.Overflow = System.Windows.Forms.ToolStripItemOverflow.Never
        Me.btnMonat3.Padding = New System.Windows.Forms.Padding(1)
        Me.btnMonat3.Size = New System.Drawing.Size(40, 27)
        Me.btnMonat3.Text = "Mrz"
        Me.btnMonat3.ToolTipText = "März"
        '
        'btnMonat4
        '
        Me.btnMonat4.AutoSize = False
        Me.btnMonat4.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.btnMonat4.CheckOnClick = True
        Me.btnMonat4.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.btnMonat4.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnMonat4.ForeColor = System.Drawing.Color.DimGray
        Me.btnMonat4.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.btnMonat4.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnMonat4.Margin = New System.Windows.Forms.Padding(0)
        Me.btnMonat4.Name = "btnMonat4"
        Me.btnMonat4.Overflow = System.Windows.Forms.ToolStripItemOverflow.Never
        Me.btnMonat4.Padding = New System.Windows.Forms.Padding(1)
        Me.btnMonat4.Size = New System.Drawing.Size(40, 27)
        Me.btnMonat4.Text = "Apr"
        Me.btnMonat4.ToolTipText = "April"
        '
        'btnMonat5
        '
        Me.btnMonat5.AutoSize = False
        Me.btnMonat5.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.btnMonat5.CheckOnClick = True
        Me.btnMonat5.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.btnMonat5.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnMonat5.ForeColor = System.Drawing.Color.DimGray
        Me.btnMonat5.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.btnMonat5.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnMonat5.Margin = New System.Windows.Forms.Padding(0)
        Me.btnMonat5.Name = "btnMonat5"
        Me.btnMonat5.Overflow = System.Windows.Forms.ToolStripItemOverflow.Never
        Me.btnMonat5.Padding = New System.Windows.Forms.Padding(1)
        Me.btnMonat5.Size = New System.Drawing.Size(40, 27)
        Me.btnMonat5.Text = "Mai"
        '
        'btnMonat6
        '
        Me.btnMonat6.AutoSize = False
        Me.btnMonat6.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.btnMonat6.CheckOnClick = True
        Me.btnMonat6.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.btnMonat6.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnMonat6.ForeColor = System.Drawing.Color.DimGray
        Me.btnMonat6.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.btnMonat6.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnMonat6.Margin = New System.Windows.Forms.Padding(0)
        Me.btnMonat6.Name = "btnMonat6"
        Me.btnMonat6.Overflow = System.Windows.Forms.ToolStripItemOverflow.Never
        Me.btnMonat6.Padding = New System.Windows.Forms.Padding(1)
        Me.btnMonat6.Size = New System.Drawing.Size(40, 27)
        Me.btnMonat6.Text = "Jun"
        Me.btnMonat6.ToolTipText = "Juni"
        '
        'btnMonat7
        '
        Me.btnMonat7.AutoSize = False
        Me.btnMonat7.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.btnMonat7.CheckOnClick = True
        Me.btnMonat7.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.btnMonat7.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnMonat7.ForeColor = System.Drawing.Color.DimGray
        Me.btnMonat7.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.btnMonat7.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnMonat7.Margin = New System.Windows.Forms.Padding(0)
        Me.btnMonat7.Name = "btnMonat7"
        Me.btnMonat7.Overflow = System.Windows.Forms.ToolStripItemOverflow.Never
        Me.btnMonat7.Padding = New System.Windows.Forms.Padding(1)
        Me.btnMonat7.Size = New System.Drawing.Size(40, 27)
        Me.btnMonat7.Text = "Jul"
        Me.btnMonat7.TextDirection = System.Windows.Forms.ToolStripTextDirection.Horizontal
        Me.btnMonat7.ToolTipText = "Juli"
        '
        'btnMonat8
        '
        Me.btnMonat8.AutoSize = False
        Me.btnMonat8.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.btnMonat8.CheckOnClick = True
        Me.btnMonat8.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.btnMonat8.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnMonat8.ForeColor = System.Drawing.Color.DimGray
        Me.btnMonat8.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.btnMonat8.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnMonat8.Margin = New System.Windows.Forms.Padding(0)
        Me.btnMonat8.Name = "btnMonat8"
        Me.btnMonat8.Overflow = System.Windows.Forms.ToolStripItemOverflow.Never
        Me.btnMonat8.Padding = New System.Windows.Forms.Padding(1)
        Me.btnMonat8.Size = New System.Drawing.Size(40, 27)
        Me.btnMonat8.Text = "Aug"
        '
        'btnMonat9
        '
        Me.btnMonat9.AutoSize = False
        Me.btnMonat9.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.btnMonat9.CheckOnClick = True
        Me.btnMonat9.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.btnMonat9.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnMonat9.ForeColor = System.Drawing.Color.DimGray
        Me.btnMonat9.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.btnMonat9.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnMonat9.Margin = New System.Windows.Forms.Padding(0)
        Me.btnMonat9.Name = "btnMonat9"
        Me.btnMonat9.Overflow = System.Windows.Forms.ToolStripItemOverflow.Never
        Me.btnMonat9.Padding = New System.Windows.Forms.Padding(1)
        Me.btnMonat9.Size = New System.Drawing.Size(40, 27)
        Me.btnMonat9.Text = "Sep"
        Me.btnMonat9.ToolTipText = "September"
        '
        'btnMonat10
        '
        Me.btnMonat10.AutoSize = False
        Me.btnMonat10.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.btnMonat10.CheckOnClick = True
        Me.btnMonat10.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.btnMonat10.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnMonat10.ForeColor = System.Drawing.Color.DimGray
        Me.btnMonat10.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.btnMonat10.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnMonat10.Margin = New System.Windows.Forms.Padding(0)
        Me.btnMonat10.Name = "btnMonat10"
        Me.btnMonat10.Overflow = System.Windows.Forms.ToolStripItemOverflow.Never
        Me.btnMonat10.Padding = New System.Windows.Forms.Padding(1)
        Me.btnMonat10.Size = New System.Drawing.Size(40, 27)
        Me.btnMonat10.Text = "Okt"
        Me.btnMonat10.ToolTipText = "Oktober"
        '
        'btnMonat11
        '
        Me.btnMonat11.AutoSize = False
        Me.btnMonat11.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.btnMonat11.CheckOnClick = True
        Me.btnMonat11.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.btnMonat11.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnMonat11.ForeColor = System.Drawing.Color.DimGray
        Me.btnMonat11.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.btnMonat11.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnMonat11.Margin = New System.Windows.Forms.Padding(0)
        Me.btnMonat11.Name = "btnMonat11"
        Me.btnMonat11.Overflow = System.Windows.Forms.ToolStripItemOverflow.Never
        Me.btnMonat11.Padding = New System.Windows.Forms.Padding(1)
        Me.btnMonat11.Size = New System.Drawing.Size(40, 27)
        Me.btnMonat11.Text = "Nov"
        Me.btnMonat11.ToolTipText = "November"
        '
        'btnMonat12
        '
        Me.btnMonat12.AutoSize = False
        Me.btnMonat12.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.btnMonat12.CheckOnClick = True
        Me.btnMonat12.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.btnMonat12.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnMonat12.ForeColor = System.Drawing.Color.DimGray
        Me.btnMonat12.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.btnMonat12.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnMonat12.Margin = New System.Windows.Forms.Padding(0)
        Me.btnMonat12.Name = "btnMonat12"
        Me.btnMonat12.Overflow = System.Windows.Forms.ToolStripItemOverflow.Never
        Me.btnMonat12.Padding = New System.Windows.Forms.Padding(1)
        Me.btnMonat12.Size = New System.Drawing.Size(40, 27)
        Me.btnMonat12.Text = "Dez"
        Me.btnMonat12.ToolTipText = "Dezember"
        '
        'ToolStripButton1
        '
        Me.ToolStripButton1.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripButton1.Image = CType(resources.GetObject("ToolStripButton1.Image"), System.Drawing.Image)
        Me.ToolStripButton1.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButton1.Name = "ToolStripButton1"
        Me.ToolStripButton1.Size = New System.Drawing.Size(23, 20)
        Me.ToolStripButton1.Text = "Änderungen"
        '
        'Label103
        '
        Me.Label103.BackColor = System.Drawing.Color.Gainsboro
        Me.Label103.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label103.Location = New System.Drawing.Point(11, 34)
        Me.Label103.Name = "Label103"
        Me.Label103.Size = New System.Drawing.Size(31, 138)
        Me.Label103.TabIndex = 99
        '
        'PictureBox22
        '
        Me.PictureBox22.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.PictureBox22.Cursor = System.Windows.Forms.Cursors.Hand
        Me.PictureBox22.Image = CType(resources.GetObject("PictureBox22.Image"), System.Drawing.Image)
        Me.PictureBox22.Location = New System.Drawing.Point(1, 372)
        Me.PictureBox22.Name = "PictureBox22"
        Me.PictureBox22.Size = New System.Drawing.Size(21, 21)
        Me.PictureBox22.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.PictureBox22.TabIndex = 84
        Me.PictureBox22.TabStop = False
        Me.ToolTip1.SetToolTip(Me.PictureBox22, "Tipps zum Monatsbericht")
        '
        'RB3MB
        '
        Me.RB3MB.AutoSize = True
        Me.RB3MB.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.RB3MB.ForeColor = System.Drawing.Color.White
        Me.RB3MB.Location = New System.Drawing.Point(7, 209)
        Me.RB3MB.Name = "RB3MB"
        Me.RB3MB.Size = New System.Drawing.Size(89, 19)
        Me.RB3MB.TabIndex = 47
        Me.RB3MB.Text = "Auswertung"
        Me.ToolTip1.SetToolTip(Me.RB3MB, Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Zusammenfassung")
        Me.RB3MB.UseVisualStyleBackColor = True
        '
        'Label56
        '
        Me.Label56.BackColor = System.Drawing.Color.Transparent
        Me.Label56.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label56.ForeColor = System.Drawing.Color.White
        Me.Label56.Location = New System.Drawing.Point(0, 233)
        Me.Label56.Name = "Label56"
        Me.Label56.Size = New System.Drawing.Size(36, 20)
        Me.Label56.TabIndex = 104
        Me.Label56.Text = "Filter"
        Me.ToolTip1.SetToolTip(Me.Label56, "Filtert den ausgewählten Bericht " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "anhand der Suchkriterien")
        '
        'PictureBox24
        '
        Me.PictureBox24.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.PictureBox24.BackColor = System.Drawing.Color.LightGray
        Me.PictureBox24.Cursor = System.Windows.Forms.Cursors.Default
        Me.PictureBox24.Image = CType(resources.GetObject("PictureBox24.Image"), System.Drawing.Image)
        Me.PictureBox24.Location = New System.Drawing.Point(92, 340)
        Me.PictureBox24.Name = "PictureBox24"
        Me.PictureBox24.Size = New System.Drawing.Size(16, 16)
        Me.PictureBox24.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PictureBox24.TabIndex = 138
        Me.PictureBox24.TabStop = False
        '
        'lbUberschreitungen
        '
        Me.lbUberschreitungen.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lbUberschreitungen.BackColor = System.Drawing.Color.DarkRed
        Me.lbUberschreitungen.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbUberschreitungen.ForeColor = System.Drawing.Color.White
        Me.lbUberschreitungen.Location = New System.Drawing.Point(2, 316)
        Me.lbUberschreitungen.Name = "lbUberschreitungen"
        Me.lbUberschreitungen.Size = New System.Drawing.Size(198, 20)
        Me.lbUberschreitungen.TabIndex = 100
        Me.lbUberschreitungen.Text = "Überschreitung im Bericht"
        Me.lbUberschreitungen.Visible = False
        '
        'cbMausLinieMB
        '
        Me.cbMausLinieMB.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.cbMausLinieMB.AutoSize = True
        Me.cbMausLinieMB.BackColor = System.Drawing.Color.Transparent
        Me.cbMausLinieMB.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cbMausLinieMB.ForeColor = System.Drawing.Color.White
        Me.cbMausLinieMB.Location = New System.Drawing.Point(3, 354)
        Me.cbMausLinieMB.Name = "cbMausLinieMB"
        Me.cbMausLinieMB.Size = New System.Drawing.Size(145, 19)
        Me.cbMausLinieMB.TabIndex = 85
        Me.cbMausLinieMB.Text = "Mauslinie einblenden"
        Me.ToolTip1.SetToolTip(Me.cbMausLinieMB, "Blendet eine Hilfslinie am Mauscursor ein")
        Me.cbMausLinieMB.UseVisualStyleBackColor = False
        '
        'Label83
        '
        Me.Label83.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Label83.AutoSize = True
        Me.Label83.BackColor = System.Drawing.Color.Transparent
        Me.Label83.ForeColor = System.Drawing.Color.White
        Me.Label83.Location = New System.Drawing.Point(19, 374)
        Me.Label83.Name = "Label83"
        Me.Label83.Size = New System.Drawing.Size(28, 13)
        Me.Label83.TabIndex = 86
        Me.Label83.Text = "Tipp"
        Me.ToolTip1.SetToolTip(Me.Label83, "Tipps zum Monatsbericht")
        '
        'cbCursorNachUnten
        '
        Me.cbCursorNachUnten.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.cbCursorNachUnten.AutoSize = True
        Me.cbCursorNachUnten.BackColor = System.Drawing.Color.Transparent
        Me.cbCursorNachUnten.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cbCursorNachUnten.ForeColor = System.Drawing.Color.White
        Me.cbCursorNachUnten.Location = New System.Drawing.Point(3, 337)
        Me.cbCursorNachUnten.Name = "cbCursorNachUnten"
        Me.cbCursorNachUnten.Size = New System.Drawing.Size(168, 19)
        Me.cbCursorNachUnten.TabIndex = 82
        Me.cbCursorNachUnten.Text = "Eingabefeld        versetzen"
        Me.ToolTip1.SetToolTip(Me.cbCursorNachUnten, "Deaktiviert  =  Eingabefeld nach rechts versetzen. " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Aktiviert  =  Eingabefeld nach unt" & _
                "en versetzen. " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "[ALT] + [Eingabe] " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Eingabefeld in andere Richtung versetzen")
        Me.cbCursorNachUnten.UseVisualStyleBackColor = False
        '
        'GroupBox20
        '
        Me.GroupBox20.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox20.Location = New System.Drawing.Point(3, 330)
        Me.GroupBox20.Name = "GroupBox20"
        Me.GroupBox20.Size = New System.Drawing.Size(189, 8)
        Me.GroupBox20.TabIndex = 75
        Me.GroupBox20.TabStop = False
        '
        'Panel3
        '
        Me.Panel3.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Panel3.Controls.Add(Me.PictureBox8)
        Me.Panel3.Controls.Add(Me.Panel5)
        Me.Panel3.Controls.Add(Me.PictureBox6)
        Me.Panel3.Controls.Add(Me.PictureBox5)
        Me.Panel3.Controls.Add(Me.PictureBox7)
        Me.Panel3.Location = New System.Drawing.Point(153, 349)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(46, 46)
        Me.Panel3.TabIndex = 79
        '
        'PictureBox8
        '
        Me.PictureBox8.Cursor = System.Windows.Forms.Cursors.Hand
        Me.PictureBox8.Image = CType(resources.GetObject("PictureBox8.Image"), System.Drawing.Image)
        Me.PictureBox8.Location = New System.Drawing.Point(15, 0)
        Me.PictureBox8.Name = "PictureBox8"
        Me.PictureBox8.Size = New System.Drawing.Size(18, 18)
        Me.PictureBox8.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PictureBox8.TabIndex = 78
        Me.PictureBox8.TabStop = False
        Me.ToolTip1.SetToolTip(Me.PictureBox8, "Eine Fensterbreite nach OBEN scrollen")
        '
        'Panel5
        '
        Me.Panel5.BackColor = System.Drawing.Color.CornflowerBlue
        Me.Panel5.Location = New System.Drawing.Point(18, 18)
        Me.Panel5.Name = "Panel5"
        Me.Panel5.Size = New System.Drawing.Size(11, 11)
        Me.Panel5.TabIndex = 80
        '
        'PictureBox6
        '
        Me.PictureBox6.Cursor = System.Windows.Forms.Cursors.Hand
        Me.PictureBox6.Image = CType(resources.GetObject("PictureBox6.Image"), System.Drawing.Image)
        Me.PictureBox6.Location = New System.Drawing.Point(0, 14)
        Me.PictureBox6.Name = "PictureBox6"
        Me.PictureBox6.Size = New System.Drawing.Size(18, 18)
        Me.PictureBox6.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PictureBox6.TabIndex = 76
        Me.PictureBox6.TabStop = False
        Me.ToolTip1.SetToolTip(Me.PictureBox6, "Eine Fensterbreite nach LINKS scrollen")
        '
        'PictureBox5
        '
        Me.PictureBox5.Cursor = System.Windows.Forms.Cursors.Hand
        Me.PictureBox5.Image = CType(resources.GetObject("PictureBox5.Image"), System.Drawing.Image)
        Me.PictureBox5.Location = New System.Drawing.Point(14, 29)
        Me.PictureBox5.Name = "PictureBox5"
        Me.PictureBox5.Size = New System.Drawing.Size(18, 18)
        Me.PictureBox5.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PictureBox5.TabIndex = 75
        Me.PictureBox5.TabStop = False
        Me.ToolTip1.SetToolTip(Me.PictureBox5, "Eine Fensterbreite nach Unten scrollen")
        '
        'PictureBox7
        '
        Me.PictureBox7.Cursor = System.Windows.Forms.Cursors.Hand
        Me.PictureBox7.Image = CType(resources.GetObject("PictureBox7.Image"), System.Drawing.Image)
        Me.PictureBox7.Location = New System.Drawing.Point(29, 14)
        Me.PictureBox7.Name = "PictureBox7"
        Me.PictureBox7.Size = New System.Drawing.Size(18, 18)
        Me.PictureBox7.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PictureBox7.TabIndex = 77
        Me.PictureBox7.TabStop = False
        Me.ToolTip1.SetToolTip(Me.PictureBox7, "Eine Fensterbreite nach RECHTS scrollen")
        '
        'GBJahr
        '
        Me.GBJahr.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GBJahr.BackColor = System.Drawing.Color.Gray
        Me.GBJahr.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.GBJahr.Controls.Add(Me.SplitContainer7JB)
        Me.GBJahr.Location = New System.Drawing.Point(30, 165)
        Me.GBJahr.Name = "GBJahr"
        Me.GBJahr.Size = New System.Drawing.Size(3136, 544)
        Me.GBJahr.TabIndex = 9
        Me.GBJahr.Visible = False
        '
        'SplitContainer7JB
        '
        Me.SplitContainer7JB.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainer7JB.Location = New System.Drawing.Point(0, 0)
        Me.SplitContainer7JB.Name = "SplitContainer7JB"
        Me.SplitContainer7JB.Orientation = System.Windows.Forms.Orientation.Horizontal
        '
        'SplitContainer7JB.Panel1
        '
        Me.SplitContainer7JB.Panel1.Controls.Add(Me.Label12)
        Me.SplitContainer7JB.Panel1.Controls.Add(Me.udJahr)
        Me.SplitContainer7JB.Panel1.Controls.Add(Me.GroupBox23)
        Me.SplitContainer7JB.Panel1.Controls.Add(Me.ListBoxJahr)
        Me.SplitContainer7JB.Panel1.Controls.Add(Me.Label11)
        Me.SplitContainer7JB.Panel1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.SplitContainer7JB.Panel1MinSize = 100
        '
        'SplitContainer7JB.Panel2
        '
        Me.SplitContainer7JB.Panel2.Controls.Add(Me.GroupBox4)
        Me.SplitContainer7JB.Panel2.Controls.Add(Me.Panel4)
        Me.SplitContainer7JB.Panel2.Controls.Add(Me.Label95)
        Me.SplitContainer7JB.Panel2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.SplitContainer7JB.Panel2MinSize = 100
        Me.SplitContainer7JB.Size = New System.Drawing.Size(3136, 544)
        Me.SplitContainer7JB.SplitterDistance = 196
        Me.SplitContainer7JB.TabIndex = 82
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.BackColor = System.Drawing.Color.Gray
        Me.Label12.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label12.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.Label12.Location = New System.Drawing.Point(3, 5)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(41, 18)
        Me.Label12.TabIndex = 58
        Me.Label12.Text = "Jahr"
        '
        'udJahr
        '
        Me.udJahr.BackColor = System.Drawing.Color.White
        Me.udJahr.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.udJahr.Location = New System.Drawing.Point(51, 5)
        Me.udJahr.Maximum = New Decimal(New Integer() {2500, 0, 0, 0})
        Me.udJahr.Minimum = New Decimal(New Integer() {2000, 0, 0, 0})
        Me.udJahr.Name = "udJahr"
        Me.udJahr.ReadOnly = True
        Me.udJahr.Size = New System.Drawing.Size(100, 26)
        Me.udJahr.TabIndex = 84
        Me.udJahr.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.udJahr.Value = New Decimal(New Integer() {2024, 0, 0, 0})
        '
        'GroupBox23
        '
        Me.GroupBox23.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox23.BackColor = System.Drawing.Color.SlateGray
        Me.GroupBox23.Controls.Add(Me.btnJBLöschen)
        Me.GroupBox23.Controls.Add(Me.btnJBumbennen)
        Me.GroupBox23.Controls.Add(Me.CheckBox3)
        Me.GroupBox23.Controls.Add(Me.btnJBneu)
        Me.GroupBox23.Location = New System.Drawing.Point(3, 160)
        Me.GroupBox23.Name = "GroupBox23"
        Me.GroupBox23.Size = New System.Drawing.Size(3336, 36)
        Me.GroupBox23.TabIndex = 81
        Me.GroupBox23.TabStop = False
        '
        'btnJBLöschen
        '
        Me.btnJBLöschen.BackColor = System.Drawing.SystemColors.Control
        Me.btnJBLöschen.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnJBLöschen.Image = CType(resources.GetObject("btnJBLöschen.Image"), System.Drawing.Image)
        Me.btnJBLöschen.Location = New System.Drawing.Point(54, 9)
        Me.btnJBLöschen.Name = "btnJBLöschen"
        Me.btnJBLöschen.Size = New System.Drawing.Size(25, 25)
        Me.btnJBLöschen.TabIndex = 48
        Me.ToolTip1.SetToolTip(Me.btnJBLöschen, "Bericht löschen")
        Me.btnJBLöschen.UseVisualStyleBackColor = True
        '
        'btnJBumbennen
        '
        Me.btnJBumbennen.BackColor = System.Drawing.SystemColors.Control
        Me.btnJBumbennen.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnJBumbennen.Image = CType(resources.GetObject("btnJBumbennen.Image"), System.Drawing.Image)
        Me.btnJBumbennen.Location = New System.Drawing.Point(29, 9)
        Me.btnJBumbennen.Name = "btnJBumbennen"
        Me.btnJBumbennen.Size = New System.Drawing.Size(25, 25)
        Me.btnJBumbennen.TabIndex = 47
        Me.ToolTip1.SetToolTip(Me.btnJBumbennen, "Bericht ändern")
        Me.btnJBumbennen.UseVisualStyleBackColor = True
        '
        'CheckBox3
        '
        Me.CheckBox3.BackColor = System.Drawing.Color.Transparent
        Me.CheckBox3.ForeColor = System.Drawing.Color.White
        Me.CheckBox3.Location = New System.Drawing.Point(87, 15)
        Me.CheckBox3.Name = "CheckBox3"
        Me.CheckBox3.Size = New System.Drawing.Size(96, 17)
        Me.CheckBox3.TabIndex = 49
        Me.CheckBox3.Text = "Autostart"
        Me.ToolTip1.SetToolTip(Me.CheckBox3, "Öffnet das zuletzt aktive Modul " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "automatisch")
        Me.CheckBox3.UseVisualStyleBackColor = False
        '
        'btnJBneu
        '
        Me.btnJBneu.BackColor = System.Drawing.SystemColors.Control
        Me.btnJBneu.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnJBneu.Image = CType(resources.GetObject("btnJBneu.Image"), System.Drawing.Image)
        Me.btnJBneu.Location = New System.Drawing.Point(4, 9)
        Me.btnJBneu.Name = "btnJBneu"
        Me.btnJBneu.Size = New System.Drawing.Size(25, 25)
        Me.btnJBneu.TabIndex = 54
        Me.ToolTip1.SetToolTip(Me.btnJBneu, "Neuen Bericht anlegen")
        Me.btnJBneu.UseVisualStyleBackColor = True
        '
        'ListBoxJahr
        '
        Me.ListBoxJahr.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ListBoxJahr.BackColor = System.Drawing.Color.SlateGray
        Me.ListBoxJahr.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ListBoxJahr.ForeColor = System.Drawing.Color.White
        Me.ListBoxJahr.FormattingEnabled = True
        Me.ListBoxJahr.IntegralHeight = False
        Me.ListBoxJahr.ItemHeight = 15
        Me.ListBoxJahr.Location = New System.Drawing.Point(3, 46)
        Me.ListBoxJahr.Name = "ListBoxJahr"
        Me.ListBoxJahr.Size = New System.Drawing.Size(3133, 114)
        Me.ListBoxJahr.TabIndex = 53
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.BackColor = System.Drawing.Color.Transparent
        Me.Label11.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label11.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.Label11.Location = New System.Drawing.Point(2, 29)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(102, 15)
        Me.Label11.TabIndex = 45
        Me.Label11.Text = "Jahresberichte"
        '
        'GroupBox4
        '
        Me.GroupBox4.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox4.BackColor = System.Drawing.Color.Gray
        Me.GroupBox4.Controls.Add(Me.udJBZfMitVorjahr)
        Me.GroupBox4.Controls.Add(Me.RB365JB)
        Me.GroupBox4.Controls.Add(Me.cbJBZFmitVorjahren)
        Me.GroupBox4.Controls.Add(Me.txtBisMonat)
        Me.GroupBox4.Controls.Add(Me.txtVonMonat)
        Me.GroupBox4.Controls.Add(Me.RBAuswertungJB)
        Me.GroupBox4.Controls.Add(Me.RB12KAJB)
        Me.GroupBox4.Controls.Add(Me.RB12JB)
        Me.GroupBox4.Controls.Add(Me.Label18)
        Me.GroupBox4.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox4.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.GroupBox4.Location = New System.Drawing.Point(3, 10)
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.Size = New System.Drawing.Size(3132, 165)
        Me.GroupBox4.TabIndex = 59
        Me.GroupBox4.TabStop = False
        Me.GroupBox4.Text = "Berichtsart"
        '
        'udJBZfMitVorjahr
        '
        Me.udJBZfMitVorjahr.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.udJBZfMitVorjahr.Location = New System.Drawing.Point(84, 117)
        Me.udJBZfMitVorjahr.Maximum = New Decimal(New Integer() {2500, 0, 0, 0})
        Me.udJBZfMitVorjahr.Minimum = New Decimal(New Integer() {2000, 0, 0, 0})
        Me.udJBZfMitVorjahr.Name = "udJBZfMitVorjahr"
        Me.udJBZfMitVorjahr.ReadOnly = True
        Me.udJBZfMitVorjahr.Size = New System.Drawing.Size(70, 21)
        Me.udJBZfMitVorjahr.TabIndex = 85
        Me.udJBZfMitVorjahr.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.udJBZfMitVorjahr.Value = New Decimal(New Integer() {2024, 0, 0, 0})
        '
        'RB365JB
        '
        Me.RB365JB.AutoSize = True
        Me.RB365JB.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.RB365JB.ForeColor = System.Drawing.Color.White
        Me.RB365JB.Image = CType(resources.GetObject("RB365JB.Image"), System.Drawing.Image)
        Me.RB365JB.ImageAlign = System.Drawing.ContentAlignment.TopLeft
        Me.RB365JB.Location = New System.Drawing.Point(2, 69)
        Me.RB365JB.Name = "RB365JB"
        Me.RB365JB.Size = New System.Drawing.Size(134, 19)
        Me.RB365JB.TabIndex = 65
        Me.RB365JB.TabStop = True
        Me.RB365JB.Text = "365 Tage Bericht"
        Me.RB365JB.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.RB365JB.UseVisualStyleBackColor = True
        '
        'cbJBZFmitVorjahren
        '
        Me.cbJBZFmitVorjahren.AutoSize = True
        Me.cbJBZFmitVorjahren.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cbJBZFmitVorjahren.ForeColor = System.Drawing.Color.White
        Me.cbJBZFmitVorjahren.Location = New System.Drawing.Point(16, 119)
        Me.cbJBZFmitVorjahren.Name = "cbJBZFmitVorjahren"
        Me.cbJBZFmitVorjahren.Size = New System.Drawing.Size(67, 19)
        Me.cbJBZFmitVorjahren.TabIndex = 82
        Me.cbJBZFmitVorjahren.Text = "ab Jahr"
        Me.cbJBZFmitVorjahren.UseVisualStyleBackColor = True
        '
        'txtBisMonat
        '
        Me.txtBisMonat.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtBisMonat.Location = New System.Drawing.Point(164, 94)
        Me.txtBisMonat.Name = "txtBisMonat"
        Me.txtBisMonat.Size = New System.Drawing.Size(20, 20)
        Me.txtBisMonat.TabIndex = 64
        Me.txtBisMonat.Text = "12"
        Me.ToolTip1.SetToolTip(Me.txtBisMonat, "Bis Monat")
        '
        'txtVonMonat
        '
        Me.txtVonMonat.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtVonMonat.Location = New System.Drawing.Point(134, 94)
        Me.txtVonMonat.Name = "txtVonMonat"
        Me.txtVonMonat.Size = New System.Drawing.Size(20, 20)
        Me.txtVonMonat.TabIndex = 62
        Me.txtVonMonat.Text = "1"
        Me.ToolTip1.SetToolTip(Me.txtVonMonat, "Von Monat")
        '
        'RBAuswertungJB
        '
        Me.RBAuswertungJB.AutoSize = True
        Me.RBAuswertungJB.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.RBAuswertungJB.ForeColor = System.Drawing.Color.White
        Me.RBAuswertungJB.Image = CType(resources.GetObject("RBAuswertungJB.Image"), System.Drawing.Image)
        Me.RBAuswertungJB.ImageAlign = System.Drawing.ContentAlignment.TopLeft
        Me.RBAuswertungJB.Location = New System.Drawing.Point(2, 93)
        Me.RBAuswertungJB.Name = "RBAuswertungJB"
        Me.RBAuswertungJB.Size = New System.Drawing.Size(105, 19)
        Me.RBAuswertungJB.TabIndex = 68
        Me.RBAuswertungJB.TabStop = True
        Me.RBAuswertungJB.Text = "Auswertung"
        Me.RBAuswertungJB.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.RBAuswertungJB.UseVisualStyleBackColor = True
        '
        'RB12KAJB
        '
        Me.RB12KAJB.AutoSize = True
        Me.RB12KAJB.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.RB12KAJB.ForeColor = System.Drawing.Color.White
        Me.RB12KAJB.Image = CType(resources.GetObject("RB12KAJB.Image"), System.Drawing.Image)
        Me.RB12KAJB.ImageAlign = System.Drawing.ContentAlignment.TopLeft
        Me.RB12KAJB.Location = New System.Drawing.Point(2, 19)
        Me.RB12KAJB.Name = "RB12KAJB"
        Me.RB12KAJB.Size = New System.Drawing.Size(166, 19)
        Me.RB12KAJB.TabIndex = 67
        Me.RB12KAJB.TabStop = True
        Me.RB12KAJB.Text = "Bericht für Kläranlagen"
        Me.RB12KAJB.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.RB12KAJB.UseVisualStyleBackColor = True
        '
        'RB12JB
        '
        Me.RB12JB.AutoSize = True
        Me.RB12JB.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.RB12JB.ForeColor = System.Drawing.Color.White
        Me.RB12JB.Image = CType(resources.GetObject("RB12JB.Image"), System.Drawing.Image)
        Me.RB12JB.ImageAlign = System.Drawing.ContentAlignment.TopLeft
        Me.RB12JB.Location = New System.Drawing.Point(2, 45)
        Me.RB12JB.Name = "RB12JB"
        Me.RB12JB.Size = New System.Drawing.Size(141, 19)
        Me.RB12JB.TabIndex = 66
        Me.RB12JB.TabStop = True
        Me.RB12JB.Text = "12 Monate Bericht"
        Me.RB12JB.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.RB12JB.UseVisualStyleBackColor = True
        '
        'Label18
        '
        Me.Label18.AutoSize = True
        Me.Label18.ForeColor = System.Drawing.Color.White
        Me.Label18.Location = New System.Drawing.Point(153, 94)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(12, 15)
        Me.Label18.TabIndex = 63
        Me.Label18.Text = "-"
        '
        'Panel4
        '
        Me.Panel4.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Panel4.Controls.Add(Me.PictureBox11)
        Me.Panel4.Controls.Add(Me.Panel6)
        Me.Panel4.Controls.Add(Me.PictureBox12)
        Me.Panel4.Controls.Add(Me.PictureBox9)
        Me.Panel4.Controls.Add(Me.PictureBox10)
        Me.Panel4.Location = New System.Drawing.Point(2940, 295)
        Me.Panel4.Name = "Panel4"
        Me.Panel4.Size = New System.Drawing.Size(47, 41)
        Me.Panel4.TabIndex = 80
        '
        'PictureBox11
        '
        Me.PictureBox11.Cursor = System.Windows.Forms.Cursors.Hand
        Me.PictureBox11.Image = CType(resources.GetObject("PictureBox11.Image"), System.Drawing.Image)
        Me.PictureBox11.Location = New System.Drawing.Point(26, 11)
        Me.PictureBox11.Name = "PictureBox11"
        Me.PictureBox11.Size = New System.Drawing.Size(18, 18)
        Me.PictureBox11.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PictureBox11.TabIndex = 77
        Me.PictureBox11.TabStop = False
        Me.ToolTip1.SetToolTip(Me.PictureBox11, "Eine Fensterbreite nach RECHTS scrollen")
        '
        'Panel6
        '
        Me.Panel6.BackColor = System.Drawing.Color.CornflowerBlue
        Me.Panel6.Location = New System.Drawing.Point(18, 16)
        Me.Panel6.Name = "Panel6"
        Me.Panel6.Size = New System.Drawing.Size(11, 12)
        Me.Panel6.TabIndex = 81
        '
        'PictureBox12
        '
        Me.PictureBox12.Cursor = System.Windows.Forms.Cursors.Hand
        Me.PictureBox12.Image = CType(resources.GetObject("PictureBox12.Image"), System.Drawing.Image)
        Me.PictureBox12.Location = New System.Drawing.Point(1, 11)
        Me.PictureBox12.Name = "PictureBox12"
        Me.PictureBox12.Size = New System.Drawing.Size(18, 18)
        Me.PictureBox12.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PictureBox12.TabIndex = 76
        Me.PictureBox12.TabStop = False
        Me.ToolTip1.SetToolTip(Me.PictureBox12, "Eine Fensterbreite nach LINKS scrollen")
        '
        'PictureBox9
        '
        Me.PictureBox9.Cursor = System.Windows.Forms.Cursors.Hand
        Me.PictureBox9.Image = CType(resources.GetObject("PictureBox9.Image"), System.Drawing.Image)
        Me.PictureBox9.Location = New System.Drawing.Point(14, 0)
        Me.PictureBox9.Name = "PictureBox9"
        Me.PictureBox9.Size = New System.Drawing.Size(18, 18)
        Me.PictureBox9.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PictureBox9.TabIndex = 78
        Me.PictureBox9.TabStop = False
        Me.ToolTip1.SetToolTip(Me.PictureBox9, "Eine Fensterbreite nach OBEN scrollen")
        '
        'PictureBox10
        '
        Me.PictureBox10.Cursor = System.Windows.Forms.Cursors.Hand
        Me.PictureBox10.Image = CType(resources.GetObject("PictureBox10.Image"), System.Drawing.Image)
        Me.PictureBox10.Location = New System.Drawing.Point(14, 23)
        Me.PictureBox10.Name = "PictureBox10"
        Me.PictureBox10.Size = New System.Drawing.Size(18, 18)
        Me.PictureBox10.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PictureBox10.TabIndex = 75
        Me.PictureBox10.TabStop = False
        Me.ToolTip1.SetToolTip(Me.PictureBox10, "Eine Fensterbreite nach Unten scrollen")
        '
        'Label95
        '
        Me.Label95.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.Label95.BackColor = System.Drawing.Color.DeepSkyBlue
        Me.Label95.Location = New System.Drawing.Point(1512, 0)
        Me.Label95.Name = "Label95"
        Me.Label95.Size = New System.Drawing.Size(100, 3)
        Me.Label95.TabIndex = 91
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
        Me.BtnTag.Size = New System.Drawing.Size(7346, 31)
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
        Me.BtnMonat.Size = New System.Drawing.Size(7346, 31)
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
        Me.BtnWeitere.Size = New System.Drawing.Size(7346, 31)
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
        Me.BtnJahr.Size = New System.Drawing.Size(7346, 31)
        Me.BtnJahr.TabIndex = 2
        Me.BtnJahr.Text = "Jahresbericht"
        Me.BtnJahr.UseVisualStyleBackColor = True
        '
        'GBTag
        '
        Me.GBTag.BackColor = System.Drawing.Color.Gray
        Me.GBTag.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.GBTag.Controls.Add(Me.SplitContainer7TB)
        Me.GBTag.Location = New System.Drawing.Point(60, 127)
        Me.GBTag.Name = "GBTag"
        Me.GBTag.Size = New System.Drawing.Size(191, 495)
        Me.GBTag.TabIndex = 8
        Me.GBTag.Visible = False
        '
        'SplitContainer7TB
        '
        Me.SplitContainer7TB.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.SplitContainer7TB.Location = New System.Drawing.Point(1, 3)
        Me.SplitContainer7TB.Name = "SplitContainer7TB"
        Me.SplitContainer7TB.Orientation = System.Windows.Forms.Orientation.Horizontal
        '
        'SplitContainer7TB.Panel1
        '
        Me.SplitContainer7TB.Panel1.Controls.Add(Me.ListBoxTag)
        Me.SplitContainer7TB.Panel1.Controls.Add(Me.GroupBox25)
        Me.SplitContainer7TB.Panel1.Controls.Add(Me.Label17)
        '
        'SplitContainer7TB.Panel2
        '
        Me.SplitContainer7TB.Panel2.Controls.Add(Me.Panel7)
        Me.SplitContainer7TB.Panel2.Controls.Add(Me.Label96)
        Me.SplitContainer7TB.Panel2.Controls.Add(Me.MonthCalendar1)
        Me.SplitContainer7TB.Panel2.Controls.Add(Me.Button2)
        Me.SplitContainer7TB.Panel2.Controls.Add(Me.Button34)
        Me.SplitContainer7TB.Panel2.Controls.Add(Me.CheckBox4)
        Me.SplitContainer7TB.Panel2.Controls.Add(Me.RB1TB)
        Me.SplitContainer7TB.Panel2.Controls.Add(Me.RB2TB)
        Me.SplitContainer7TB.Size = New System.Drawing.Size(186, 484)
        Me.SplitContainer7TB.SplitterDistance = 111
        Me.SplitContainer7TB.TabIndex = 82
        '
        'ListBoxTag
        '
        Me.ListBoxTag.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ListBoxTag.BackColor = System.Drawing.Color.SlateGray
        Me.ListBoxTag.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ListBoxTag.ForeColor = System.Drawing.Color.White
        Me.ListBoxTag.FormattingEnabled = True
        Me.ListBoxTag.HorizontalScrollbar = True
        Me.ListBoxTag.IntegralHeight = False
        Me.ListBoxTag.ItemHeight = 15
        Me.ListBoxTag.Location = New System.Drawing.Point(-1, 16)
        Me.ListBoxTag.Name = "ListBoxTag"
        Me.ListBoxTag.Size = New System.Drawing.Size(183, 60)
        Me.ListBoxTag.TabIndex = 9
        '
        'GroupBox25
        '
        Me.GroupBox25.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.GroupBox25.BackColor = System.Drawing.Color.SlateGray
        Me.GroupBox25.Controls.Add(Me.btnTBneu)
        Me.GroupBox25.Controls.Add(Me.btnTBumbennen)
        Me.GroupBox25.Controls.Add(Me.cbTBAutostart)
        Me.GroupBox25.Controls.Add(Me.btnTBlöschen)
        Me.GroupBox25.Location = New System.Drawing.Point(0, 73)
        Me.GroupBox25.Name = "GroupBox25"
        Me.GroupBox25.Size = New System.Drawing.Size(182, 37)
        Me.GroupBox25.TabIndex = 81
        Me.GroupBox25.TabStop = False
        '
        'btnTBneu
        '
        Me.btnTBneu.BackColor = System.Drawing.SystemColors.Control
        Me.btnTBneu.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnTBneu.Image = CType(resources.GetObject("btnTBneu.Image"), System.Drawing.Image)
        Me.btnTBneu.Location = New System.Drawing.Point(4, 9)
        Me.btnTBneu.Name = "btnTBneu"
        Me.btnTBneu.Size = New System.Drawing.Size(25, 25)
        Me.btnTBneu.TabIndex = 43
        Me.ToolTip1.SetToolTip(Me.btnTBneu, "Neuen Bericht anlegen")
        Me.btnTBneu.UseVisualStyleBackColor = True
        '
        'btnTBumbennen
        '
        Me.btnTBumbennen.BackColor = System.Drawing.SystemColors.Control
        Me.btnTBumbennen.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnTBumbennen.Image = CType(resources.GetObject("btnTBumbennen.Image"), System.Drawing.Image)
        Me.btnTBumbennen.Location = New System.Drawing.Point(29, 9)
        Me.btnTBumbennen.Name = "btnTBumbennen"
        Me.btnTBumbennen.Size = New System.Drawing.Size(25, 25)
        Me.btnTBumbennen.TabIndex = 44
        Me.ToolTip1.SetToolTip(Me.btnTBumbennen, "Bericht  ändern")
        Me.btnTBumbennen.UseVisualStyleBackColor = True
        '
        'cbTBAutostart
        '
        Me.cbTBAutostart.BackColor = System.Drawing.Color.Transparent
        Me.cbTBAutostart.ForeColor = System.Drawing.Color.White
        Me.cbTBAutostart.Location = New System.Drawing.Point(88, 14)
        Me.cbTBAutostart.Name = "cbTBAutostart"
        Me.cbTBAutostart.Size = New System.Drawing.Size(78, 17)
        Me.cbTBAutostart.TabIndex = 70
        Me.cbTBAutostart.Text = "Autostart"
        Me.ToolTip1.SetToolTip(Me.cbTBAutostart, "Öffnet das zuletzt aktive Modul ")
        Me.cbTBAutostart.UseVisualStyleBackColor = False
        '
        'btnTBlöschen
        '
        Me.btnTBlöschen.BackColor = System.Drawing.SystemColors.Control
        Me.btnTBlöschen.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnTBlöschen.Image = CType(resources.GetObject("btnTBlöschen.Image"), System.Drawing.Image)
        Me.btnTBlöschen.Location = New System.Drawing.Point(54, 9)
        Me.btnTBlöschen.Name = "btnTBlöschen"
        Me.btnTBlöschen.Size = New System.Drawing.Size(25, 25)
        Me.btnTBlöschen.TabIndex = 45
        Me.ToolTip1.SetToolTip(Me.btnTBlöschen, "Bericht löschen")
        Me.btnTBlöschen.UseVisualStyleBackColor = True
        '
        'Label17
        '
        Me.Label17.AutoSize = True
        Me.Label17.BackColor = System.Drawing.Color.Transparent
        Me.Label17.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label17.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.Label17.Location = New System.Drawing.Point(-1, -1)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(98, 15)
        Me.Label17.TabIndex = 10
        Me.Label17.Text = "Tagesberichte"
        '
        'Panel7
        '
        Me.Panel7.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Panel7.Controls.Add(Me.Panel8)
        Me.Panel7.Controls.Add(Me.PictureBox13)
        Me.Panel7.Controls.Add(Me.PictureBox14)
        Me.Panel7.Controls.Add(Me.PictureBox15)
        Me.Panel7.Controls.Add(Me.PictureBox16)
        Me.Panel7.Location = New System.Drawing.Point(136, 320)
        Me.Panel7.Name = "Panel7"
        Me.Panel7.Size = New System.Drawing.Size(46, 46)
        Me.Panel7.TabIndex = 80
        '
        'Panel8
        '
        Me.Panel8.BackColor = System.Drawing.Color.CornflowerBlue
        Me.Panel8.Location = New System.Drawing.Point(17, 17)
        Me.Panel8.Name = "Panel8"
        Me.Panel8.Size = New System.Drawing.Size(11, 11)
        Me.Panel8.TabIndex = 80
        '
        'PictureBox13
        '
        Me.PictureBox13.Cursor = System.Windows.Forms.Cursors.Hand
        Me.PictureBox13.Image = CType(resources.GetObject("PictureBox13.Image"), System.Drawing.Image)
        Me.PictureBox13.Location = New System.Drawing.Point(26, 13)
        Me.PictureBox13.Name = "PictureBox13"
        Me.PictureBox13.Size = New System.Drawing.Size(18, 18)
        Me.PictureBox13.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PictureBox13.TabIndex = 77
        Me.PictureBox13.TabStop = False
        Me.ToolTip1.SetToolTip(Me.PictureBox13, "Eine Fensterbreite nach RECHTS scrollen")
        '
        'PictureBox14
        '
        Me.PictureBox14.Cursor = System.Windows.Forms.Cursors.Hand
        Me.PictureBox14.Image = CType(resources.GetObject("PictureBox14.Image"), System.Drawing.Image)
        Me.PictureBox14.Location = New System.Drawing.Point(0, 13)
        Me.PictureBox14.Name = "PictureBox14"
        Me.PictureBox14.Size = New System.Drawing.Size(18, 18)
        Me.PictureBox14.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PictureBox14.TabIndex = 76
        Me.PictureBox14.TabStop = False
        Me.ToolTip1.SetToolTip(Me.PictureBox14, "Eine Fensterbreite nach LINKS scrollen")
        '
        'PictureBox15
        '
        Me.PictureBox15.Cursor = System.Windows.Forms.Cursors.Hand
        Me.PictureBox15.Image = CType(resources.GetObject("PictureBox15.Image"), System.Drawing.Image)
        Me.PictureBox15.Location = New System.Drawing.Point(13, 1)
        Me.PictureBox15.Name = "PictureBox15"
        Me.PictureBox15.Size = New System.Drawing.Size(18, 18)
        Me.PictureBox15.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PictureBox15.TabIndex = 78
        Me.PictureBox15.TabStop = False
        Me.ToolTip1.SetToolTip(Me.PictureBox15, "Eine Fensterbreite nach OBEN scrollen")
        '
        'PictureBox16
        '
        Me.PictureBox16.Cursor = System.Windows.Forms.Cursors.Hand
        Me.PictureBox16.Image = CType(resources.GetObject("PictureBox16.Image"), System.Drawing.Image)
        Me.PictureBox16.Location = New System.Drawing.Point(13, 25)
        Me.PictureBox16.Name = "PictureBox16"
        Me.PictureBox16.Size = New System.Drawing.Size(18, 18)
        Me.PictureBox16.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PictureBox16.TabIndex = 75
        Me.PictureBox16.TabStop = False
        Me.ToolTip1.SetToolTip(Me.PictureBox16, "Eine Fensterbreite nach Unten scrollen")
        '
        'Label96
        '
        Me.Label96.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.Label96.BackColor = System.Drawing.Color.DeepSkyBlue
        Me.Label96.Location = New System.Drawing.Point(52, 0)
        Me.Label96.Name = "Label96"
        Me.Label96.Size = New System.Drawing.Size(83, 3)
        Me.Label96.TabIndex = 92
        '
        'MonthCalendar1
        '
        Me.MonthCalendar1.BackColor = System.Drawing.SystemColors.Window
        Me.MonthCalendar1.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.MonthCalendar1.ForeColor = System.Drawing.SystemColors.WindowText
        Me.MonthCalendar1.Location = New System.Drawing.Point(4, 11)
        Me.MonthCalendar1.Margin = New System.Windows.Forms.Padding(2)
        Me.MonthCalendar1.MaxSelectionCount = 1
        Me.MonthCalendar1.MinDate = New Date(2000, 1, 1, 0, 0, 0, 0)
        Me.MonthCalendar1.Name = "MonthCalendar1"
        Me.MonthCalendar1.TabIndex = 0
        Me.MonthCalendar1.TitleBackColor = System.Drawing.Color.Silver
        Me.MonthCalendar1.TrailingForeColor = System.Drawing.SystemColors.ScrollBar
        '
        'Button2
        '
        Me.Button2.BackColor = System.Drawing.SystemColors.Control
        Me.Button2.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Button2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button2.Image = CType(resources.GetObject("Button2.Image"), System.Drawing.Image)
        Me.Button2.Location = New System.Drawing.Point(2, 180)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(127, 41)
        Me.Button2.TabIndex = 61
        Me.Button2.Text = "Tageswerte in Monats- " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "bericht übernehmen"
        Me.Button2.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.ToolTip1.SetToolTip(Me.Button2, "Tageswerte in den" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Monatsbericht übernehmen")
        Me.Button2.UseVisualStyleBackColor = True
        '
        'Button34
        '
        Me.Button34.BackColor = System.Drawing.SystemColors.Control
        Me.Button34.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button34.Image = CType(resources.GetObject("Button34.Image"), System.Drawing.Image)
        Me.Button34.Location = New System.Drawing.Point(129, 199)
        Me.Button34.Name = "Button34"
        Me.Button34.Size = New System.Drawing.Size(22, 21)
        Me.Button34.TabIndex = 69
        Me.ToolTip1.SetToolTip(Me.Button34, "Übernahmefilter - Einstellungen")
        Me.Button34.UseVisualStyleBackColor = True
        '
        'CheckBox4
        '
        Me.CheckBox4.ForeColor = System.Drawing.Color.White
        Me.CheckBox4.Location = New System.Drawing.Point(131, 182)
        Me.CheckBox4.Name = "CheckBox4"
        Me.CheckBox4.Size = New System.Drawing.Size(47, 18)
        Me.CheckBox4.TabIndex = 62
        Me.CheckBox4.Text = "Alle"
        Me.ToolTip1.SetToolTip(Me.CheckBox4, "Tageswerte " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "OHNE Rückfrage" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "in den " & _
                "Monatsbericht übernehmen")
        Me.CheckBox4.UseVisualStyleBackColor = True
        '
        'RB1TB
        '
        Me.RB1TB.AutoSize = True
        Me.RB1TB.Checked = True
        Me.RB1TB.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.RB1TB.ForeColor = System.Drawing.Color.White
        Me.RB1TB.Location = New System.Drawing.Point(4, 225)
        Me.RB1TB.Name = "RB1TB"
        Me.RB1TB.Size = New System.Drawing.Size(103, 19)
        Me.RB1TB.TabIndex = 63
        Me.RB1TB.TabStop = True
        Me.RB1TB.Text = "Dateneingabe"
        Me.RB1TB.UseVisualStyleBackColor = True
        '
        'RB2TB
        '
        Me.RB2TB.AutoSize = True
        Me.RB2TB.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.RB2TB.ForeColor = System.Drawing.Color.White
        Me.RB2TB.Location = New System.Drawing.Point(4, 241)
        Me.RB2TB.Name = "RB2TB"
        Me.RB2TB.Size = New System.Drawing.Size(89, 19)
        Me.RB2TB.TabIndex = 64
        Me.RB2TB.Text = "Auswertung"
        Me.ToolTip1.SetToolTip(Me.RB2TB, "Auswertung, " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Zusammenfassung")
        Me.RB2TB.UseVisualStyleBackColor = True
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
        Me.rtbInfobox.Margin = New System.Windows.Forms.Padding(20)
        Me.rtbInfobox.Name = "rtbInfobox"
        Me.rtbInfobox.ScrollBars = System.Windows.Forms.RichTextBoxScrollBars.ForcedBoth
        Me.rtbInfobox.Size = New System.Drawing.Size(269, 41)
        Me.rtbInfobox.TabIndex = 0
        Me.rtbInfobox.Text = "Info-Box"
        '
        'SplitContainer2
        '
        Me.SplitContainer2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainer2.Location = New System.Drawing.Point(0, 0)
        Me.SplitContainer2.Name = "SplitContainer2"
        Me.SplitContainer2.Orientation = System.Windows.Forms.Orientation.Horizontal
        '
        'SplitContainer2.Panel1
        '
        Me.SplitContainer2.Panel1.BackColor = System.Drawing.Color.LightGray
        Me.SplitContainer2.Panel1.Controls.Add(Me.pbMB_oben)
        Me.SplitContainer2.Panel1.Controls.Add(Me.Label104)
        Me.SplitContainer2.Panel1.Controls.Add(Me.CursorLinieMB_h)
        Me.SplitContainer2.Panel1.Controls.Add(Me.PictureBox3)
        Me.SplitContainer2.Panel1.Controls.Add(Me.Label47)
        Me.SplitContainer2.Panel1.Controls.Add(Me.Label46)
        Me.SplitContainer2.Panel1.Controls.Add(Me.Label45)
        Me.SplitContainer2.Panel1.Controls.Add(Me.DTP_TB)
        Me.SplitContainer2.Panel1.Controls.Add(Me.GridTB)
        Me.SplitContainer2.Panel1.Controls.Add(Me.GridJB)
        Me.SplitContainer2.Panel1.Controls.Add(Me.TextEditBoxTB)
        Me.SplitContainer2.Panel1.Controls.Add(Me.TextEditBox)
        Me.SplitContainer2.Panel1.Controls.Add(Me.Grid1)
        Me.SplitContainer2.Panel1.Controls.Add(Me.PictureBox19)
        Me.SplitContainer2.Panel1.Controls.Add(Me.PanMoBeErstellen)
        Me.SplitContainer2.Panel1.Controls.Add(Me.panAenderungen)
        '
        'SplitContainer2.Panel2
        '
        Me.SplitContainer2.Panel2.BackColor = System.Drawing.SystemColors.GrayText
        Me.SplitContainer2.Panel2.Controls.Add(Me.TabControl1)
        Me.SplitContainer2.Size = New System.Drawing.Size(1169, 785)
        Me.SplitContainer2.SplitterDistance = 537
        Me.SplitContainer2.SplitterWidth = 6
        Me.SplitContainer2.TabIndex = 9
        '
        'pbMB_oben
        '
        Me.pbMB_oben.Image = CType(resources.GetObject("pbMB_oben.Image"), System.Drawing.Image)
        Me.pbMB_oben.Location = New System.Drawing.Point(95, 75)
        Me.pbMB_oben.Name = "pbMB_oben"
        Me.pbMB_oben.Size = New System.Drawing.Size(29, 13)
        Me.pbMB_oben.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.pbMB_oben.TabIndex = 76
        Me.pbMB_oben.TabStop = False
        Me.pbMB_oben.Visible = False
        '
        'Label104
        '
        Me.Label104.BackColor = System.Drawing.Color.LightGray
        Me.Label104.Location = New System.Drawing.Point(4, 214)
        Me.Label104.Name = "Label104"
        Me.Label104.Size = New System.Drawing.Size(64, 27)
        Me.Label104.TabIndex = 75
        Me.Label104.Text = "Label104"
        Me.Label104.Visible = False
        '
        'CursorLinieMB_h
        '
        Me.CursorLinieMB_h.BackColor = System.Drawing.Color.DeepSkyBlue
        Me.CursorLinieMB_h.Location = New System.Drawing.Point(14, 121)
        Me.CursorLinieMB_h.Name = "CursorLinieMB_h"
        Me.CursorLinieMB_h.Size = New System.Drawing.Size(82, 2)
        Me.CursorLinieMB_h.TabIndex = 73
        Me.CursorLinieMB_h.Visible = False
        '
        'PictureBox3
        '
        Me.PictureBox3.BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.PictureBox3.Location = New System.Drawing.Point(150, 3)
        Me.PictureBox3.Name = "PictureBox3"
        Me.PictureBox3.Size = New System.Drawing.Size(25, 24)
        Me.PictureBox3.TabIndex = 64
        Me.PictureBox3.TabStop = False
        Me.PictureBox3.Visible = False
        '
        'Label47
        '
        Me.Label47.AutoSize = True
        Me.Label47.Location = New System.Drawing.Point(78, 158)
        Me.Label47.Name = "Label47"
        Me.Label47.Size = New System.Drawing.Size(19, 13)
        Me.Label47.TabIndex = 17
        Me.Label47.Text = "JB"
        Me.Label47.Visible = False
        '
        'Label46
        '
        Me.Label46.AutoSize = True
        Me.Label46.Location = New System.Drawing.Point(78, 93)
        Me.Label46.Name = "Label46"
        Me.Label46.Size = New System.Drawing.Size(23, 13)
        Me.Label46.TabIndex = 16
        Me.Label46.Text = "MB"
        Me.Label46.Visible = False
        '
        'Label45
        '
        Me.Label45.AutoSize = True
        Me.Label45.Location = New System.Drawing.Point(81, 14)
        Me.Label45.Name = "Label45"
        Me.Label45.Size = New System.Drawing.Size(56, 13)
        Me.Label45.TabIndex = 15
        Me.Label45.Text = "Tagebuch"
        Me.Label45.Visible = False
        '
        'DTP_TB
        '
        Me.DTP_TB.CustomFormat = "HH:mm:ss"
        Me.DTP_TB.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.DTP_TB.Location = New System.Drawing.Point(49, 49)
        Me.DTP_TB.Name = "DTP_TB"
        Me.DTP_TB.ShowUpDown = True
        Me.DTP_TB.Size = New System.Drawing.Size(75, 20)
        Me.DTP_TB.TabIndex = 13
        Me.DTP_TB.Visible = False
        '
        'GridTB
        '
        Me.GridTB.CellFrameColor = System.Drawing.Color.Silver
        Me.GridTB.CellHomeVisible = True
        Me.GridTB.ContextMenuStrip = Me.ContextMenuStrip1
        Me.GridTB.FixedRowType = dalneVia.eFixedRowType.None
        Me.GridTB.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GridTB.HideSelection = dalneVia.eHighlight.None
        Me.GridTB.Location = New System.Drawing.Point(11, 1)
        Me.GridTB.Margin = New System.Windows.Forms.Padding(0, 1, 0, 1)
        Me.GridTB.MinColWidth = 20
        Me.GridTB.Name = "GridTB"
        Me.GridTB.OptimizeColWidth = dalneVia.eOptimizeColWidth.None
        Me.GridTB.OptimizeRowHeight = dalneVia.eOptimizeRowHeight.CalcByAllCells
        Me.GridTB.Scrollbar = dalneVia.eScrollbar.Both
        Me.GridTB.ScrollbarVisible = dalneVia.eScrollbarVisible.Always
        Me.GridTB.SelectionMode = dalneVia.eSelectionMode.Multiple
        Me.GridTB.SelectionType = dalneVia.eSelectionType.Free
        Me.GridTB.Size = New System.Drawing.Size(67, 45)
        Me.GridTB.SortMode = dalneVia.eSortMode.Single
        Me.GridTB.SortVisual = dalneVia.eSortVisual.None
        Me.GridTB.StringAlignHorz = dalneVia.eContentAlign.Far
        Me.GridTB.StringAlignVert = dalneVia.eContentAlign.Center
        Me.GridTB.TabIndex = 11
        Me.GridTB.Visible = False
        '
        'ContextMenuStrip1
        '
        Me.ContextMenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripZeileKennzeichnen, Me.ToolStripSeparator2, Me.AuswahlLöschen, Me.MBAuswahlKopieren, Me.ToolStripSeparator1, Me.MBkopieren, Me.ExportXML, Me.ExportCSV, Me.ToolStripSeparator3, Me.tsmKurveAusSpalte, Me.tsmSpalteAusSpalte})
        Me.ContextMenuStrip1.Name = "ContextMenuStrip1"
        Me.ContextMenuStrip1.Size = New System.Drawing.Size(271, 198)
        Me.ContextMenuStrip1.Text = "Kopieren"
        '
        'ToolStripZeileKennzeichnen
        '
        Me.ToolStripZeileKennzeichnen.Image = CType(resources.GetObject("ToolStripZeileKennzeichnen.Image"), System.Drawing.Image)
        Me.ToolStripZeileKennzeichnen.Name = "ToolStripZeileKennzeichnen"
        Me.ToolStripZeileKennzeichnen.Size = New System.Drawing.Size(270, 22)
        Me.ToolStripZeileKennzeichnen.Text = "Zeile kennzeichnen"
        '
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        Me.ToolStripSeparator2.Size = New System.Drawing.Size(267, 6)
        '
        'AuswahlLöschen
        '
        Me.AuswahlLöschen.Image = CType(resources.GetObject("AuswahlLöschen.Image"), System.Drawing.Image)
        Me.AuswahlLöschen.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.AuswahlLöschen.Name = "AuswahlLöschen"
        Me.AuswahlLöschen.Size = New System.Drawing.Size(270, 22)
        Me.AuswahlLöschen.Text = "Auswahl löschen"
        '
        'MBAuswahlKopieren
        '
        Me.MBAuswahlKopieren.Image = CType(resources.GetObject("MBAuswahlKopieren.Image"), System.Drawing.Image)
        Me.MBAuswahlKopieren.Name = "MBAuswahlKopieren"
        Me.MBAuswahlKopieren.Size = New System.Drawing.Size(270, 22)
        Me.MBAuswahlKopieren.Text = "Auswahl kopieren"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(267, 6)
        '
        'MBkopieren
        '
        Me.MBkopieren.Image = CType(resources.GetObject("MBkopieren.Image"), System.Drawing.Image)
        Me.MBkopieren.Name = "MBkopieren"
        Me.MBkopieren.Size = New System.Drawing.Size(270, 22)
        Me.MBkopieren.Text = "Bericht kopieren"
        '
        'ExportXML
        '
        Me.ExportXML.Image = CType(resources.GetObject("ExportXML.Image"), System.Drawing.Image)
        Me.ExportXML.Name = "ExportXML"
        Me.ExportXML.Size = New System.Drawing.Size(270, 22)
        Me.ExportXML.Text = "Bericht als XML Datei exportieren"
        '
        'ExportCSV
        '
        Me.ExportCSV.Image = CType(resources.GetObject("ExportCSV.Image"), System.Drawing.Image)
        Me.ExportCSV.Name = "ExportCSV"
        Me.ExportCSV.Size = New System.Drawing.Size(270, 22)
        Me.ExportCSV.Text = "Bericht als CSV Datei exportieren"
        '
        'ToolStripSeparator3
        '
        Me.ToolStripSeparator3.Name = "ToolStripSeparator3"
        Me.ToolStripSeparator3.Size = New System.Drawing.Size(267, 6)
        '
        'tsmKurveAusSpalte
        '
        Me.tsmKurveAusSpalte.Image = CType(resources.GetObject("tsmKurveAusSpalte.Image"), System.Drawing.Image)
        Me.tsmKurveAusSpalte.Name = "tsmKurveAusSpalte"
        Me.tsmKurveAusSpalte.Size = New System.Drawing.Size(270, 22)
        Me.tsmKurveAusSpalte.Text = "Kurvendiagramm aus Spalte"
        '
        'tsmSpalteAusSpalte
        '
        Me.tsmSpalteAusSpalte.Image = CType(resources.GetObject("tsmSpalteAusSpalte.Image"), System.Drawing.Image)
        Me.tsmSpalteAusSpalte.Name = "tsmSpalteAusSpalte"
        Me.tsmSpalteAusSpalte.Size = New System.Drawing.Size(270, 22)
        Me.tsmSpalteAusSpalte.Text = "Balkendiagramm aus Spalte"
        '
        'GridJB
        '
        Me.GridJB.CellFrameColor = System.Drawing.Color.Silver
        Me.GridJB.CellHomeVisible = True
        Me.GridJB.ContextMenuStrip = Me.ContextMenuStrip1
        Me.GridJB.FixedRowType = dalneVia.eFixedRowType.None
        Me.GridJB.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GridJB.HideSelection = dalneVia.eHighlight.None
        Me.GridJB.Location = New System.Drawing.Point(11, 152)
        Me.GridJB.Margin = New System.Windows.Forms.Padding(0, 1, 0, 1)
        Me.GridJB.MinColWidth = 20
        Me.GridJB.Name = "GridJB"
        Me.GridJB.OptimizeColWidth = dalneVia.eOptimizeColWidth.None
        Me.GridJB.OptimizeRowHeight = dalneVia.eOptimizeRowHeight.CalcByAllCells
        Me.GridJB.Scrollbar = dalneVia.eScrollbar.Both
        Me.GridJB.ScrollbarVisible = dalneVia.eScrollbarVisible.Always
        Me.GridJB.SelectionMode = dalneVia.eSelectionMode.Multiple
        Me.GridJB.SelectionType = dalneVia.eSelectionType.Free
        Me.GridJB.Size = New System.Drawing.Size(67, 45)
        Me.GridJB.SortMode = dalneVia.eSortMode.Single
        Me.GridJB.SortVisual = dalneVia.eSortVisual.None
        Me.GridJB.StringAlignHorz = dalneVia.eContentAlign.Far
        Me.GridJB.StringAlignVert = dalneVia.eContentAlign.Center
        Me.GridJB.TabIndex = 8
        Me.GridJB.Visible = False
        '
        'TextEditBoxTB
        '
        Me.TextEditBoxTB.BackColor = System.Drawing.Color.LightCyan
        Me.TextEditBoxTB.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TextEditBoxTB.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TextEditBoxTB.ForeColor = System.Drawing.Color.Black
        Me.TextEditBoxTB.Location = New System.Drawing.Point(12, 48)
        Me.TextEditBoxTB.Margin = New System.Windows.Forms.Padding(0)
        Me.TextEditBoxTB.Name = "TextEditBoxTB"
        Me.TextEditBoxTB.Size = New System.Drawing.Size(30, 20)
        Me.TextEditBoxTB.TabIndex = 12
        Me.TextEditBoxTB.Visible = False
        Me.TextEditBoxTB.WordWrap = False
        '
        'TextEditBox
        '
        Me.TextEditBox.BackColor = System.Drawing.Color.LightCyan
        Me.TextEditBox.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TextEditBox.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TextEditBox.ForeColor = System.Drawing.Color.Black
        Me.TextEditBox.Location = New System.Drawing.Point(12, 127)
        Me.TextEditBox.Margin = New System.Windows.Forms.Padding(0)
        Me.TextEditBox.Name = "TextEditBox"
        Me.TextEditBox.Size = New System.Drawing.Size(30, 21)
        Me.TextEditBox.TabIndex = 5
        Me.TextEditBox.Visible = False
        Me.TextEditBox.WordWrap = False
        '
        'Grid1
        '
        Me.Grid1.CellFrameColor = System.Drawing.Color.Silver
        Me.Grid1.CellHomeVisible = True
        Me.Grid1.ContextMenuStrip = Me.ContextMenuStrip1
        Me.Grid1.Cursor = System.Windows.Forms.Cursors.Default
        Me.Grid1.FixedRowType = dalneVia.eFixedRowType.None
        Me.Grid1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Grid1.HideSelection = dalneVia.eHighlight.None
        Me.Grid1.Location = New System.Drawing.Point(11, 73)
        Me.Grid1.Margin = New System.Windows.Forms.Padding(0, 1, 0, 1)
        Me.Grid1.MinColWidth = 20
        Me.Grid1.Name = "Grid1"
        Me.Grid1.OptimizeColWidth = dalneVia.eOptimizeColWidth.None
        Me.Grid1.OptimizeRowHeight = dalneVia.eOptimizeRowHeight.CalcByAllCells
        Me.Grid1.Scrollbar = dalneVia.eScrollbar.Both
        Me.Grid1.ScrollbarVisible = dalneVia.eScrollbarVisible.Always
        Me.Grid1.SelectionMode = dalneVia.eSelectionMode.Multiple
        Me.Grid1.SelectionType = dalneVia.eSelectionType.Free
        Me.Grid1.Size = New System.Drawing.Size(67, 45)
        Me.Grid1.SortMode = dalneVia.eSortMode.Single
        Me.Grid1.SortVisual = dalneVia.eSortVisual.None
        Me.Grid1.StringAlignHorz = dalneVia.eContentAlign.Far
        Me.Grid1.StringAlignVert = dalneVia.eContentAlign.Center
        Me.Grid1.TabIndex = 6
        Me.Grid1.Visible = False
        '
        'PictureBox19
        '
        Me.PictureBox19.Image = CType(resources.GetObject("PictureBox19.Image"), System.Drawing.Image)
        Me.PictureBox19.Location = New System.Drawing.Point(107, 94)
        Me.PictureBox19.Name = "PictureBox19"
        Me.PictureBox19.Size = New System.Drawing.Size(9, 16)
        Me.PictureBox19.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PictureBox19.TabIndex = 68
        Me.PictureBox19.TabStop = False
        Me.PictureBox19.Visible = False
        '
        'PanMoBeErstellen
        '
        Me.PanMoBeErstellen.BackColor = System.Drawing.Color.Gainsboro
        Me.PanMoBeErstellen.Controls.Add(Me.PanMoBeÜberschrift)
        Me.PanMoBeErstellen.Controls.Add(Me.SplitContainer6)
        Me.PanMoBeErstellen.Location = New System.Drawing.Point(161, 84)
        Me.PanMoBeErstellen.Name = "PanMoBeErstellen"
        Me.PanMoBeErstellen.Size = New System.Drawing.Size(780, 415)
        Me.PanMoBeErstellen.TabIndex = 2
        Me.PanMoBeErstellen.Visible = False
        '
        'PanMoBeÜberschrift
        '
        Me.PanMoBeÜberschrift.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.PanMoBeÜberschrift.BackColor = System.Drawing.Color.Silver
        Me.PanMoBeÜberschrift.Controls.Add(Me.Label6)
        Me.PanMoBeÜberschrift.Controls.Add(Me.Label8)
        Me.PanMoBeÜberschrift.Controls.Add(Me.Label7)
        Me.PanMoBeÜberschrift.Location = New System.Drawing.Point(1, 0)
        Me.PanMoBeÜberschrift.Name = "PanMoBeÜberschrift"
        Me.PanMoBeÜberschrift.Size = New System.Drawing.Size(780, 51)
        Me.PanMoBeÜberschrift.TabIndex = 3
        '
        'Label6
        '
        Me.Label6.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.Label6.AutoSize = True
        Me.Label6.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.Location = New System.Drawing.Point(171, 7)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(227, 24)
        Me.Label6.TabIndex = 2
        Me.Label6.Text = "Monatsbericht erstellen"
        '
        'Label8
        '
        Me.Label8.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.Label8.AutoSize = True
        Me.Label8.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label8.Location = New System.Drawing.Point(318, 31)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(191, 15)
        Me.Label8.TabIndex = 1
        Me.Label8.Text = "Parameter für diesen Bericht"
        Me.Label8.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label7.Location = New System.Drawing.Point(9, 31)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(180, 15)
        Me.Label7.TabIndex = 0
        Me.Label7.Text = "Parameter Gesamtauswahl"
        Me.Label7.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'SplitContainer6
        '
        Me.SplitContainer6.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.SplitContainer6.Location = New System.Drawing.Point(5, 58)
        Me.SplitContainer6.Name = "SplitContainer6"
        '
        'SplitContainer6.Panel1
        '
        Me.SplitContainer6.Panel1.Controls.Add(Me.ListView1)
        Me.SplitContainer6.Panel1.Controls.Add(Me.Button4)
        Me.SplitContainer6.Panel1.Controls.Add(Me.Button6)
        '
        'SplitContainer6.Panel2
        '
        Me.SplitContainer6.Panel2.Controls.Add(Me.GroupBox17)
        Me.SplitContainer6.Panel2.Controls.Add(Me.Button9)
        Me.SplitContainer6.Panel2.Controls.Add(Me.GroupBox1)
        Me.SplitContainer6.Panel2.Controls.Add(Me.Button8)
        Me.SplitContainer6.Panel2.Controls.Add(Me.Button10)
        Me.SplitContainer6.Panel2.Controls.Add(Me.ListView2)
        Me.SplitContainer6.Panel2.Controls.Add(Me.Button7)
        Me.SplitContainer6.Panel2.Controls.Add(Me.Button5)
        Me.SplitContainer6.Panel2.Controls.Add(Me.GroupBox2)
        Me.SplitContainer6.Size = New System.Drawing.Size(774, 353)
        Me.SplitContainer6.SplitterDistance = 177
        Me.SplitContainer6.SplitterWidth = 6
        Me.SplitContainer6.TabIndex = 14
        '
        'ListView1
        '
        Me.ListView1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ListView1.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColHeader2_Kat, Me.ColHeader1_Par, Me.ColHeader3_SpalteNr})
        Me.ListView1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ListView1.FullRowSelect = True
        Me.ListView1.GridLines = True
        Me.ListView1.Location = New System.Drawing.Point(0, 35)
        Me.ListView1.Name = "ListView1"
        Me.ListView1.Size = New System.Drawing.Size(177, 314)
        Me.ListView1.TabIndex = 0
        Me.ListView1.UseCompatibleStateImageBehavior = False
        Me.ListView1.View = System.Windows.Forms.View.Details
        '
        'ColHeader2_Kat
        '
        Me.ColHeader2_Kat.Text = "Kategorie"
        Me.ColHeader2_Kat.Width = 140
        '
        'ColHeader1_Par
        '
        Me.ColHeader1_Par.Text = "Parameter"
        Me.ColHeader1_Par.Width = 220
        '
        'ColHeader3_SpalteNr
        '
        Me.ColHeader3_SpalteNr.Text = "DBNr"
        Me.ColHeader3_SpalteNr.Width = 0
        '
        'Button4
        '
        Me.Button4.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Button4.Image = CType(resources.GetObject("Button4.Image"), System.Drawing.Image)
        Me.Button4.Location = New System.Drawing.Point(139, 4)
        Me.Button4.Name = "Button4"
        Me.Button4.Size = New System.Drawing.Size(33, 29)
        Me.Button4.TabIndex = 1
        Me.ToolTip1.SetToolTip(Me.Button4, "Markierte Einträge in der Liste nach OBEN verschieben")
        Me.Button4.UseVisualStyleBackColor = True
        '
        'Button6
        '
        Me.Button6.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Button6.BackgroundImage = CType(resources.GetObject("Button6.BackgroundImage"), System.Drawing.Image)
        Me.Button6.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.Button6.Location = New System.Drawing.Point(109, 3)
        Me.Button6.Name = "Button6"
        Me.Button6.Size = New System.Drawing.Size(30, 31)
        Me.Button6.TabIndex = 5
        Me.ToolTip1.SetToolTip(Me.Button6, "Alle Einträge markieren")
        Me.Button6.UseVisualStyleBackColor = True
        '
        'GroupBox17
        '
        Me.GroupBox17.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox17.Controls.Add(Me.txtMoBeUberschrift)
        Me.GroupBox17.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox17.Location = New System.Drawing.Point(380, 131)
        Me.GroupBox17.Name = "GroupBox17"
        Me.GroupBox17.Size = New System.Drawing.Size(206, 49)
        Me.GroupBox17.TabIndex = 14
        Me.GroupBox17.TabStop = False
        Me.GroupBox17.Text = "Überschrift auf Ausdruck (opt.)"
        '
        'txtMoBeUberschrift
        '
        Me.txtMoBeUberschrift.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtMoBeUberschrift.Location = New System.Drawing.Point(5, 21)
        Me.txtMoBeUberschrift.Name = "txtMoBeUberschrift"
        Me.txtMoBeUberschrift.Size = New System.Drawing.Size(198, 20)
        Me.txtMoBeUberschrift.TabIndex = 11
        Me.ToolTip1.SetToolTip(Me.txtMoBeUberschrift, "Dieser Text wird auf dem Ausdruck als Überschrift verwendet." & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Leerlassen für Standard" & _
                "-Überschrift")
        '
        'Button9
        '
        Me.Button9.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Button9.Image = CType(resources.GetObject("Button9.Image"), System.Drawing.Image)
        Me.Button9.Location = New System.Drawing.Point(340, 3)
        Me.Button9.Name = "Button9"
        Me.Button9.Size = New System.Drawing.Size(30, 31)
        Me.Button9.TabIndex = 8
        Me.ToolTip1.SetToolTip(Me.Button9, "Markierte Einträge (Eintrag)" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "in der Liste nach UNTEN verschieben.")
        Me.Button9.UseVisualStyleBackColor = True
        '
        'GroupBox1
        '
        Me.GroupBox1.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox1.Controls.Add(Me.Label2)
        Me.GroupBox1.Controls.Add(Me.Label1)
        Me.GroupBox1.Controls.Add(Me.CbDruckSeite)
        Me.GroupBox1.Location = New System.Drawing.Point(380, 8)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(207, 113)
        Me.GroupBox1.TabIndex = 9
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Druckoptionen"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(18, 77)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(68, 13)
        Me.Label2.TabIndex = 2
        Me.Label2.Text = "Druckseite"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(7, 26)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(161, 39)
        Me.Label1.TabIndex = 1
        Me.Label1.Text = "1. Einträge in der Liste markieren" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "2. Druckseite zuweisen." & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & _
            "    (Aut. = Automatik)" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10)
        '
        'CbDruckSeite
        '
        Me.CbDruckSeite.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CbDruckSeite.FormattingEnabled = True
        Me.CbDruckSeite.Location = New System.Drawing.Point(106, 71)
        Me.CbDruckSeite.Name = "CbDruckSeite"
        Me.CbDruckSeite.Size = New System.Drawing.Size(67, 21)
        Me.CbDruckSeite.TabIndex = 0
        '
        'Button8
        '
        Me.Button8.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Button8.Image = CType(resources.GetObject("Button8.Image"), System.Drawing.Image)
        Me.Button8.Location = New System.Drawing.Point(309, 3)
        Me.Button8.Name = "Button8"
        Me.Button8.Size = New System.Drawing.Size(30, 31)
        Me.Button8.TabIndex = 7
        Me.ToolTip1.SetToolTip(Me.Button8, "Markierte Einträge " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "in der Liste nach OBEN verschieben.")
        Me.Button8.UseVisualStyleBackColor = True
        '
        'Button10
        '
        Me.Button10.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Button10.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button10.Image = CType(resources.GetObject("Button10.Image"), System.Drawing.Image)
        Me.Button10.Location = New System.Drawing.Point(400, 290)
        Me.Button10.Name = "Button10"
        Me.Button10.Size = New System.Drawing.Size(171, 49)
        Me.Button10.TabIndex = 10
        Me.Button10.Text = "Einstellungen" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Speichern"
        Me.Button10.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.Button10.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.Button10.UseVisualStyleBackColor = True
        '
        'ListView2
        '
        Me.ListView2.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ListView2.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader1, Me.ColumnHeader2, Me.ColumnHeader3, Me.ColumnHeader4})
        Me.ListView2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ListView2.FullRowSelect = True
        Me.ListView2.GridLines = True
        Me.ListView2.Location = New System.Drawing.Point(3, 35)
        Me.ListView2.Name = "ListView2"
        Me.ListView2.ShowGroups = False
        Me.ListView2.Size = New System.Drawing.Size(372, 314)
        Me.ListView2.TabIndex = 2
        Me.ListView2.UseCompatibleStateImageBehavior = False
        Me.ListView2.View = System.Windows.Forms.View.Details
        '
        'ColumnHeader1
        '
        Me.ColumnHeader1.Text = "Kategorie"
        Me.ColumnHeader1.Width = 140
        '
        'ColumnHeader2
        '
        Me.ColumnHeader2.Text = "Parameter"
        Me.ColumnHeader2.Width = 160
        '
        'ColumnHeader3
        '
        Me.ColumnHeader3.Text = "Druckseite"
        Me.ColumnHeader3.Width = 240
        '
        'ColumnHeader4
        '
        Me.ColumnHeader4.Text = "DBNr"
        Me.ColumnHeader4.Width = 0
        '
        'Button7
        '
        Me.Button7.BackgroundImage = CType(resources.GetObject("Button7.BackgroundImage"), System.Drawing.Image)
        Me.Button7.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.Button7.Location = New System.Drawing.Point(39, 3)
        Me.Button7.Name = "Button7"
        Me.Button7.Size = New System.Drawing.Size(30, 31)
        Me.Button7.TabIndex = 6
        Me.ToolTip1.SetToolTip(Me.Button7, "Alle Einträge markieren")
        Me.Button7.UseVisualStyleBackColor = True
        '
        'Button5
        '
        Me.Button5.Image = CType(resources.GetObject("Button5.Image"), System.Drawing.Image)
        Me.Button5.Location = New System.Drawing.Point(6, 4)
        Me.Button5.Name = "Button5"
        Me.Button5.Size = New System.Drawing.Size(33, 29)
        Me.Button5.TabIndex = 4
        Me.ToolTip1.SetToolTip(Me.Button5, "Markierte Einträge aus der" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "rechten Liste entfernen." & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Hin" & _
                "weis: Es werden keine Daten gelöscht!")
        Me.Button5.UseVisualStyleBackColor = True
        '
        'GroupBox2
        '
        Me.GroupBox2.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox2.Controls.Add(Me.txtMoBeName)
        Me.GroupBox2.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox2.Location = New System.Drawing.Point(380, 237)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(206, 49)
        Me.GroupBox2.TabIndex = 13
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Name für den Bericht"
        '
        'txtMoBeName
        '
        Me.txtMoBeName.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtMoBeName.Location = New System.Drawing.Point(5, 21)
        Me.txtMoBeName.Name = "txtMoBeName"
        Me.txtMoBeName.Size = New System.Drawing.Size(198, 20)
        Me.txtMoBeName.TabIndex = 11
        '
        'panAenderungen
        '
        Me.panAenderungen.Controls.Add(Me.PictureBox17)
        Me.panAenderungen.Controls.Add(Me.Label52)
        Me.panAenderungen.Controls.Add(Me.cbBerichte)
        Me.panAenderungen.Controls.Add(Me.Label51)
        Me.panAenderungen.Controls.Add(Me.txAenderungBem)
        Me.panAenderungen.Controls.Add(Me.Label48)
        Me.panAenderungen.Controls.Add(Me.butA_Speichern)
        Me.panAenderungen.Controls.Add(Me.Label5)
        Me.panAenderungen.Controls.Add(Me.dtpAenderungen)
        Me.panAenderungen.Controls.Add(Me.Label3)
        Me.panAenderungen.Controls.Add(Me.GridAenderungen)
        Me.panAenderungen.Location = New System.Drawing.Point(403, 24)
        Me.panAenderungen.Name = "panAenderungen"
        Me.panAenderungen.Size = New System.Drawing.Size(753, 386)
        Me.panAenderungen.TabIndex = 65
        Me.panAenderungen.Visible = False
        '
        'PictureBox17
        '
        Me.PictureBox17.Image = CType(resources.GetObject("PictureBox17.Image"), System.Drawing.Image)
        Me.PictureBox17.Location = New System.Drawing.Point(22, 9)
        Me.PictureBox17.Name = "PictureBox17"
        Me.PictureBox17.Size = New System.Drawing.Size(26, 27)
        Me.PictureBox17.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PictureBox17.TabIndex = 70
        Me.PictureBox17.TabStop = False
        '
        'Label52
        '
        Me.Label52.AutoSize = True
        Me.Label52.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label52.Location = New System.Drawing.Point(59, 12)
        Me.Label52.Name = "Label52"
        Me.Label52.Size = New System.Drawing.Size(107, 20)
        Me.Label52.TabIndex = 69
        Me.Label52.Text = "Änderungen"
        '
        'cbBerichte
        '
        Me.cbBerichte.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbBerichte.FormattingEnabled = True
        Me.cbBerichte.Location = New System.Drawing.Point(117, 65)
        Me.cbBerichte.Name = "cbBerichte"
        Me.cbBerichte.Size = New System.Drawing.Size(174, 21)
        Me.cbBerichte.TabIndex = 68
        '
        'Label51
        '
        Me.Label51.AutoSize = True
        Me.Label51.Location = New System.Drawing.Point(60, 68)
        Me.Label51.Name = "Label51"
        Me.Label51.Size = New System.Drawing.Size(40, 13)
        Me.Label51.TabIndex = 67
        Me.Label51.Text = "Bericht"
        '
        'txAenderungBem
        '
        Me.txAenderungBem.Location = New System.Drawing.Point(267, 94)
        Me.txAenderungBem.Name = "txAenderungBem"
        Me.txAenderungBem.Size = New System.Drawing.Size(267, 20)
        Me.txAenderungBem.TabIndex = 63
        '
        'Label48
        '
        Me.Label48.AutoSize = True
        Me.Label48.Location = New System.Drawing.Point(59, 44)
        Me.Label48.Name = "Label48"
        Me.Label48.Size = New System.Drawing.Size(48, 13)
        Me.Label48.TabIndex = 66
        Me.Label48.Text = "Zeitraum"
        '
        'butA_Speichern
        '
        Me.butA_Speichern.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.butA_Speichern.Image = CType(resources.GetObject("butA_Speichern.Image"), System.Drawing.Image)
        Me.butA_Speichern.Location = New System.Drawing.Point(544, 77)
        Me.butA_Speichern.Name = "butA_Speichern"
        Me.butA_Speichern.Size = New System.Drawing.Size(74, 39)
        Me.butA_Speichern.TabIndex = 65
        Me.butA_Speichern.Text = "&Speichern"
        Me.butA_Speichern.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.ToolTip1.SetToolTip(Me.butA_Speichern, "Bemerkungen speichern")
        Me.butA_Speichern.UseVisualStyleBackColor = True
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(10, 97)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(251, 13)
        Me.Label5.TabIndex = 64
        Me.Label5.Text = "Bemerkungen zum ausgewählten Vorgang einfügen"
        '
        'dtpAenderungen
        '
        Me.dtpAenderungen.CustomFormat = "MMMM yyy"
        Me.dtpAenderungen.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.dtpAenderungen.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dtpAenderungen.Location = New System.Drawing.Point(117, 39)
        Me.dtpAenderungen.Name = "dtpAenderungen"
        Me.dtpAenderungen.ShowUpDown = True
        Me.dtpAenderungen.Size = New System.Drawing.Size(174, 21)
        Me.dtpAenderungen.TabIndex = 62
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(328, 12)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(477, 45)
        Me.Label3.TabIndex = 61
        Me.Label3.Text = resources.GetString("Label3.Text")
        '
        'GridAenderungen
        '
        Me.GridAenderungen.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GridAenderungen.AutoScroll = True
        Me.GridAenderungen.BackColorHover = System.Drawing.Color.White
        Me.GridAenderungen.BackColorRowAlternate = System.Drawing.Color.White
        Me.GridAenderungen.CellFrameColor = System.Drawing.Color.Silver
        Me.GridAenderungen.CellHomeVisible = True
        Me.GridAenderungen.ContextMenuStrip = Me.ContextMenuStrip1
        Me.GridAenderungen.FixedRowType = dalneVia.eFixedRowType.None
        Me.GridAenderungen.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GridAenderungen.ForeColorRowAlternate = System.Drawing.Color.Black
        Me.GridAenderungen.HideSelection = dalneVia.eHighlight.None
        Me.GridAenderungen.Location = New System.Drawing.Point(5, 120)
        Me.GridAenderungen.Margin = New System.Windows.Forms.Padding(0, 1, 0, 1)
        Me.GridAenderungen.MinColWidth = 100
        Me.GridAenderungen.MinRowHeight = 30
        Me.GridAenderungen.Name = "GridAenderungen"
        Me.GridAenderungen.OptimizeColWidth = dalneVia.eOptimizeColWidth.None
        Me.GridAenderungen.OptimizeRowHeight = dalneVia.eOptimizeRowHeight.CalcByAllCells
        Me.GridAenderungen.Scrollbar = dalneVia.eScrollbar.Both
        Me.GridAenderungen.ScrollbarVisible = dalneVia.eScrollbarVisible.Always
        Me.GridAenderungen.SelectionType = dalneVia.eSelectionType.Row
        Me.GridAenderungen.Size = New System.Drawing.Size(742, 259)
        Me.GridAenderungen.SortMode = dalneVia.eSortMode.Single
        Me.GridAenderungen.SortVisual = dalneVia.eSortVisual.None
        Me.GridAenderungen.StringAlignHorz = dalneVia.eContentAlign.Far
        Me.GridAenderungen.StringAlignVert = dalneVia.eContentAlign.Center
        Me.GridAenderungen.TabIndex = 60
        '
        'TabControl1
        '
        Me.TabControl1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TabControl1.Controls.Add(Me.TabPage1)
        Me.TabControl1.Controls.Add(Me.TabPage2)
        Me.TabControl1.Controls.Add(Me.TabPage3)
        Me.TabControl1.Controls.Add(Me.TabPage4)
        Me.TabControl1.Controls.Add(Me.TabPage5)
        Me.TabControl1.Controls.Add(Me.TabPage11)
        Me.TabControl1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TabControl1.Location = New System.Drawing.Point(2, 8)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.Padding = New System.Drawing.Point(14, 6)
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(1164, 232)
        Me.TabControl1.TabIndex = 0
        '
        'TabPage1
        '
        Me.TabPage1.BackColor = System.Drawing.SystemColors.Control
        Me.TabPage1.Controls.Add(Me.gbVerkaufteTrinkwassermenge)
        Me.TabPage1.Controls.Add(Me.GroupBox5)
        Me.TabPage1.Controls.Add(Me.GroupBox3)
        Me.TabPage1.Controls.Add(Me.Grid3)
        Me.TabPage1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TabPage1.Location = New System.Drawing.Point(4, 28)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage1.Size = New System.Drawing.Size(1156, 200)
        Me.TabPage1.TabIndex = 0
        Me.TabPage1.Text = "Vergleichszahlen"
        '
        'gbVerkaufteTrinkwassermenge
        '
        Me.gbVerkaufteTrinkwassermenge.Controls.Add(Me.btVerkaufteTrinkwassermenge)
        Me.gbVerkaufteTrinkwassermenge.Controls.Add(Me.Label10)
        Me.gbVerkaufteTrinkwassermenge.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.gbVerkaufteTrinkwassermenge.Location = New System.Drawing.Point(680, 64)
        Me.gbVerkaufteTrinkwassermenge.Name = "gbVerkaufteTrinkwassermenge"
        Me.gbVerkaufteTrinkwassermenge.Size = New System.Drawing.Size(399, 53)
        Me.gbVerkaufteTrinkwassermenge.TabIndex = 5
        Me.gbVerkaufteTrinkwassermenge.TabStop = False
        Me.gbVerkaufteTrinkwassermenge.Visible = False
        '
        'btVerkaufteTrinkwassermenge
        '
        Me.btVerkaufteTrinkwassermenge.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btVerkaufteTrinkwassermenge.Location = New System.Drawing.Point(265, 10)
        Me.btVerkaufteTrinkwassermenge.Name = "btVerkaufteTrinkwassermenge"
        Me.btVerkaufteTrinkwassermenge.Size = New System.Drawing.Size(130, 40)
        Me.btVerkaufteTrinkwassermenge.TabIndex = 2
        Me.btVerkaufteTrinkwassermenge.Text = "Verkaufte Trinkwassermenge"
        Me.btVerkaufteTrinkwassermenge.UseVisualStyleBackColor = True
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label10.Location = New System.Drawing.Point(5, 13)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(264, 30)
        Me.Label10.TabIndex = 1
        Me.Label10.Text = "Anstatt der Jahresschmutzwassermenge (JSM)" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "die verkaufte Trinkwassermeng" & _
            "e verwenden"
        '
        'GroupBox5
        '
        Me.GroupBox5.Controls.Add(Me.Button11)
        Me.GroupBox5.Controls.Add(Me.Label16)
        Me.GroupBox5.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox5.Location = New System.Drawing.Point(680, 118)
        Me.GroupBox5.Name = "GroupBox5"
        Me.GroupBox5.Size = New System.Drawing.Size(399, 55)
        Me.GroupBox5.TabIndex = 4
        Me.GroupBox5.TabStop = False
        '
        'Button11
        '
        Me.Button11.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button11.Location = New System.Drawing.Point(265, 18)
        Me.Button11.Name = "Button11"
        Me.Button11.Size = New System.Drawing.Size(130, 29)
        Me.Button11.TabIndex = 3
        Me.Button11.Text = "Korrekturvorschlag"
        Me.Button11.UseVisualStyleBackColor = True
        '
        'Label16
        '
        Me.Label16.AutoSize = True
        Me.Label16.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label16.Location = New System.Drawing.Point(5, 10)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(235, 45)
        Me.Label16.TabIndex = 2
        Me.Label16.Text = "Es fehlt ein Wert?" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "- Markieren Sie diese Zeile in der Tabell" & _
            "e." & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "- Klicken Sie anschließend auf "
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.Button1)
        Me.GroupBox3.Controls.Add(Me.Label13)
        Me.GroupBox3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox3.Location = New System.Drawing.Point(680, 5)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(399, 57)
        Me.GroupBox3.TabIndex = 3
        Me.GroupBox3.TabStop = False
        '
        'Button1
        '
        Me.Button1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button1.Location = New System.Drawing.Point(265, 22)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(130, 31)
        Me.Button1.TabIndex = 2
        Me.Button1.Text = "Wert ändern"
        Me.Button1.UseVisualStyleBackColor = True
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label13.Location = New System.Drawing.Point(5, 13)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(247, 45)
        Me.Label13.TabIndex = 1
        Me.Label13.Text = "Den Wert" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "'Angeschlossene reale Einwohner (EZ)'" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "k" & _
            "önnen Sie für das eingestellte Jahr ändern."
        '
        'Grid3
        '
        Me.Grid3.AutoScroll = True
        Me.Grid3.BackColorApp = System.Drawing.Color.Silver
        Me.Grid3.CellFrameColor = System.Drawing.Color.Gainsboro
        Me.Grid3.CellHomeVisible = True
        Me.Grid3.Dock = System.Windows.Forms.DockStyle.Left
        Me.Grid3.FixedColType = dalneVia.eFixedColType.None
        Me.Grid3.FixedRowType = dalneVia.eFixedRowType.None
        Me.Grid3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Grid3.ForeColorCell = System.Drawing.Color.Black
        Me.Grid3.ForeColorFixed = System.Drawing.Color.Black
        Me.Grid3.Location = New System.Drawing.Point(3, 3)
        Me.Grid3.MinColWidth = 10
        Me.Grid3.MinRowHeight = 15
        Me.Grid3.Name = "Grid3"
        Me.Grid3.OptimizeColWidth = dalneVia.eOptimizeColWidth.None
        Me.Grid3.OptimizeRowHeight = dalneVia.eOptimizeRowHeight.CalcByAllCells
        Me.Grid3.Padding = New System.Windows.Forms.Padding(25, 2, 25, 2)
        Me.Grid3.PreferredRowHeight = 19
        Me.Grid3.Scrollbar = dalneVia.eScrollbar.Both
        Me.Grid3.ScrollbarVisible = dalneVia.eScrollbarVisible.Always
        Me.Grid3.Size = New System.Drawing.Size(671, 194)
        Me.Grid3.StringAlignHorz = dalneVia.eContentAlign.Near
        Me.Grid3.TabIndex = 0
        '
        'TabPage2
        '
        Me.TabPage2.BackColor = System.Drawing.SystemColors.Control
        Me.TabPage2.Controls.Add(Me.Grid6)
        Me.TabPage2.Location = New System.Drawing.Point(4, 28)
        Me.TabPage2.Name = "TabPage2"
        Me.TabPage2.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage2.Size = New System.Drawing.Size(1156, 200)
        Me.TabPage2.TabIndex = 1
        Me.TabPage2.Text = "O2-Stufe   N-Stufe"
        '
        'Grid6
        '
        Me.Grid6.AutoScroll = True
        Me.Grid6.BackColorApp = System.Drawing.Color.Silver
        Me.Grid6.CellFrameColor = System.Drawing.Color.Gainsboro
        Me.Grid6.CellHomeVisible = True
        Me.Grid6.Dock = System.Windows.Forms.DockStyle.Left
        Me.Grid6.FixedColType = dalneVia.eFixedColType.None
        Me.Grid6.FixedRowType = dalneVia.eFixedRowType.None
        Me.Grid6.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Grid6.ForeColorCell = System.Drawing.Color.Black
        Me.Grid6.ForeColorFixed = System.Drawing.Color.Black
        Me.Grid6.Location = New System.Drawing.Point(3, 3)
        Me.Grid6.MinColWidth = 10
        Me.Grid6.MinRowHeight = 15
        Me.Grid6.Name = "Grid6"
        Me.Grid6.OptimizeColWidth = dalneVia.eOptimizeColWidth.None
        Me.Grid6.OptimizeRowHeight = dalneVia.eOptimizeRowHeight.CalcByAllCells
        Me.Grid6.Padding = New System.Windows.Forms.Padding(2)
        Me.Grid6.PreferredColWidth = 50
        Me.Grid6.PreferredRowHeight = 19
        Me.Grid6.Scrollbar = dalneVia.eScrollbar.Both
        Me.Grid6.ScrollbarVisible = dalneVia.eScrollbarVisible.Always
        Me.Grid6.Size = New System.Drawing.Size(578, 194)
        Me.Grid6.StringAlignHorz = dalneVia.eContentAlign.Near
        Me.Grid6.TabIndex = 1
        '
        'TabPage3
        '
        Me.TabPage3.AutoScroll = True
        Me.TabPage3.BackColor = System.Drawing.SystemColors.Control
        Me.TabPage3.Controls.Add(Me.Label14)
        Me.TabPage3.Controls.Add(Me.Grid5)
        Me.TabPage3.Controls.Add(Me.TextEditBoxGrid5)
        Me.TabPage3.Location = New System.Drawing.Point(4, 28)
        Me.TabPage3.Name = "TabPage3"
        Me.TabPage3.Size = New System.Drawing.Size(1156, 200)
        Me.TabPage3.TabIndex = 2
        Me.TabPage3.Text = "AQS und Eigenmessungen"
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label14.Location = New System.Drawing.Point(2, 9)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(243, 15)
        Me.Label14.TabIndex = 9
        Me.Label14.Text = "Paralleluntersuchungen:    AQS / DIN-Labor"
        '
        'Grid5
        '
        Me.Grid5.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Grid5.AutoScroll = True
        Me.Grid5.CellFrameColor = System.Drawing.Color.Silver
        Me.Grid5.CellHomeVisible = True
        Me.Grid5.ContextMenuStrip = Me.ContextMenuStrip1
        Me.Grid5.FixedRowType = dalneVia.eFixedRowType.None
        Me.Grid5.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Grid5.HideSelection = dalneVia.eHighlight.None
        Me.Grid5.Location = New System.Drawing.Point(2, 30)
        Me.Grid5.Margin = New System.Windows.Forms.Padding(0, 1, 0, 1)
        Me.Grid5.MinColWidth = 100
        Me.Grid5.MinRowHeight = 25
        Me.Grid5.Name = "Grid5"
        Me.Grid5.OptimizeColWidth = dalneVia.eOptimizeColWidth.None
        Me.Grid5.OptimizeRowHeight = dalneVia.eOptimizeRowHeight.CalcByAllCells
        Me.Grid5.Scrollbar = dalneVia.eScrollbar.Both
        Me.Grid5.ScrollbarVisible = dalneVia.eScrollbarVisible.Always
        Me.Grid5.SelectionType = dalneVia.eSelectionType.Row
        Me.Grid5.Size = New System.Drawing.Size(578, 156)
        Me.Grid5.SortMode = dalneVia.eSortMode.Single
        Me.Grid5.SortVisual = dalneVia.eSortVisual.None
        Me.Grid5.StringAlignHorz = dalneVia.eContentAlign.Far
        Me.Grid5.StringAlignVert = dalneVia.eContentAlign.Center
        Me.Grid5.TabIndex = 8
        '
        'TextEditBoxGrid5
        '
        Me.TextEditBoxGrid5.BackColor = System.Drawing.Color.LightCyan
        Me.TextEditBoxGrid5.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TextEditBoxGrid5.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TextEditBoxGrid5.ForeColor = System.Drawing.Color.Black
        Me.TextEditBoxGrid5.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.TextEditBoxGrid5.Location = New System.Drawing.Point(561, 10)
        Me.TextEditBoxGrid5.Margin = New System.Windows.Forms.Padding(1)
        Me.TextEditBoxGrid5.Name = "TextEditBoxGrid5"
        Me.TextEditBoxGrid5.Size = New System.Drawing.Size(63, 20)
        Me.TextEditBoxGrid5.TabIndex = 7
        Me.TextEditBoxGrid5.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.TextEditBoxGrid5.Visible = False
        Me.TextEditBoxGrid5.WordWrap = False
        '
        'TabPage4
        '
        Me.TabPage4.BackColor = System.Drawing.SystemColors.Control
        Me.TabPage4.Controls.Add(Me.Grid4)
        Me.TabPage4.Location = New System.Drawing.Point(4, 28)
        Me.TabPage4.Name = "TabPage4"
        Me.TabPage4.Size = New System.Drawing.Size(1156, 200)
        Me.TabPage4.TabIndex = 3
        Me.TabPage4.Text = "Abbaugrad / Frachten"
        '
        'Grid4
        '
        Me.Grid4.AutoScroll = True
        Me.Grid4.BackColorApp = System.Drawing.Color.Silver
        Me.Grid4.CellFrameColor = System.Drawing.Color.Gainsboro
        Me.Grid4.CellHomeVisible = True
        Me.Grid4.Dock = System.Windows.Forms.DockStyle.Left
        Me.Grid4.FixedColType = dalneVia.eFixedColType.None
        Me.Grid4.FixedRowType = dalneVia.eFixedRowType.None
        Me.Grid4.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Grid4.ForeColorCell = System.Drawing.Color.Black
        Me.Grid4.ForeColorFixed = System.Drawing.Color.Black
        Me.Grid4.Location = New System.Drawing.Point(0, 0)
        Me.Grid4.MinColWidth = 120
        Me.Grid4.MinRowHeight = 21
        Me.Grid4.Name = "Grid4"
        Me.Grid4.OptimizeColWidth = dalneVia.eOptimizeColWidth.None
        Me.Grid4.OptimizeRowHeight = dalneVia.eOptimizeRowHeight.CalcByAllCells
        Me.Grid4.Padding = New System.Windows.Forms.Padding(2)
        Me.Grid4.PreferredRowHeight = 21
        Me.Grid4.Scrollbar = dalneVia.eScrollbar.Both
        Me.Grid4.ScrollbarVisible = dalneVia.eScrollbarVisible.Always
        Me.Grid4.Size = New System.Drawing.Size(583, 200)
        Me.Grid4.StringAlignHorz = dalneVia.eContentAlign.Near
        Me.Grid4.TabIndex = 1
        '
        'TabPage5
        '
        Me.TabPage5.BackColor = System.Drawing.SystemColors.Control
        Me.TabPage5.Controls.Add(Me.Label15)
        Me.TabPage5.Controls.Add(Me.RichTextBox1)
        Me.TabPage5.Location = New System.Drawing.Point(4, 28)
        Me.TabPage5.Name = "TabPage5"
        Me.TabPage5.Size = New System.Drawing.Size(1156, 200)
        Me.TabPage5.TabIndex = 4
        Me.TabPage5.Text = "Bemerkungen"
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label15.Location = New System.Drawing.Point(4, 11)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(161, 13)
        Me.Label15.TabIndex = 10
        Me.Label15.Text = "Bemerkungen zum Jahresbericht"
        '
        'RichTextBox1
        '
        Me.RichTextBox1.AcceptsTab = True
        Me.RichTextBox1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.RichTextBox1.AutoWordSelection = True
        Me.RichTextBox1.EnableAutoDragDrop = True
        Me.RichTextBox1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.RichTextBox1.Location = New System.Drawing.Point(3, 29)
        Me.RichTextBox1.Name = "RichTextBox1"
        Me.RichTextBox1.Size = New System.Drawing.Size(608, 158)
        Me.RichTextBox1.TabIndex = 0
        Me.RichTextBox1.Text = ""
        '
        'TabPage11
        '
        Me.TabPage11.BackColor = System.Drawing.Color.DimGray
        Me.TabPage11.Controls.Add(Me.TabControl3)
        Me.TabPage11.Location = New System.Drawing.Point(4, 28)
        Me.TabPage11.Name = "TabPage11"
        Me.TabPage11.Size = New System.Drawing.Size(1156, 200)
        Me.TabPage11.TabIndex = 6
        Me.TabPage11.Text = "Export der Jahresberichte"
        '
        'TabControl3
        '
        Me.TabControl3.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TabControl3.Controls.Add(Me.TabDaBay)
        Me.TabControl3.Controls.Add(Me.tabSachsenAnhalt)
        Me.TabControl3.Controls.Add(Me.TabPage6)
        Me.TabControl3.ItemSize = New System.Drawing.Size(65, 24)
        Me.TabControl3.Location = New System.Drawing.Point(-1, 6)
        Me.TabControl3.Multiline = True
        Me.TabControl3.Name = "TabControl3"
        Me.TabControl3.Padding = New System.Drawing.Point(14, 3)
        Me.TabControl3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.TabControl3.SelectedIndex = 0
        Me.TabControl3.Size = New System.Drawing.Size(1162, 206)
        Me.TabControl3.TabIndex = 3
        '
        'TabDaBay
        '
        Me.TabDaBay.BackColor = System.Drawing.Color.Gainsboro
        Me.TabDaBay.Controls.Add(Me.btDaBayKorrektur)
        Me.TabDaBay.Controls.Add(Me.Label80)
        Me.TabDaBay.Controls.Add(Me.btDaBayStart)
        Me.TabDaBay.Location = New System.Drawing.Point(4, 28)
        Me.TabDaBay.Margin = New System.Windows.Forms.Padding(3, 8, 3, 3)
        Me.TabDaBay.Name = "TabDaBay"
        Me.TabDaBay.Padding = New System.Windows.Forms.Padding(3, 8, 3, 3)
        Me.TabDaBay.Size = New System.Drawing.Size(1154, 174)
        Me.TabDaBay.TabIndex = 0
        Me.TabDaBay.Text = "DaBay"
        '
        'btDaBayKorrektur
        '
        Me.btDaBayKorrektur.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btDaBayKorrektur.Location = New System.Drawing.Point(9, 81)
        Me.btDaBayKorrektur.Name = "btDaBayKorrektur"
        Me.btDaBayKorrektur.Size = New System.Drawing.Size(277, 48)
        Me.btDaBayKorrektur.TabIndex = 5
        Me.btDaBayKorrektur.Text = "Fehlende DaBay Einstellungen in diesem " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Jahresbericht automatisch korrigieren" & _
            " ..."
        Me.btDaBayKorrektur.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ToolTip1.SetToolTip(Me.btDaBayKorrektur, "Korrigiert die DaBay-Einstellungen für diesen Jahresbericht")
        Me.btDaBayKorrektur.UseVisualStyleBackColor = True
        '
        'Label80
        '
        Me.Label80.AutoSize = True
        Me.Label80.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label80.Location = New System.Drawing.Point(295, 15)
        Me.Label80.Name = "Label80"
        Me.Label80.Size = New System.Drawing.Size(597, 105)
        Me.Label80.TabIndex = 4
        Me.Label80.Text = resources.GetString("Label80.Text")
        '
        'btDaBayStart
        '
        Me.btDaBayStart.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btDaBayStart.Image = CType(resources.GetObject("btDaBayStart.Image"), System.Drawing.Image)
        Me.btDaBayStart.Location = New System.Drawing.Point(9, 15)
        Me.btDaBayStart.Name = "btDaBayStart"
        Me.btDaBayStart.Size = New System.Drawing.Size(277, 48)
        Me.btDaBayStart.TabIndex = 1
        Me.btDaBayStart.Text = "DaBay-Export-Modul starten ..."
        Me.btDaBayStart.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btDaBayStart.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btDaBayStart.UseVisualStyleBackColor = True
        '
        'tabSachsenAnhalt
        '
        Me.tabSachsenAnhalt.BackColor = System.Drawing.Color.Gainsboro
        Me.tabSachsenAnhalt.Controls.Add(Me.Label35)
        Me.tabSachsenAnhalt.Controls.Add(Me.btExterneBerichte)
        Me.tabSachsenAnhalt.Location = New System.Drawing.Point(4, 28)
        Me.tabSachsenAnhalt.Name = "tabSachsenAnhalt"
        Me.tabSachsenAnhalt.Padding = New System.Windows.Forms.Padding(3)
        Me.tabSachsenAnhalt.Size = New System.Drawing.Size(1154, 174)
        Me.tabSachsenAnhalt.TabIndex = 1
        Me.tabSachsenAnhalt.Text = "Sachsen Anhalt"
        '
        'Label35
        '
        Me.Label35.AutoSize = True
        Me.Label35.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label35.Location = New System.Drawing.Point(263, 15)
        Me.Label35.Name = "Label35"
        Me.Label35.Size = New System.Drawing.Size(554, 105)
        Me.Label35.TabIndex = 3
        Me.Label35.Text = resources.GetString("Label35.Text")
        '
        'btExterneBerichte
        '
        Me.btExterneBerichte.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btExterneBerichte.Image = CType(resources.GetObject("btExterneBerichte.Image"), System.Drawing.Image)
        Me.btExterneBerichte.Location = New System.Drawing.Point(11, 20)
        Me.btExterneBerichte.Name = "btExterneBerichte"
        Me.btExterneBerichte.Size = New System.Drawing.Size(240, 48)
        Me.btExterneBerichte.TabIndex = 2
        Me.btExterneBerichte.Text = "Excel Modul starten ..."
        Me.btExterneBerichte.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btExterneBerichte.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btExterneBerichte.UseVisualStyleBackColor = True
        '
        'TabPage6
        '
        Me.TabPage6.BackColor = System.Drawing.Color.Gainsboro
        Me.TabPage6.Controls.Add(Me.btnSÜVO)
        Me.TabPage6.Controls.Add(Me.Label19)
        Me.TabPage6.Location = New System.Drawing.Point(4, 28)
        Me.TabPage6.Name = "TabPage6"
        Me.TabPage6.Size = New System.Drawing.Size(1154, 174)
        Me.TabPage6.TabIndex = 2
        Me.TabPage6.Text = "SÜVO"
        '
        'btnSÜVO
        '
        Me.btnSÜVO.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnSÜVO.Image = CType(resources.GetObject("btnSÜVO.Image"), System.Drawing.Image)
        Me.btnSÜVO.Location = New System.Drawing.Point(11, 15)
        Me.btnSÜVO.Name = "btnSÜVO"
        Me.btnSÜVO.Size = New System.Drawing.Size(269, 48)
        Me.btnSÜVO.TabIndex = 3
        Me.btnSÜVO.Text = "Excel Export-Modul starten ..."
        Me.btnSÜVO.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnSÜVO.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btnSÜVO.UseVisualStyleBackColor = True
        '
        'Label19
        '
        Me.Label19.AutoSize = True
        Me.Label19.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label19.Location = New System.Drawing.Point(293, 15)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(554, 105)
        Me.Label19.TabIndex = 0
        Me.Label19.Text = resources.GetString("Label19.Text")
        '
        'StatusStrip1
        '
        Me.StatusStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripProgressBar1, Me.ToolStripStatusLabel1, Me.ToolStripStatusLabel2})
        Me.StatusStrip1.Location = New System.Drawing.Point(0, 785)
        Me.StatusStrip1.Name = "StatusStrip1"
        Me.StatusStrip1.Size = New System.Drawing.Size(1169, 22)
        Me.StatusStrip1.TabIndex = 1
        Me.StatusStrip1.Text = "StatusStrip1"
        '
        'ToolStripProgressBar1
        '
        Me.ToolStripProgressBar1.Margin = New System.Windows.Forms.Padding(3, 1, 3, 1)
        Me.ToolStripProgressBar1.Name = "ToolStripProgressBar1"
        Me.ToolStripProgressBar1.Size = New System.Drawing.Size(250, 23)
        Me.ToolStripProgressBar1.Style = System.Windows.Forms.ProgressBarStyle.Continuous
        Me.ToolStripProgressBar1.Visible = False
        '
        'ToolStripStatusLabel1
        '
        Me.ToolStripStatusLabel1.Margin = New System.Windows.Forms.Padding(0, 3, 5, 2)
        Me.ToolStripStatusLabel1.Name = "ToolStripStatusLabel1"
        Me.ToolStripStatusLabel1.Size = New System.Drawing.Size(13, 17)
        Me.ToolStripStatusLabel1.Text = "-"
        '
        'ToolStripStatusLabel2
        '
        Me.ToolStripStatusLabel2.Name = "ToolStripStatusLabel2"
        Me.ToolStripStatusLabel2.Size = New System.Drawing.Size(0, 17)
        '
        'GridRow1
        '
        Me.GridRow1.CellGradientRowMode = False
        Me.GridRow1.Name = "GridRow1"
        '
        'GridCol1
        '
        Me.GridCol1.Name = "GridCol1"
        '
        'GridCol2
        '
        Me.GridCol2.Name = "GridCol2"
        '
        'GridRow2
        '
        Me.GridRow2.CellGradientRowMode = False
        Me.GridRow2.Name = "GridRow2"
        '
        'ImageList2
        '
        Me.ImageList2.ImageStream = CType(resources.GetObject("ImageList2.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageList2.TransparentColor = System.Drawing.Color.Transparent
        Me.ImageList2.Images.SetKeyName(0, "5PixelLeft.png")
        Me.ImageList2.Images.SetKeyName(1, "1PixelLeft.png")
        Me.ImageList2.Images.SetKeyName(2, "2PixelLeft.png")
        Me.ImageList2.Images.SetKeyName(3, "3PixelLeft.png")
        Me.ImageList2.Images.SetKeyName(4, "3PixelLeft_blau.png")
        Me.ImageList2.Images.SetKeyName(5, "Formel.ico")
        '
        'Timer1
        '
        Me.Timer1.Interval = 320
        '
        'GridCellBorder1
        '
        Me.GridCellBorder1.BorderSide = dalneVia.eCellBorderSide.Bottom
        Me.GridCellBorder1.Color = System.Drawing.SystemColors.WindowFrame
        '
        'ImageListSchalter
        '
        Me.ImageListSchalter.ImageStream = CType(resources.GetObject("ImageListSchalter.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageListSchalter.TransparentColor = System.Drawing.Color.Transparent
        Me.ImageListSchalter.Images.SetKeyName(0, "Schalter1.png")
        Me.ImageListSchalter.Images.SetKeyName(1, "Schalter2.png")
        '
        'Timer2
        '
        Me.Timer2.Interval = 2000
        '
        'GridRow3
        '
        Me.GridRow3.CellGradientRowMode = False
        Me.GridRow3.Name = "GridRow3"
        '
        'GridCol3
        '
        Me.GridCol3.Name = "GridCol3"
        '
        'GridRow4
        '
        Me.GridRow4.CellGradientRowMode = False
        Me.GridRow4.Name = "GridRow4"
        '
        'GridCellBorder2
        '
        Me.GridCellBorder2.BorderSide = dalneVia.eCellBorderSide.Bottom
        Me.GridCellBorder2.Color = System.Drawing.SystemColors.WindowFrame
        '
        'GridCol4
        '
        Me.GridCol4.Name = "GridCol4"
        '
        'GridCol6
        '
        Me.GridCol6.Name = "GridCol6"
        '
        'GridCol5
        '
        Me.GridCol5.Name = "GridCol5"
        '
        'ToolTip1
        '
        Me.ToolTip1.AutoPopDelay = 25000
        Me.ToolTip1.InitialDelay = 500
        Me.ToolTip1.IsBalloon = True
        Me.ToolTip1.ReshowDelay = 100
        '
        'OpenFileDialog1
        '
        Me.OpenFileDialog1.FileName = "OpenFileDialog1"
        '
        'Label4
        '
        Me.Label4.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label4.AutoSize = True
        Me.Label4.BackColor = System.Drawing.Color.Transparent
        Me.Label4.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.ForeColor = System.Drawing.Color.DarkGray
        Me.Label4.Location = New System.Drawing.Point(1003, 749)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(415, 25)
        Me.Label4.TabIndex = 76
        Me.Label4.Text = "Rentetix DALTETEC Betriebstagebuch NG"
        '
        'frmBericht
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1443, 807)
        Me.Controls.Add(Me.SplitContainer1)
        Me.Controls.Add(Me.Label4)
        Me.DoubleBuffered = True
        Me.KeyPreview = True
        Me.Name = "frmBericht"
        Me.Text = "Bericht"
        Me.SplitContainer1.Panel1.ResumeLayout(False)
        Me.SplitContainer1.Panel2.ResumeLayout(False)
        Me.SplitContainer1.Panel2.PerformLayout()
        Me.SplitContainer1.ResumeLayout(False)
        Me.SplitContainer3.Panel1.ResumeLayout(False)
        Me.SplitContainer3.Panel2.ResumeLayout(False)
        Me.SplitContainer3.ResumeLayout(False)
        Me.GBMonat.ResumeLayout(False)
        Me.SplitContainer7MB.Panel1.ResumeLayout(False)
        Me.SplitContainer7MB.Panel1.PerformLayout()
        Me.SplitContainer7MB.Panel2.ResumeLayout(False)
        Me.SplitContainer7MB.Panel2.PerformLayout()
        Me.SplitContainer7MB.ResumeLayout(False)
        Me.GroupBox22.ResumeLayout(False)
        Me.GroupBox22.PerformLayout()
        CType(Me.udMonat, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ToolStrip1.ResumeLayout(False)
        Me.ToolStrip1.PerformLayout()
        CType(Me.PictureBox22, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox24, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel3.ResumeLayout(False)
        CType(Me.PictureBox8, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox6, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox5, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox7, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GBJahr.ResumeLayout(False)
        Me.SplitContainer7JB.Panel1.ResumeLayout(False)
        Me.SplitContainer7JB.Panel1.PerformLayout()
        Me.SplitContainer7JB.Panel2.ResumeLayout(False)
        Me.SplitContainer7JB.ResumeLayout(False)
        CType(Me.udJahr, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox23.ResumeLayout(False)
        Me.GroupBox4.ResumeLayout(False)
        Me.GroupBox4.PerformLayout()
        CType(Me.udJBZfMitVorjahr, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel4.ResumeLayout(False)
        CType(Me.PictureBox11, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox12, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox9, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox10, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GBTag.ResumeLayout(False)
        Me.SplitContainer7TB.Panel1.ResumeLayout(False)
        Me.SplitContainer7TB.Panel1.PerformLayout()
        Me.SplitContainer7TB.Panel2.ResumeLayout(False)
        Me.SplitContainer7TB.Panel2.PerformLayout()
        Me.SplitContainer7TB.ResumeLayout(False)
        Me.GroupBox25.ResumeLayout(False)
        Me.Panel7.ResumeLayout(False)
        CType(Me.PictureBox13, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox14, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox15, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox16, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainer2.Panel1.ResumeLayout(False)
        Me.SplitContainer2.Panel1.PerformLayout()
        Me.SplitContainer2.Panel2.ResumeLayout(False)
        Me.SplitContainer2.ResumeLayout(False)
        CType(Me.pbMB_oben, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox3, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ContextMenuStrip1.ResumeLayout(False)
        CType(Me.PictureBox19, System.ComponentModel.ISupportInitialize).EndInit()
        Me.PanMoBeErstellen.ResumeLayout(False)
        Me.PanMoBeÜberschrift.ResumeLayout(False)
        Me.PanMoBeÜberschrift.PerformLayout()
        Me.SplitContainer6.Panel1.ResumeLayout(False)
        Me.SplitContainer6.Panel2.ResumeLayout(False)
        Me.SplitContainer6.ResumeLayout(False)
        Me.GroupBox17.ResumeLayout(False)
        Me.GroupBox17.PerformLayout()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.panAenderungen.ResumeLayout(False)
        Me.panAenderungen.PerformLayout()
        CType(Me.PictureBox17, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabControl1.ResumeLayout(False)
        Me.TabPage1.ResumeLayout(False)
        Me.gbVerkaufteTrinkwassermenge.ResumeLayout(False)
        Me.gbVerkaufteTrinkwassermenge.PerformLayout()
        Me.GroupBox5.ResumeLayout(False)
        Me.GroupBox5.PerformLayout()
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox3.PerformLayout()
        Me.TabPage2.ResumeLayout(False)
        Me.TabPage3.ResumeLayout(False)
        Me.TabPage3.PerformLayout()
        Me.TabPage4.ResumeLayout(False)
        Me.TabPage5.ResumeLayout(False)
        Me.TabPage5.PerformLayout()
        Me.TabPage11.ResumeLayout(False)
        Me.TabControl3.ResumeLayout(False)
        Me.TabDaBay.ResumeLayout(False)
        Me.TabDaBay.PerformLayout()
        Me.tabSachsenAnhalt.ResumeLayout(False)
        Me.tabSachsenAnhalt.PerformLayout()
        Me.TabPage6.ResumeLayout(False)
        Me.TabPage6.PerformLayout()
        Me.StatusStrip1.ResumeLayout(False)
        Me.StatusStrip1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
End Class
