Partial Class frmMain
    Inherits System.Windows.Forms.Form

    'Hinweis: Die folgende Prozedur ist für den Windows Form-Designer erforderlich.
    'Das Bearbeiten ist mit dem Windows Form-Designer möglich.  
    'Das Bearbeiten mit dem Code-Editor ist nicht möglich.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmMain))
        Me.cbDemoTyp = New System.Windows.Forms.ComboBox()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.LinkLabel2 = New System.Windows.Forms.LinkLabel()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.btDemoStart = New System.Windows.Forms.Button()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.ToolStripButton1 = New System.Windows.Forms.ToolStripButton()
        Me.cbMainAnlage = New System.Windows.Forms.ToolStripComboBox()
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripButton4 = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripButton8 = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripButton5 = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripButton2 = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator4 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripButton7 = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripButton6 = New System.Windows.Forms.ToolStripButton()
        Me.ToolStrip1 = New System.Windows.Forms.ToolStrip()
        Me.ToolStripButton3 = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripButtonArchiv = New System.Windows.Forms.ToolStripButton()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.cbSprachAuswahl = New System.Windows.Forms.ComboBox()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.btMenu_Auswertung = New System.Windows.Forms.Button()
        Me.btMenu_Extras = New System.Windows.Forms.Button()
        Me.btMenu_Einstellungen = New System.Windows.Forms.Button()
        Me.btMenu_Berichte = New System.Windows.Forms.Button()
        Me.btMenu_Beenden = New System.Windows.Forms.Button()
        Me.btMenu_Drucken = New System.Windows.Forms.Button()
        Me.btMenu_Hilfe = New System.Windows.Forms.Button()
        Me.Button3 = New System.Windows.Forms.Button()
        Me.btMenu_Archiv = New System.Windows.Forms.Button()
        Me.lbBrandZ1 = New System.Windows.Forms.Label()
        Me.lbBrandZ2 = New System.Windows.Forms.Label()
        Me.pbBrandLogo = New System.Windows.Forms.PictureBox()
        Me.lbBrandZ3 = New System.Windows.Forms.Label()
        Me.PanelBrand = New System.Windows.Forms.Panel()
        Me.lbBrandZ4 = New System.Windows.Forms.Label()
        Me.TimerInfo = New System.Windows.Forms.Timer(Me.components)
        Me.pnStartMenu = New System.Windows.Forms.Panel()
        Me.LLSB = New System.Windows.Forms.LinkLabel()
        Me.LLWaka = New System.Windows.Forms.LinkLabel()
        Me.LLAufgabenplaner = New System.Windows.Forms.LinkLabel()
        Me.LLLogbuch = New System.Windows.Forms.LinkLabel()
        Me.LLDatenbankService = New System.Windows.Forms.LinkLabel()
        Me.LLizenzierung = New System.Windows.Forms.LinkLabel()
        Me.LLOptionen = New System.Windows.Forms.LinkLabel()
        Me.LLPflegenummer = New System.Windows.Forms.LinkLabel()
        Me.LLWeitereBerichte = New System.Windows.Forms.LinkLabel()
        Me.LLJahresbericht = New System.Windows.Forms.LinkLabel()
        Me.LLMonatsbericht = New System.Windows.Forms.LinkLabel()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.lbPflegenummer = New System.Windows.Forms.Label()
        Me.btDALTETECService = New System.Windows.Forms.Button()
        Me.txBetriebstagebuchTyp = New System.Windows.Forms.TextBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.lbBTBVersionAufMainSeite = New System.Windows.Forms.Label()
        Me.lbLaufzeitAufMainSeite = New System.Windows.Forms.Label()
        Me.PBinfoVoll = New System.Windows.Forms.PictureBox()
        Me.PBinfoLeer = New System.Windows.Forms.PictureBox()
        Me.LLTagesbericht = New System.Windows.Forms.LinkLabel()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.cbMenuSeite = New System.Windows.Forms.ComboBox()
        Me.pnStart = New System.Windows.Forms.Panel()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.pnOben = New System.Windows.Forms.Panel()
        Me.TimerHauptMenu = New System.Windows.Forms.Timer(Me.components)
        Me.TimerSeitenMenüStartverz = New System.Windows.Forms.Timer(Me.components)
        Me.lbSeitenMenuInfo = New System.Windows.Forms.Label()
        Me.TimerSeitenMenüEinblenden = New System.Windows.Forms.Timer(Me.components)
        Me.PBEinstellungenFarbe = New System.Windows.Forms.PictureBox()
        Me.PBBerichteFarbe = New System.Windows.Forms.PictureBox()
        Me.PBExtrasFarbe = New System.Windows.Forms.PictureBox()
        Me.PBAuswertungFarbe = New System.Windows.Forms.PictureBox()
        Me.PBInfoVollFarbe = New System.Windows.Forms.PictureBox()
        Me.PBInfoLeerFarbe = New System.Windows.Forms.PictureBox()
        Me.PBExitFarbe = New System.Windows.Forms.PictureBox()
        Me.PBDruckerFarbe = New System.Windows.Forms.PictureBox()
        Me.PBAuswertungSW = New System.Windows.Forms.PictureBox()
        Me.PBExtrasSW = New System.Windows.Forms.PictureBox()
        Me.PBBerichteSW = New System.Windows.Forms.PictureBox()
        Me.PBEinstellungenSW = New System.Windows.Forms.PictureBox()
        Me.PBDruckerSW = New System.Windows.Forms.PictureBox()
        Me.PBExitSW = New System.Windows.Forms.PictureBox()
        Me.PBInfoLeerSW = New System.Windows.Forms.PictureBox()
        Me.PBInfoVollSW = New System.Windows.Forms.PictureBox()
        Me.PBArchivSW = New System.Windows.Forms.PictureBox()
        Me.PBArchivFarbe = New System.Windows.Forms.PictureBox()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.GroupBox1.SuspendLayout()
        Me.ToolStrip1.SuspendLayout()
        CType(Me.pbBrandLogo, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.PanelBrand.SuspendLayout()
        Me.pnStartMenu.SuspendLayout()
        Me.Panel1.SuspendLayout()
        CType(Me.PBinfoVoll, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PBinfoLeer, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox2.SuspendLayout()
        Me.pnStart.SuspendLayout()
        CType(Me.PBEinstellungenFarbe, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PBBerichteFarbe, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PBExtrasFarbe, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PBAuswertungFarbe, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PBInfoVollFarbe, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PBInfoLeerFarbe, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PBExitFarbe, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PBDruckerFarbe, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PBAuswertungSW, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PBExtrasSW, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PBBerichteSW, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PBEinstellungenSW, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PBDruckerSW, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PBExitSW, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PBInfoLeerSW, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PBInfoVollSW, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PBArchivSW, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PBArchivFarbe, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'cbDemoTyp
        '
        Me.cbDemoTyp.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbDemoTyp.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cbDemoTyp.FormattingEnabled = True
        Me.cbDemoTyp.Location = New System.Drawing.Point(24, 280)
        Me.cbDemoTyp.Name = "cbDemoTyp"
        Me.cbDemoTyp.Size = New System.Drawing.Size(379, 24)
        Me.cbDemoTyp.TabIndex = 5
        '
        'GroupBox1
        '
        Me.GroupBox1.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.GroupBox1.BackColor = System.Drawing.Color.WhiteSmoke
        Me.GroupBox1.Controls.Add(Me.Label3)
        Me.GroupBox1.Controls.Add(Me.LinkLabel2)
        Me.GroupBox1.Controls.Add(Me.Label8)
        Me.GroupBox1.Controls.Add(Me.cbDemoTyp)
        Me.GroupBox1.Controls.Add(Me.btDemoStart)
        Me.GroupBox1.Controls.Add(Me.Label1)
        Me.GroupBox1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox1.ForeColor = System.Drawing.Color.Black
        Me.GroupBox1.Location = New System.Drawing.Point(529, 100)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(434, 367)
        Me.GroupBox1.TabIndex = 6
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "  Herzlich Willkommen  "
        Me.GroupBox1.Visible = False
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.ForeColor = System.Drawing.Color.WhiteSmoke
        Me.Label3.Location = New System.Drawing.Point(23, 327)
        Me.Label3.Name = "Label3"
        Me.Label3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label3.Size = New System.Drawing.Size(220, 13)
        Me.Label3.TabIndex = 42
        Me.Label3.Text = "Lernvideos finden Sie auf unserer Homepage"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'LinkLabel2
        '
        Me.LinkLabel2.AutoSize = True
        Me.LinkLabel2.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LinkLabel2.LinkColor = System.Drawing.Color.DodgerBlue
        Me.LinkLabel2.Location = New System.Drawing.Point(23, 341)
        Me.LinkLabel2.Name = "LinkLabel2"
        Me.LinkLabel2.Size = New System.Drawing.Size(147, 15)
        Me.LinkLabel2.TabIndex = 41
        Me.LinkLabel2.TabStop = True
        Me.LinkLabel2.Text = "www.hersteller.example"
        '
        'Label8
        '
        Me.Label8.BackColor = System.Drawing.Color.White
        Me.Label8.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label8.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Label8.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label8.ForeColor = System.Drawing.Color.Black
        Me.Label8.Location = New System.Drawing.Point(9, 29)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(414, 197)
        Me.Label8.TabIndex = 9
        Me.Label8.Text = resources.GetString("Label8.Text")
        '
        'btDemoStart
        '
        Me.btDemoStart.ForeColor = System.Drawing.Color.Black
        Me.btDemoStart.Image = CType(resources.GetObject("btDemoStart.Image"), System.Drawing.Image)
        Me.btDemoStart.Location = New System.Drawing.Point(249, 313)
        Me.btDemoStart.Name = "btDemoStart"
        Me.btDemoStart.Size = New System.Drawing.Size(155, 41)
        Me.btDemoStart.TabIndex = 8
        Me.btDemoStart.Text = "&Start"
        Me.btDemoStart.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btDemoStart.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.ToolTip1.SetToolTip(Me.btDemoStart, "Demoversion aktivieren")
        Me.btDemoStart.UseVisualStyleBackColor = True
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.ForeColor = System.Drawing.Color.Black
        Me.Label1.Location = New System.Drawing.Point(23, 245)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(363, 32)
        Me.Label1.TabIndex = 6
        Me.Label1.Text = "Welches Betriebstagebuch möchten Sie aktivieren?" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Bitte wählen Sie ..." & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10)
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.BackColor = System.Drawing.Color.DimGray
        Me.Label2.Cursor = System.Windows.Forms.Cursors.Hand
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.ForeColor = System.Drawing.Color.White
        Me.Label2.Location = New System.Drawing.Point(208, 52)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(130, 16)
        Me.Label2.TabIndex = 8
        Me.Label2.Text = "Betriebstagebuch"
        '
        'ToolStripButton1
        '
        Me.ToolStripButton1.BackColor = System.Drawing.Color.Transparent
        Me.ToolStripButton1.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.ToolStripButton1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ToolStripButton1.ForeColor = System.Drawing.Color.White
        Me.ToolStripButton1.Image = CType(resources.GetObject("ToolStripButton1.Image"), System.Drawing.Image)
        Me.ToolStripButton1.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.ToolStripButton1.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButton1.Margin = New System.Windows.Forms.Padding(1, 4, 4, 4)
        Me.ToolStripButton1.Name = "ToolStripButton1"
        Me.ToolStripButton1.Size = New System.Drawing.Size(105, 68)
        Me.ToolStripButton1.Text = "&Einstellungen"
        Me.ToolStripButton1.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        '
        'cbMainAnlage
        '
        Me.cbMainAnlage.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbMainAnlage.FlatStyle = System.Windows.Forms.FlatStyle.Standard
        Me.cbMainAnlage.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cbMainAnlage.Margin = New System.Windows.Forms.Padding(2, 0, 12, 4)
        Me.cbMainAnlage.Name = "cbMainAnlage"
        Me.cbMainAnlage.Size = New System.Drawing.Size(240, 72)
        Me.cbMainAnlage.Sorted = True
        '
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        Me.ToolStripSeparator2.Size = New System.Drawing.Size(6, 76)
        '
        'ToolStripButton4
        '
        Me.ToolStripButton4.BackColor = System.Drawing.Color.Transparent
        Me.ToolStripButton4.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.ToolStripButton4.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ToolStripButton4.ForeColor = System.Drawing.Color.White
        Me.ToolStripButton4.Image = CType(resources.GetObject("ToolStripButton4.Image"), System.Drawing.Image)
        Me.ToolStripButton4.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.ToolStripButton4.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButton4.Margin = New System.Windows.Forms.Padding(9, 4, 4, 4)
        Me.ToolStripButton4.Name = "ToolStripButton4"
        Me.ToolStripButton4.Padding = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.ToolStripButton4.Size = New System.Drawing.Size(73, 68)
        Me.ToolStripButton4.Text = "&Berichte"
        Me.ToolStripButton4.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        '
        'ToolStripButton8
        '
        Me.ToolStripButton8.BackColor = System.Drawing.Color.Transparent
        Me.ToolStripButton8.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.ToolStripButton8.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ToolStripButton8.ForeColor = System.Drawing.Color.White
        Me.ToolStripButton8.Image = CType(resources.GetObject("ToolStripButton8.Image"), System.Drawing.Image)
        Me.ToolStripButton8.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.ToolStripButton8.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButton8.Margin = New System.Windows.Forms.Padding(4)
        Me.ToolStripButton8.Name = "ToolStripButton8"
        Me.ToolStripButton8.Padding = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.ToolStripButton8.Size = New System.Drawing.Size(59, 68)
        Me.ToolStripButton8.Text = "E&xtras"
        Me.ToolStripButton8.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.ToolStripButton8.TextDirection = System.Windows.Forms.ToolStripTextDirection.Horizontal
        Me.ToolStripButton8.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        '
        'ToolStripButton5
        '
        Me.ToolStripButton5.BackColor = System.Drawing.Color.Transparent
        Me.ToolStripButton5.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.ToolStripButton5.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ToolStripButton5.ForeColor = System.Drawing.Color.White
        Me.ToolStripButton5.Image = CType(resources.GetObject("ToolStripButton5.Image"), System.Drawing.Image)
        Me.ToolStripButton5.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.ToolStripButton5.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButton5.Margin = New System.Windows.Forms.Padding(1, 4, 1, 4)
        Me.ToolStripButton5.Name = "ToolStripButton5"
        Me.ToolStripButton5.Padding = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.ToolStripButton5.Size = New System.Drawing.Size(95, 68)
        Me.ToolStripButton5.Text = "&Auswertung"
        Me.ToolStripButton5.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.ToolStripButton5.TextDirection = System.Windows.Forms.ToolStripTextDirection.Horizontal
        Me.ToolStripButton5.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        '
        'ToolStripButton2
        '
        Me.ToolStripButton2.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.ToolStripButton2.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ToolStripButton2.ForeColor = System.Drawing.Color.White
        Me.ToolStripButton2.Image = CType(resources.GetObject("ToolStripButton2.Image"), System.Drawing.Image)
        Me.ToolStripButton2.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.ToolStripButton2.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButton2.Margin = New System.Windows.Forms.Padding(12, 4, 12, 4)
        Me.ToolStripButton2.Name = "ToolStripButton2"
        Me.ToolStripButton2.Size = New System.Drawing.Size(74, 68)
        Me.ToolStripButton2.Text = "Beenden"
        Me.ToolStripButton2.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.ToolStripButton2.ToolTipText = "Betriebstagebuch beenden"
        '
        'ToolStripSeparator4
        '
        Me.ToolStripSeparator4.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.ToolStripSeparator4.Name = "ToolStripSeparator4"
        Me.ToolStripSeparator4.Padding = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.ToolStripSeparator4.Size = New System.Drawing.Size(6, 76)
        '
        'ToolStripButton7
        '
        Me.ToolStripButton7.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.ToolStripButton7.BackColor = System.Drawing.Color.Transparent
        Me.ToolStripButton7.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.ToolStripButton7.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ToolStripButton7.ForeColor = System.Drawing.Color.White
        Me.ToolStripButton7.Image = CType(resources.GetObject("ToolStripButton7.Image"), System.Drawing.Image)
        Me.ToolStripButton7.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.ToolStripButton7.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButton7.Margin = New System.Windows.Forms.Padding(4)
        Me.ToolStripButton7.Name = "ToolStripButton7"
        Me.ToolStripButton7.Padding = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.ToolStripButton7.Size = New System.Drawing.Size(86, 68)
        Me.ToolStripButton7.Text = "&Info - Hilfe"
        Me.ToolStripButton7.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.ToolStripButton7.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.ToolStripButton7.ToolTipText = "--  Programmhilfe  --" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Graues Symbol = Keine neuen Informationen" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Weißes Symbol = Es gibt neue" & _
            " Informationen"
        '
        'ToolStripButton6
        '
        Me.ToolStripButton6.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.ToolStripButton6.BackColor = System.Drawing.Color.Transparent
        Me.ToolStripButton6.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ToolStripButton6.ForeColor = System.Drawing.Color.White
        Me.ToolStripButton6.Image = CType(resources.GetObject("ToolStripButton6.Image"), System.Drawing.Image)
        Me.ToolStripButton6.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.ToolStripButton6.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButton6.Margin = New System.Windows.Forms.Padding(8, 4, 12, 4)
        Me.ToolStripButton6.Name = "ToolStripButton6"
        Me.ToolStripButton6.Padding = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.ToolStripButton6.Size = New System.Drawing.Size(73, 68)
        Me.ToolStripButton6.Text = "&Drucken"
        Me.ToolStripButton6.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        '
        'ToolStrip1
        '
        Me.ToolStrip1.BackColor = System.Drawing.Color.DimGray
        Me.ToolStrip1.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.ToolStrip1.ImageScalingSize = New System.Drawing.Size(48, 48)
        Me.ToolStrip1.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.ToolStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripButton3, Me.ToolStripButton1, Me.cbMainAnlage, Me.ToolStripSeparator2, Me.ToolStripButton4, Me.ToolStripButton8, Me.ToolStripButton5, Me.ToolStripSeparator4, Me.ToolStripButton2, Me.ToolStripButton7, Me.ToolStripButtonArchiv, Me.ToolStripButton6})
        Me.ToolStrip1.Location = New System.Drawing.Point(0, 0)
        Me.ToolStrip1.Name = "ToolStrip1"
        Me.ToolStrip1.Padding = New System.Windows.Forms.Padding(0)
        Me.ToolStrip1.RenderMode = System.Windows.Forms.ToolStripRenderMode.Professional
        Me.ToolStrip1.Size = New System.Drawing.Size(1443, 76)
        Me.ToolStrip1.TabIndex = 3
        Me.ToolStrip1.Text = "ToolStrip1"
        '
        'ToolStripButton3
        '
        Me.ToolStripButton3.AutoSize = False
        Me.ToolStripButton3.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripButton3.Image = CType(resources.GetObject("ToolStripButton3.Image"), System.Drawing.Image)
        Me.ToolStripButton3.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButton3.Name = "ToolStripButton3"
        Me.ToolStripButton3.Size = New System.Drawing.Size(35, 67)
        Me.ToolStripButton3.Text = "M"
        Me.ToolStripButton3.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.ToolStripButton3.ToolTipText = "Menü links anzeigen"
        '
        'ToolStripButtonArchiv
        '
        Me.ToolStripButtonArchiv.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.ToolStripButtonArchiv.BackColor = System.Drawing.Color.Transparent
        Me.ToolStripButtonArchiv.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ToolStripButtonArchiv.ForeColor = System.Drawing.Color.White
        Me.ToolStripButtonArchiv.Image = CType(resources.GetObject("ToolStripButtonArchiv.Image"), System.Drawing.Image)
        Me.ToolStripButtonArchiv.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.ToolStripButtonArchiv.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButtonArchiv.Margin = New System.Windows.Forms.Padding(4)
        Me.ToolStripButtonArchiv.Name = "ToolStripButtonArchiv"
        Me.ToolStripButtonArchiv.Padding = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.ToolStripButtonArchiv.Size = New System.Drawing.Size(59, 68)
        Me.ToolStripButtonArchiv.Text = "&Archiv"
        Me.ToolStripButtonArchiv.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.ToolStripButtonArchiv.ToolTipText = "Speicherort für Ihre Dokumente  (PDF, Excel usw.)" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Pfadänderung in den (Einstellungen,Sonstiges,Menü]"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.ForeColor = System.Drawing.Color.WhiteSmoke
        Me.Label5.Location = New System.Drawing.Point(12, 96)
        Me.Label5.Name = "Label5"
        Me.Label5.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label5.Size = New System.Drawing.Size(118, 15)
        Me.Label5.TabIndex = 23
        Me.Label5.Text = "Sprache / Language"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Label5.Visible = False
        '
        'cbSprachAuswahl
        '
        Me.cbSprachAuswahl.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbSprachAuswahl.FormattingEnabled = True
        Me.cbSprachAuswahl.Location = New System.Drawing.Point(14, 114)
        Me.cbSprachAuswahl.Name = "cbSprachAuswahl"
        Me.cbSprachAuswahl.Size = New System.Drawing.Size(124, 21)
        Me.cbSprachAuswahl.TabIndex = 22
        Me.cbSprachAuswahl.Visible = False
        '
        'btMenu_Auswertung
        '
        Me.btMenu_Auswertung.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.btMenu_Auswertung.BackColor = System.Drawing.Color.DimGray
        Me.btMenu_Auswertung.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.btMenu_Auswertung.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btMenu_Auswertung.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btMenu_Auswertung.ForeColor = System.Drawing.Color.White
        Me.btMenu_Auswertung.Image = CType(resources.GetObject("btMenu_Auswertung.Image"), System.Drawing.Image)
        Me.btMenu_Auswertung.Location = New System.Drawing.Point(234, 193)
        Me.btMenu_Auswertung.Name = "btMenu_Auswertung"
        Me.btMenu_Auswertung.Size = New System.Drawing.Size(100, 80)
        Me.btMenu_Auswertung.TabIndex = 34
        Me.btMenu_Auswertung.Text = "&Auswertung"
        Me.btMenu_Auswertung.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.ToolTip1.SetToolTip(Me.btMenu_Auswertung, "Modul Auswertung")
        Me.btMenu_Auswertung.UseVisualStyleBackColor = False
        '
        'btMenu_Extras
        '
        Me.btMenu_Extras.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.btMenu_Extras.BackColor = System.Drawing.Color.DimGray
        Me.btMenu_Extras.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.btMenu_Extras.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btMenu_Extras.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btMenu_Extras.ForeColor = System.Drawing.Color.White
        Me.btMenu_Extras.Image = CType(resources.GetObject("btMenu_Extras.Image"), System.Drawing.Image)
        Me.btMenu_Extras.Location = New System.Drawing.Point(118, 193)
        Me.btMenu_Extras.Name = "btMenu_Extras"
        Me.btMenu_Extras.Size = New System.Drawing.Size(100, 80)
        Me.btMenu_Extras.TabIndex = 32
        Me.btMenu_Extras.Text = "&Extras"
        Me.btMenu_Extras.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.ToolTip1.SetToolTip(Me.btMenu_Extras, "Modul Extras")
        Me.btMenu_Extras.UseVisualStyleBackColor = False
        '
        'btMenu_Einstellungen
        '
        Me.btMenu_Einstellungen.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btMenu_Einstellungen.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.btMenu_Einstellungen.BackColor = System.Drawing.Color.DimGray
        Me.btMenu_Einstellungen.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.btMenu_Einstellungen.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btMenu_Einstellungen.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btMenu_Einstellungen.ForeColor = System.Drawing.Color.White
        Me.btMenu_Einstellungen.Image = CType(resources.GetObject("btMenu_Einstellungen.Image"), System.Drawing.Image)
        Me.btMenu_Einstellungen.Location = New System.Drawing.Point(2, 396)
        Me.btMenu_Einstellungen.Name = "btMenu_Einstellungen"
        Me.btMenu_Einstellungen.Size = New System.Drawing.Size(100, 80)
        Me.btMenu_Einstellungen.TabIndex = 33
        Me.btMenu_Einstellungen.TabStop = False
        Me.btMenu_Einstellungen.Text = "&Einstellungen"
        Me.btMenu_Einstellungen.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.ToolTip1.SetToolTip(Me.btMenu_Einstellungen, "Programm" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Einstellungen")
        Me.btMenu_Einstellungen.UseVisualStyleBackColor = False
        '
        'btMenu_Berichte
        '
        Me.btMenu_Berichte.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.btMenu_Berichte.BackColor = System.Drawing.Color.DimGray
        Me.btMenu_Berichte.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.btMenu_Berichte.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btMenu_Berichte.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btMenu_Berichte.ForeColor = System.Drawing.Color.White
        Me.btMenu_Berichte.Image = CType(resources.GetObject("btMenu_Berichte.Image"), System.Drawing.Image)
        Me.btMenu_Berichte.Location = New System.Drawing.Point(2, 193)
        Me.btMenu_Berichte.Name = "btMenu_Berichte"
        Me.btMenu_Berichte.Size = New System.Drawing.Size(100, 80)
        Me.btMenu_Berichte.TabIndex = 3
        Me.btMenu_Berichte.Text = "&Berichte"
        Me.btMenu_Berichte.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.ToolTip1.SetToolTip(Me.btMenu_Berichte, "Modul Berichte")
        Me.btMenu_Berichte.UseVisualStyleBackColor = False
        '
        'btMenu_Beenden
        '
        Me.btMenu_Beenden.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.btMenu_Beenden.BackColor = System.Drawing.Color.DimGray
        Me.btMenu_Beenden.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.btMenu_Beenden.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btMenu_Beenden.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btMenu_Beenden.ForeColor = System.Drawing.Color.White
        Me.btMenu_Beenden.Image = CType(resources.GetObject("btMenu_Beenden.Image"), System.Drawing.Image)
        Me.btMenu_Beenden.Location = New System.Drawing.Point(234, 98)
        Me.btMenu_Beenden.Name = "btMenu_Beenden"
        Me.btMenu_Beenden.Size = New System.Drawing.Size(100, 80)
        Me.btMenu_Beenden.TabIndex = 3
        Me.btMenu_Beenden.Text = "&Beenden"
        Me.btMenu_Beenden.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.ToolTip1.SetToolTip(Me.btMenu_Beenden, "Programm " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "beenden")
        Me.btMenu_Beenden.UseVisualStyleBackColor = False
        '
        'btMenu_Drucken
        '
        Me.btMenu_Drucken.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.btMenu_Drucken.BackColor = System.Drawing.Color.DimGray
        Me.btMenu_Drucken.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.btMenu_Drucken.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btMenu_Drucken.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btMenu_Drucken.ForeColor = System.Drawing.Color.White
        Me.btMenu_Drucken.Image = CType(resources.GetObject("btMenu_Drucken.Image"), System.Drawing.Image)
        Me.btMenu_Drucken.Location = New System.Drawing.Point(2, 98)
        Me.btMenu_Drucken.Name = "btMenu_Drucken"
        Me.btMenu_Drucken.Size = New System.Drawing.Size(100, 80)
        Me.btMenu_Drucken.TabIndex = 1
        Me.btMenu_Drucken.Text = "&Drucken"
        Me.btMenu_Drucken.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.ToolTip1.SetToolTip(Me.btMenu_Drucken, "Druckt das aktive Dokument")
        Me.btMenu_Drucken.UseVisualStyleBackColor = False
        '
        'btMenu_Hilfe
        '
        Me.btMenu_Hilfe.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btMenu_Hilfe.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.btMenu_Hilfe.BackColor = System.Drawing.Color.DimGray
        Me.btMenu_Hilfe.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.btMenu_Hilfe.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btMenu_Hilfe.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btMenu_Hilfe.ForeColor = System.Drawing.Color.White
        Me.btMenu_Hilfe.Image = CType(resources.GetObject("btMenu_Hilfe.Image"), System.Drawing.Image)
        Me.btMenu_Hilfe.Location = New System.Drawing.Point(234, 396)
        Me.btMenu_Hilfe.Name = "btMenu_Hilfe"
        Me.btMenu_Hilfe.Size = New System.Drawing.Size(100, 80)
        Me.btMenu_Hilfe.TabIndex = 2
        Me.btMenu_Hilfe.TabStop = False
        Me.btMenu_Hilfe.Text = "&Info - Hilfe"
        Me.btMenu_Hilfe.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.ToolTip1.SetToolTip(Me.btMenu_Hilfe, "--  Programmhilfe  --" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Graues Symbol = Keine neuen In" & _
                "formationen" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Weißes Symbol = Es gibt neue Informationen")
        Me.btMenu_Hilfe.UseVisualStyleBackColor = False
        '
        'Button3
        '
        Me.Button3.BackColor = System.Drawing.Color.DimGray
        Me.Button3.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.Button3.Cursor = System.Windows.Forms.Cursors.Hand
        Me.Button3.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button3.ForeColor = System.Drawing.Color.White
        Me.Button3.Image = CType(resources.GetObject("Button3.Image"), System.Drawing.Image)
        Me.Button3.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.Button3.Location = New System.Drawing.Point(3, 36)
        Me.Button3.Name = "Button3"
        Me.Button3.Size = New System.Drawing.Size(50, 49)
        Me.Button3.TabIndex = 88
        Me.Button3.TabStop = False
        Me.Button3.Text = "Menü"
        Me.Button3.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.ToolTip1.SetToolTip(Me.Button3, "Menü oben anzeigen")
        Me.Button3.UseVisualStyleBackColor = False
        '
        'btMenu_Archiv
        '
        Me.btMenu_Archiv.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.btMenu_Archiv.BackColor = System.Drawing.Color.DimGray
        Me.btMenu_Archiv.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.btMenu_Archiv.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btMenu_Archiv.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btMenu_Archiv.ForeColor = System.Drawing.Color.White
        Me.btMenu_Archiv.Image = CType(resources.GetObject("btMenu_Archiv.Image"), System.Drawing.Image)
        Me.btMenu_Archiv.Location = New System.Drawing.Point(118, 98)
        Me.btMenu_Archiv.Name = "btMenu_Archiv"
        Me.btMenu_Archiv.Size = New System.Drawing.Size(100, 80)
        Me.btMenu_Archiv.TabIndex = 93
        Me.btMenu_Archiv.Text = "&Archiv"
        Me.btMenu_Archiv.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.ToolTip1.SetToolTip(Me.btMenu_Archiv, "Speicherort für Dokumente  (PDF, Excel usw.)" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "C:\Rentetix\Archiv")
        Me.btMenu_Archiv.UseVisualStyleBackColor = False
        '
        'lbBrandZ1
        '
        Me.lbBrandZ1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lbBrandZ1.AutoSize = True
        Me.lbBrandZ1.BackColor = System.Drawing.Color.Transparent
        Me.lbBrandZ1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbBrandZ1.ForeColor = System.Drawing.Color.White
        Me.lbBrandZ1.Location = New System.Drawing.Point(106, 4)
        Me.lbBrandZ1.Name = "lbBrandZ1"
        Me.lbBrandZ1.Size = New System.Drawing.Size(51, 16)
        Me.lbBrandZ1.TabIndex = 25
        Me.lbBrandZ1.Text = "Zeile1"
        Me.lbBrandZ1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lbBrandZ2
        '
        Me.lbBrandZ2.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lbBrandZ2.AutoSize = True
        Me.lbBrandZ2.BackColor = System.Drawing.Color.Transparent
        Me.lbBrandZ2.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbBrandZ2.ForeColor = System.Drawing.Color.White
        Me.lbBrandZ2.Location = New System.Drawing.Point(106, 20)
        Me.lbBrandZ2.Name = "lbBrandZ2"
        Me.lbBrandZ2.Size = New System.Drawing.Size(51, 16)
        Me.lbBrandZ2.TabIndex = 26
        Me.lbBrandZ2.Text = "Zeile2"
        Me.lbBrandZ2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'pbBrandLogo
        '
        Me.pbBrandLogo.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.pbBrandLogo.Location = New System.Drawing.Point(0, 1)
        Me.pbBrandLogo.Name = "pbBrandLogo"
        Me.pbBrandLogo.Size = New System.Drawing.Size(107, 65)
        Me.pbBrandLogo.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.pbBrandLogo.TabIndex = 27
        Me.pbBrandLogo.TabStop = False
        '
        'lbBrandZ3
        '
        Me.lbBrandZ3.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lbBrandZ3.AutoSize = True
        Me.lbBrandZ3.BackColor = System.Drawing.Color.Transparent
        Me.lbBrandZ3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbBrandZ3.ForeColor = System.Drawing.Color.WhiteSmoke
        Me.lbBrandZ3.Location = New System.Drawing.Point(106, 39)
        Me.lbBrandZ3.Name = "lbBrandZ3"
        Me.lbBrandZ3.Size = New System.Drawing.Size(36, 13)
        Me.lbBrandZ3.TabIndex = 28
        Me.lbBrandZ3.Text = "Zeile3"
        Me.lbBrandZ3.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'PanelBrand
        '
        Me.PanelBrand.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.PanelBrand.BackColor = System.Drawing.Color.DimGray
        Me.PanelBrand.Controls.Add(Me.pbBrandLogo)
        Me.PanelBrand.Controls.Add(Me.lbBrandZ4)
        Me.PanelBrand.Controls.Add(Me.lbBrandZ3)
        Me.PanelBrand.Controls.Add(Me.lbBrandZ1)
        Me.PanelBrand.Controls.Add(Me.lbBrandZ2)
        Me.PanelBrand.Location = New System.Drawing.Point(701, 2)
        Me.PanelBrand.Name = "PanelBrand"
        Me.PanelBrand.Size = New System.Drawing.Size(369, 67)
        Me.PanelBrand.TabIndex = 29
        Me.PanelBrand.Visible = False
        '
        'lbBrandZ4
        '
        Me.lbBrandZ4.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lbBrandZ4.AutoSize = True
        Me.lbBrandZ4.BackColor = System.Drawing.Color.Transparent
        Me.lbBrandZ4.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbBrandZ4.ForeColor = System.Drawing.Color.WhiteSmoke
        Me.lbBrandZ4.Location = New System.Drawing.Point(106, 53)
        Me.lbBrandZ4.Name = "lbBrandZ4"
        Me.lbBrandZ4.Size = New System.Drawing.Size(36, 13)
        Me.lbBrandZ4.TabIndex = 29
        Me.lbBrandZ4.Text = "Zeile4"
        Me.lbBrandZ4.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'TimerInfo
        '
        Me.TimerInfo.Interval = 3000
        '
        'pnStartMenu
        '
        Me.pnStartMenu.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.pnStartMenu.BackColor = System.Drawing.Color.SlateGray
        Me.pnStartMenu.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.pnStartMenu.Controls.Add(Me.btMenu_Archiv)
        Me.pnStartMenu.Controls.Add(Me.LLSB)
        Me.pnStartMenu.Controls.Add(Me.LLWaka)
        Me.pnStartMenu.Controls.Add(Me.LLAufgabenplaner)
        Me.pnStartMenu.Controls.Add(Me.LLLogbuch)
        Me.pnStartMenu.Controls.Add(Me.Button3)
        Me.pnStartMenu.Controls.Add(Me.LLDatenbankService)
        Me.pnStartMenu.Controls.Add(Me.LLizenzierung)
        Me.pnStartMenu.Controls.Add(Me.LLOptionen)
        Me.pnStartMenu.Controls.Add(Me.LLPflegenummer)
        Me.pnStartMenu.Controls.Add(Me.LLWeitereBerichte)
        Me.pnStartMenu.Controls.Add(Me.btMenu_Auswertung)
        Me.pnStartMenu.Controls.Add(Me.LLJahresbericht)
        Me.pnStartMenu.Controls.Add(Me.btMenu_Extras)
        Me.pnStartMenu.Controls.Add(Me.LLMonatsbericht)
        Me.pnStartMenu.Controls.Add(Me.Panel1)
        Me.pnStartMenu.Controls.Add(Me.btMenu_Einstellungen)
        Me.pnStartMenu.Controls.Add(Me.LLTagesbericht)
        Me.pnStartMenu.Controls.Add(Me.Label11)
        Me.pnStartMenu.Controls.Add(Me.btMenu_Berichte)
        Me.pnStartMenu.Controls.Add(Me.btMenu_Beenden)
        Me.pnStartMenu.Controls.Add(Me.btMenu_Drucken)
        Me.pnStartMenu.Controls.Add(Me.btMenu_Hilfe)
        Me.pnStartMenu.Controls.Add(Me.GroupBox2)
        Me.pnStartMenu.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.pnStartMenu.Location = New System.Drawing.Point(13, 78)
        Me.pnStartMenu.Name = "pnStartMenu"
        Me.pnStartMenu.Size = New System.Drawing.Size(365, 578)
        Me.pnStartMenu.TabIndex = 32
        Me.pnStartMenu.Visible = False
        '
        'LLSB
        '
        Me.LLSB.AutoSize = True
        Me.LLSB.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LLSB.LinkColor = System.Drawing.Color.White
        Me.LLSB.Location = New System.Drawing.Point(121, 339)
        Me.LLSB.Name = "LLSB"
        Me.LLSB.Size = New System.Drawing.Size(111, 16)
        Me.LLSB.TabIndex = 92
        Me.LLSB.TabStop = True
        Me.LLSB.Text = "Sonderbauwerke"
        '
        'LLWaka
        '
        Me.LLWaka.AutoSize = True
        Me.LLWaka.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LLWaka.LinkColor = System.Drawing.Color.White
        Me.LLWaka.Location = New System.Drawing.Point(121, 318)
        Me.LLWaka.Name = "LLWaka"
        Me.LLWaka.Size = New System.Drawing.Size(98, 16)
        Me.LLWaka.TabIndex = 91
        Me.LLWaka.TabStop = True
        Me.LLWaka.Text = "Wartungskartei"
        '
        'LLAufgabenplaner
        '
        Me.LLAufgabenplaner.AutoSize = True
        Me.LLAufgabenplaner.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LLAufgabenplaner.LinkColor = System.Drawing.Color.White
        Me.LLAufgabenplaner.Location = New System.Drawing.Point(121, 297)
        Me.LLAufgabenplaner.Name = "LLAufgabenplaner"
        Me.LLAufgabenplaner.Size = New System.Drawing.Size(104, 16)
        Me.LLAufgabenplaner.TabIndex = 90
        Me.LLAufgabenplaner.TabStop = True
        Me.LLAufgabenplaner.Text = "Aufgabenplaner"
        '
        'LLLogbuch
        '
        Me.LLLogbuch.AutoSize = True
        Me.LLLogbuch.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LLLogbuch.LinkColor = System.Drawing.Color.White
        Me.LLLogbuch.Location = New System.Drawing.Point(121, 276)
        Me.LLLogbuch.Name = "LLLogbuch"
        Me.LLLogbuch.Size = New System.Drawing.Size(60, 16)
        Me.LLLogbuch.TabIndex = 89
        Me.LLLogbuch.TabStop = True
        Me.LLLogbuch.Text = "Logbuch"
        '
        'LLDatenbankService
        '
        Me.LLDatenbankService.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.LLDatenbankService.AutoSize = True
        Me.LLDatenbankService.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LLDatenbankService.LinkColor = System.Drawing.Color.White
        Me.LLDatenbankService.Location = New System.Drawing.Point(104, 456)
        Me.LLDatenbankService.Name = "LLDatenbankService"
        Me.LLDatenbankService.Size = New System.Drawing.Size(74, 16)
        Me.LLDatenbankService.TabIndex = 39
        Me.LLDatenbankService.TabStop = True
        Me.LLDatenbankService.Text = "Datenbank"
        '
        'LLizenzierung
        '
        Me.LLizenzierung.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.LLizenzierung.AutoSize = True
        Me.LLizenzierung.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LLizenzierung.LinkColor = System.Drawing.Color.White
        Me.LLizenzierung.Location = New System.Drawing.Point(104, 416)
        Me.LLizenzierung.Name = "LLizenzierung"
        Me.LLizenzierung.Size = New System.Drawing.Size(82, 16)
        Me.LLizenzierung.TabIndex = 38
        Me.LLizenzierung.TabStop = True
        Me.LLizenzierung.Text = "Lizenzierung"
        '
        'LLOptionen
        '
        Me.LLOptionen.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.LLOptionen.AutoSize = True
        Me.LLOptionen.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LLOptionen.LinkColor = System.Drawing.Color.White
        Me.LLOptionen.Location = New System.Drawing.Point(104, 396)
        Me.LLOptionen.Name = "LLOptionen"
        Me.LLOptionen.Size = New System.Drawing.Size(62, 16)
        Me.LLOptionen.TabIndex = 37
        Me.LLOptionen.TabStop = True
        Me.LLOptionen.Text = "Optionen"
        '
        'LLPflegenummer
        '
        Me.LLPflegenummer.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.LLPflegenummer.AutoSize = True
        Me.LLPflegenummer.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LLPflegenummer.LinkColor = System.Drawing.Color.White
        Me.LLPflegenummer.Location = New System.Drawing.Point(104, 436)
        Me.LLPflegenummer.Name = "LLPflegenummer"
        Me.LLPflegenummer.Size = New System.Drawing.Size(95, 16)
        Me.LLPflegenummer.TabIndex = 36
        Me.LLPflegenummer.TabStop = True
        Me.LLPflegenummer.Text = "Pflegenummer"
        '
        'LLWeitereBerichte
        '
        Me.LLWeitereBerichte.AutoSize = True
        Me.LLWeitereBerichte.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LLWeitereBerichte.LinkColor = System.Drawing.Color.White
        Me.LLWeitereBerichte.Location = New System.Drawing.Point(4, 339)
        Me.LLWeitereBerichte.Name = "LLWeitereBerichte"
        Me.LLWeitereBerichte.Size = New System.Drawing.Size(107, 16)
        Me.LLWeitereBerichte.TabIndex = 7
        Me.LLWeitereBerichte.TabStop = True
        Me.LLWeitereBerichte.Text = "Weitere Berichte"
        '
        'LLJahresbericht
        '
        Me.LLJahresbericht.AutoSize = True
        Me.LLJahresbericht.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LLJahresbericht.LinkColor = System.Drawing.Color.White
        Me.LLJahresbericht.Location = New System.Drawing.Point(4, 318)
        Me.LLJahresbericht.Name = "LLJahresbericht"
        Me.LLJahresbericht.Size = New System.Drawing.Size(89, 16)
        Me.LLJahresbericht.TabIndex = 6
        Me.LLJahresbericht.TabStop = True
        Me.LLJahresbericht.Text = "Jahresbericht"
        '
        'LLMonatsbericht
        '
        Me.LLMonatsbericht.AutoSize = True
        Me.LLMonatsbericht.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LLMonatsbericht.LinkColor = System.Drawing.Color.White
        Me.LLMonatsbericht.Location = New System.Drawing.Point(4, 297)
        Me.LLMonatsbericht.Name = "LLMonatsbericht"
        Me.LLMonatsbericht.Size = New System.Drawing.Size(92, 16)
        Me.LLMonatsbericht.TabIndex = 5
        Me.LLMonatsbericht.TabStop = True
        Me.LLMonatsbericht.Text = "Monatsbericht"
        '
        'Panel1
        '
        Me.Panel1.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Panel1.BackColor = System.Drawing.Color.DimGray
        Me.Panel1.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Panel1.Controls.Add(Me.lbPflegenummer)
        Me.Panel1.Controls.Add(Me.btDALTETECService)
        Me.Panel1.Controls.Add(Me.txBetriebstagebuchTyp)
        Me.Panel1.Controls.Add(Me.Label4)
        Me.Panel1.Controls.Add(Me.lbBTBVersionAufMainSeite)
        Me.Panel1.Controls.Add(Me.lbLaufzeitAufMainSeite)
        Me.Panel1.Controls.Add(Me.PBinfoVoll)
        Me.Panel1.Controls.Add(Me.PBinfoLeer)
        Me.Panel1.Location = New System.Drawing.Point(-1, 495)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(368, 80)
        Me.Panel1.TabIndex = 16
        '
        'lbPflegenummer
        '
        Me.lbPflegenummer.AutoSize = True
        Me.lbPflegenummer.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbPflegenummer.ForeColor = System.Drawing.Color.WhiteSmoke
        Me.lbPflegenummer.Location = New System.Drawing.Point(0, 1)
        Me.lbPflegenummer.Name = "lbPflegenummer"
        Me.lbPflegenummer.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lbPflegenummer.Size = New System.Drawing.Size(105, 15)
        Me.lbPflegenummer.TabIndex = 35
        Me.lbPflegenummer.Text = "Pflegenummer:"
        Me.lbPflegenummer.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'btDALTETECService
        '
        Me.btDALTETECService.BackColor = System.Drawing.Color.SkyBlue
        Me.btDALTETECService.CausesValidation = False
        Me.btDALTETECService.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btDALTETECService.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btDALTETECService.Location = New System.Drawing.Point(269, 46)
        Me.btDALTETECService.Name = "btDALTETECService"
        Me.btDALTETECService.Size = New System.Drawing.Size(83, 27)
        Me.btDALTETECService.TabIndex = 32
        Me.btDALTETECService.Text = "DALTETEC Service"
        Me.btDALTETECService.UseVisualStyleBackColor = False
        '
        'txBetriebstagebuchTyp
        '
        Me.txBetriebstagebuchTyp.BackColor = System.Drawing.Color.SkyBlue
        Me.txBetriebstagebuchTyp.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txBetriebstagebuchTyp.Cursor = System.Windows.Forms.Cursors.Default
        Me.txBetriebstagebuchTyp.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txBetriebstagebuchTyp.ForeColor = System.Drawing.Color.Gray
        Me.txBetriebstagebuchTyp.Location = New System.Drawing.Point(341, 21)
        Me.txBetriebstagebuchTyp.Name = "txBetriebstagebuchTyp"
        Me.txBetriebstagebuchTyp.Size = New System.Drawing.Size(14, 14)
        Me.txBetriebstagebuchTyp.TabIndex = 31
        Me.txBetriebstagebuchTyp.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.txBetriebstagebuchTyp.Visible = False
        Me.txBetriebstagebuchTyp.WordWrap = False
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.ForeColor = System.Drawing.Color.WhiteSmoke
        Me.Label4.Location = New System.Drawing.Point(1, 59)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(223, 13)
        Me.Label4.TabIndex = 1
        Me.Label4.Text = "Copyright - Musterfirma (c) 1997 - 2020"
        '
        'lbBTBVersionAufMainSeite
        '
        Me.lbBTBVersionAufMainSeite.AutoSize = True
        Me.lbBTBVersionAufMainSeite.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbBTBVersionAufMainSeite.ForeColor = System.Drawing.Color.WhiteSmoke
        Me.lbBTBVersionAufMainSeite.Location = New System.Drawing.Point(1, 23)
        Me.lbBTBVersionAufMainSeite.Name = "lbBTBVersionAufMainSeite"
        Me.lbBTBVersionAufMainSeite.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lbBTBVersionAufMainSeite.Size = New System.Drawing.Size(189, 13)
        Me.lbBTBVersionAufMainSeite.TabIndex = 14
        Me.lbBTBVersionAufMainSeite.Text = "Betriebstagebuch Version: Testversion"
        Me.lbBTBVersionAufMainSeite.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lbLaufzeitAufMainSeite
        '
        Me.lbLaufzeitAufMainSeite.AutoSize = True
        Me.lbLaufzeitAufMainSeite.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbLaufzeitAufMainSeite.ForeColor = System.Drawing.Color.WhiteSmoke
        Me.lbLaufzeitAufMainSeite.Location = New System.Drawing.Point(1, 38)
        Me.lbLaufzeitAufMainSeite.Name = "lbLaufzeitAufMainSeite"
        Me.lbLaufzeitAufMainSeite.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lbLaufzeitAufMainSeite.Size = New System.Drawing.Size(93, 13)
        Me.lbLaufzeitAufMainSeite.TabIndex = 17
        Me.lbLaufzeitAufMainSeite.Text = "Laufzeit:  30 Tage"
        Me.lbLaufzeitAufMainSeite.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'PBinfoVoll
        '
        Me.PBinfoVoll.Image = CType(resources.GetObject("PBinfoVoll.Image"), System.Drawing.Image)
        Me.PBinfoVoll.Location = New System.Drawing.Point(210, 3)
        Me.PBinfoVoll.Name = "PBinfoVoll"
        Me.PBinfoVoll.Size = New System.Drawing.Size(53, 57)
        Me.PBinfoVoll.TabIndex = 33
        Me.PBinfoVoll.TabStop = False
        Me.PBinfoVoll.Visible = False
        '
        'PBinfoLeer
        '
        Me.PBinfoLeer.Image = CType(resources.GetObject("PBinfoLeer.Image"), System.Drawing.Image)
        Me.PBinfoLeer.Location = New System.Drawing.Point(269, 3)
        Me.PBinfoLeer.Name = "PBinfoLeer"
        Me.PBinfoLeer.Size = New System.Drawing.Size(53, 57)
        Me.PBinfoLeer.TabIndex = 34
        Me.PBinfoLeer.TabStop = False
        Me.PBinfoLeer.Visible = False
        '
        'LLTagesbericht
        '
        Me.LLTagesbericht.AutoSize = True
        Me.LLTagesbericht.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LLTagesbericht.LinkColor = System.Drawing.Color.White
        Me.LLTagesbericht.Location = New System.Drawing.Point(4, 276)
        Me.LLTagesbericht.Name = "LLTagesbericht"
        Me.LLTagesbericht.Size = New System.Drawing.Size(88, 16)
        Me.LLTagesbericht.TabIndex = 4
        Me.LLTagesbericht.TabStop = True
        Me.LLTagesbericht.Text = "Tagesbericht"
        '
        'Label11
        '
        Me.Label11.BackColor = System.Drawing.Color.Gainsboro
        Me.Label11.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label11.Dock = System.Windows.Forms.DockStyle.Top
        Me.Label11.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label11.ForeColor = System.Drawing.Color.Black
        Me.Label11.Location = New System.Drawing.Point(0, 0)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(361, 28)
        Me.Label11.TabIndex = 31
        Me.Label11.Text = "- Hauptmenü -"
        Me.Label11.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.cbMenuSeite)
        Me.GroupBox2.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox2.ForeColor = System.Drawing.Color.White
        Me.GroupBox2.Location = New System.Drawing.Point(63, 31)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(270, 53)
        Me.GroupBox2.TabIndex = 10
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Auswahl Betriebstagebuch"
        '
        'cbMenuSeite
        '
        Me.cbMenuSeite.Cursor = System.Windows.Forms.Cursors.Hand
        Me.cbMenuSeite.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbMenuSeite.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cbMenuSeite.FormattingEnabled = True
        Me.cbMenuSeite.Location = New System.Drawing.Point(4, 23)
        Me.cbMenuSeite.Name = "cbMenuSeite"
        Me.cbMenuSeite.Size = New System.Drawing.Size(262, 26)
        Me.cbMenuSeite.TabIndex = 9
        '
        'pnStart
        '
        Me.pnStart.BackColor = System.Drawing.Color.SlateGray
        Me.pnStart.Controls.Add(Me.Label6)
        Me.pnStart.Cursor = System.Windows.Forms.Cursors.PanEast
        Me.pnStart.Dock = System.Windows.Forms.DockStyle.Left
        Me.pnStart.Location = New System.Drawing.Point(0, 86)
        Me.pnStart.Name = "pnStart"
        Me.pnStart.Size = New System.Drawing.Size(13, 571)
        Me.pnStart.TabIndex = 34
        '
        'Label6
        '
        Me.Label6.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.Label6.BackColor = System.Drawing.Color.DeepSkyBlue
        Me.Label6.Location = New System.Drawing.Point(7, 148)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(11, 233)
        Me.Label6.TabIndex = 51
        '
        'pnOben
        '
        Me.pnOben.BackColor = System.Drawing.Color.DimGray
        Me.pnOben.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnOben.Location = New System.Drawing.Point(0, 76)
        Me.pnOben.Name = "pnOben"
        Me.pnOben.Size = New System.Drawing.Size(1443, 10)
        Me.pnOben.TabIndex = 35
        '
        'TimerSeitenMenüStartverz
        '
        Me.TimerSeitenMenüStartverz.Interval = 300
        '
        'lbSeitenMenuInfo
        '
        Me.lbSeitenMenuInfo.AutoSize = True
        Me.lbSeitenMenuInfo.BackColor = System.Drawing.Color.SlateGray
        Me.lbSeitenMenuInfo.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lbSeitenMenuInfo.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbSeitenMenuInfo.ForeColor = System.Drawing.Color.White
        Me.lbSeitenMenuInfo.Location = New System.Drawing.Point(384, 114)
        Me.lbSeitenMenuInfo.Name = "lbSeitenMenuInfo"
        Me.lbSeitenMenuInfo.Size = New System.Drawing.Size(241, 98)
        Me.lbSeitenMenuInfo.TabIndex = 37
        Me.lbSeitenMenuInfo.Text = "<<  Seitenmenü" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Fahren Sie mit d" & _
            "er Maus " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "an den linken Fensterrand" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "um das Seitenmenü einzublenden" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & " "
        Me.lbSeitenMenuInfo.Visible = False
        '
        'TimerSeitenMenüEinblenden
        '
        Me.TimerSeitenMenüEinblenden.Interval = 2
        '
        'PBEinstellungenFarbe
        '
        Me.PBEinstellungenFarbe.Image = CType(resources.GetObject("PBEinstellungenFarbe.Image"), System.Drawing.Image)
        Me.PBEinstellungenFarbe.InitialImage = CType(resources.GetObject("PBEinstellungenFarbe.InitialImage"), System.Drawing.Image)
        Me.PBEinstellungenFarbe.Location = New System.Drawing.Point(448, 556)
        Me.PBEinstellungenFarbe.Name = "PBEinstellungenFarbe"
        Me.PBEinstellungenFarbe.Size = New System.Drawing.Size(53, 57)
        Me.PBEinstellungenFarbe.TabIndex = 39
        Me.PBEinstellungenFarbe.TabStop = False
        Me.PBEinstellungenFarbe.Visible = False
        '
        'PBBerichteFarbe
        '
        Me.PBBerichteFarbe.Image = CType(resources.GetObject("PBBerichteFarbe.Image"), System.Drawing.Image)
        Me.PBBerichteFarbe.Location = New System.Drawing.Point(507, 556)
        Me.PBBerichteFarbe.Name = "PBBerichteFarbe"
        Me.PBBerichteFarbe.Size = New System.Drawing.Size(53, 57)
        Me.PBBerichteFarbe.TabIndex = 40
        Me.PBBerichteFarbe.TabStop = False
        Me.PBBerichteFarbe.Visible = False
        '
        'PBExtrasFarbe
        '
        Me.PBExtrasFarbe.Image = CType(resources.GetObject("PBExtrasFarbe.Image"), System.Drawing.Image)
        Me.PBExtrasFarbe.Location = New System.Drawing.Point(566, 555)
        Me.PBExtrasFarbe.Name = "PBExtrasFarbe"
        Me.PBExtrasFarbe.Size = New System.Drawing.Size(53, 57)
        Me.PBExtrasFarbe.TabIndex = 41
        Me.PBExtrasFarbe.TabStop = False
        Me.PBExtrasFarbe.Visible = False
        '
        'PBAuswertungFarbe
        '
        Me.PBAuswertungFarbe.Image = CType(resources.GetObject("PBAuswertungFarbe.Image"), System.Drawing.Image)
        Me.PBAuswertungFarbe.Location = New System.Drawing.Point(625, 555)
        Me.PBAuswertungFarbe.Name = "PBAuswertungFarbe"
        Me.PBAuswertungFarbe.Size = New System.Drawing.Size(53, 57)
        Me.PBAuswertungFarbe.TabIndex = 42
        Me.PBAuswertungFarbe.TabStop = False
        Me.PBAuswertungFarbe.Visible = False
        '
        'PBInfoVollFarbe
        '
        Me.PBInfoVollFarbe.Image = CType(resources.GetObject("PBInfoVollFarbe.Image"), System.Drawing.Image)
        Me.PBInfoVollFarbe.Location = New System.Drawing.Point(816, 556)
        Me.PBInfoVollFarbe.Name = "PBInfoVollFarbe"
        Me.PBInfoVollFarbe.Size = New System.Drawing.Size(53, 57)
        Me.PBInfoVollFarbe.TabIndex = 43
        Me.PBInfoVollFarbe.TabStop = False
        Me.PBInfoVollFarbe.Visible = False
        '
        'PBInfoLeerFarbe
        '
        Me.PBInfoLeerFarbe.Image = CType(resources.GetObject("PBInfoLeerFarbe.Image"), System.Drawing.Image)
        Me.PBInfoLeerFarbe.Location = New System.Drawing.Point(875, 555)
        Me.PBInfoLeerFarbe.Name = "PBInfoLeerFarbe"
        Me.PBInfoLeerFarbe.Size = New System.Drawing.Size(53, 57)
        Me.PBInfoLeerFarbe.TabIndex = 44
        Me.PBInfoLeerFarbe.TabStop = False
        Me.PBInfoLeerFarbe.Visible = False
        '
        'PBExitFarbe
        '
        Me.PBExitFarbe.Image = CType(resources.GetObject("PBExitFarbe.Image"), System.Drawing.Image)
        Me.PBExitFarbe.Location = New System.Drawing.Point(934, 555)
        Me.PBExitFarbe.Name = "PBExitFarbe"
        Me.PBExitFarbe.Size = New System.Drawing.Size(53, 57)
        Me.PBExitFarbe.TabIndex = 45
        Me.PBExitFarbe.TabStop = False
        Me.PBExitFarbe.Visible = False
        '
        'PBDruckerFarbe
        '
        Me.PBDruckerFarbe.Image = CType(resources.GetObject("PBDruckerFarbe.Image"), System.Drawing.Image)
        Me.PBDruckerFarbe.Location = New System.Drawing.Point(700, 555)
        Me.PBDruckerFarbe.Name = "PBDruckerFarbe"
        Me.PBDruckerFarbe.Size = New System.Drawing.Size(53, 57)
        Me.PBDruckerFarbe.TabIndex = 46
        Me.PBDruckerFarbe.TabStop = False
        Me.PBDruckerFarbe.Visible = False
        '
        'PBAuswertungSW
        '
        Me.PBAuswertungSW.Image = CType(resources.GetObject("PBAuswertungSW.Image"), System.Drawing.Image)
        Me.PBAuswertungSW.Location = New System.Drawing.Point(625, 493)
        Me.PBAuswertungSW.Name = "PBAuswertungSW"
        Me.PBAuswertungSW.Size = New System.Drawing.Size(53, 57)
        Me.PBAuswertungSW.TabIndex = 50
        Me.PBAuswertungSW.TabStop = False
        Me.PBAuswertungSW.Visible = False
        '
        'PBExtrasSW
        '
        Me.PBExtrasSW.Image = CType(resources.GetObject("PBExtrasSW.Image"), System.Drawing.Image)
        Me.PBExtrasSW.Location = New System.Drawing.Point(566, 493)
        Me.PBExtrasSW.Name = "PBExtrasSW"
        Me.PBExtrasSW.Size = New System.Drawing.Size(53, 57)
        Me.PBExtrasSW.TabIndex = 49
        Me.PBExtrasSW.TabStop = False
        Me.PBExtrasSW.Visible = False
        '
        'PBBerichteSW
        '
        Me.PBBerichteSW.Image = CType(resources.GetObject("PBBerichteSW.Image"), System.Drawing.Image)
        Me.PBBerichteSW.Location = New System.Drawing.Point(507, 494)
        Me.PBBerichteSW.Name = "PBBerichteSW"
        Me.PBBerichteSW.Size = New System.Drawing.Size(53, 57)
        Me.PBBerichteSW.TabIndex = 48
        Me.PBBerichteSW.TabStop = False
        Me.PBBerichteSW.Visible = False
        '
        'PBEinstellungenSW
        '
        Me.PBEinstellungenSW.Image = CType(resources.GetObject("PBEinstellungenSW.Image"), System.Drawing.Image)
        Me.PBEinstellungenSW.InitialImage = CType(resources.GetObject("PBEinstellungenSW.InitialImage"), System.Drawing.Image)
        Me.PBEinstellungenSW.Location = New System.Drawing.Point(448, 494)
        Me.PBEinstellungenSW.Name = "PBEinstellungenSW"
        Me.PBEinstellungenSW.Size = New System.Drawing.Size(53, 57)
        Me.PBEinstellungenSW.TabIndex = 47
        Me.PBEinstellungenSW.TabStop = False
        Me.PBEinstellungenSW.Visible = False
        '
        'PBDruckerSW
        '
        Me.PBDruckerSW.Image = CType(resources.GetObject("PBDruckerSW.Image"), System.Drawing.Image)
        Me.PBDruckerSW.Location = New System.Drawing.Point(700, 499)
        Me.PBDruckerSW.Name = "PBDruckerSW"
        Me.PBDruckerSW.Size = New System.Drawing.Size(53, 57)
        Me.PBDruckerSW.TabIndex = 52
        Me.PBDruckerSW.TabStop = False
        Me.PBDruckerSW.Visible = False
        '
        'PBExitSW
        '
        Me.PBExitSW.Image = CType(resources.GetObject("PBExitSW.Image"), System.Drawing.Image)
        Me.PBExitSW.Location = New System.Drawing.Point(934, 498)
        Me.PBExitSW.Name = "PBExitSW"
        Me.PBExitSW.Size = New System.Drawing.Size(53, 57)
        Me.PBExitSW.TabIndex = 51
        Me.PBExitSW.TabStop = False
        Me.PBExitSW.Visible = False
        '
        'PBInfoLeerSW
        '
        Me.PBInfoLeerSW.Image = CType(resources.GetObject("PBInfoLeerSW.Image"), System.Drawing.Image)
        Me.PBInfoLeerSW.Location = New System.Drawing.Point(875, 496)
        Me.PBInfoLeerSW.Name = "PBInfoLeerSW"
        Me.PBInfoLeerSW.Size = New System.Drawing.Size(53, 57)
        Me.PBInfoLeerSW.TabIndex = 55
        Me.PBInfoLeerSW.TabStop = False
        Me.PBInfoLeerSW.Visible = False
        '
        'PBInfoVollSW
        '
        Me.PBInfoVollSW.Image = CType(resources.GetObject("PBInfoVollSW.Image"), System.Drawing.Image)
        Me.PBInfoVollSW.Location = New System.Drawing.Point(816, 497)
        Me.PBInfoVollSW.Name = "PBInfoVollSW"
        Me.PBInfoVollSW.Size = New System.Drawing.Size(53, 57)
        Me.PBInfoVollSW.TabIndex = 54
        Me.PBInfoVollSW.TabStop = False
        Me.PBInfoVollSW.Visible = False
        '
        'PBArchivSW
        '
        Me.PBArchivSW.Image = CType(resources.GetObject("PBArchivSW.Image"), System.Drawing.Image)
        Me.PBArchivSW.Location = New System.Drawing.Point(758, 499)
        Me.PBArchivSW.Name = "PBArchivSW"
        Me.PBArchivSW.Size = New System.Drawing.Size(53, 57)
        Me.PBArchivSW.TabIndex = 58
        Me.PBArchivSW.TabStop = False
        Me.PBArchivSW.Visible = False
        '
        'PBArchivFarbe
        '
        Me.PBArchivFarbe.Image = CType(resources.GetObject("PBArchivFarbe.Image"), System.Drawing.Image)
        Me.PBArchivFarbe.Location = New System.Drawing.Point(758, 556)
        Me.PBArchivFarbe.Name = "PBArchivFarbe"
        Me.PBArchivFarbe.Size = New System.Drawing.Size(53, 57)
        Me.PBArchivFarbe.TabIndex = 57
        Me.PBArchivFarbe.TabStop = False
        Me.PBArchivFarbe.Visible = False
        '
        'PictureBox1
        '
        Me.PictureBox1.BackgroundImage = CType(resources.GetObject("PictureBox1.BackgroundImage"), System.Drawing.Image)
        Me.PictureBox1.Location = New System.Drawing.Point(438, 397)
        Me.PictureBox1.Margin = New System.Windows.Forms.Padding(2)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(75, 41)
        Me.PictureBox1.TabIndex = 60
        Me.PictureBox1.TabStop = False
        Me.PictureBox1.Visible = False
        '
        'frmMain
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.DarkGray
        Me.ClientSize = New System.Drawing.Size(1443, 657)
        Me.Controls.Add(Me.PictureBox1)
        Me.Controls.Add(Me.PBArchivSW)
        Me.Controls.Add(Me.PBArchivFarbe)
        Me.Controls.Add(Me.PBInfoLeerSW)
        Me.Controls.Add(Me.PBInfoVollSW)
        Me.Controls.Add(Me.PBDruckerSW)
        Me.Controls.Add(Me.PBExitSW)
        Me.Controls.Add(Me.PBAuswertungSW)
        Me.Controls.Add(Me.PBExtrasSW)
        Me.Controls.Add(Me.PBBerichteSW)
        Me.Controls.Add(Me.PBEinstellungenSW)
        Me.Controls.Add(Me.PBDruckerFarbe)
        Me.Controls.Add(Me.PBExitFarbe)
        Me.Controls.Add(Me.PBInfoLeerFarbe)
        Me.Controls.Add(Me.PBInfoVollFarbe)
        Me.Controls.Add(Me.PBAuswertungFarbe)
        Me.Controls.Add(Me.PBExtrasFarbe)
        Me.Controls.Add(Me.PBBerichteFarbe)
        Me.Controls.Add(Me.PBEinstellungenFarbe)
        Me.Controls.Add(Me.pnStart)
        Me.Controls.Add(Me.pnOben)
        Me.Controls.Add(Me.pnStartMenu)
        Me.Controls.Add(Me.PanelBrand)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.cbSprachAuswahl)
        Me.Controls.Add(Me.ToolStrip1)
        Me.Controls.Add(Me.lbSeitenMenuInfo)
        Me.DoubleBuffered = True
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.IsMdiContainer = True
        Me.Name = "frmMain"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "Rentetix DALTETEC Betriebstagbuch NG V25"
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.ToolStrip1.ResumeLayout(False)
        Me.ToolStrip1.PerformLayout()
        CType(Me.pbBrandLogo, System.ComponentModel.ISupportInitialize).EndInit()
        Me.PanelBrand.ResumeLayout(False)
        Me.PanelBrand.PerformLayout()
        Me.pnStartMenu.ResumeLayout(False)
        Me.pnStartMenu.PerformLayout()
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        CType(Me.PBinfoVoll, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PBinfoLeer, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox2.ResumeLayout(False)
        Me.pnStart.ResumeLayout(False)
        CType(Me.PBEinstellungenFarbe, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PBBerichteFarbe, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PBExtrasFarbe, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PBAuswertungFarbe, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PBInfoVollFarbe, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PBInfoLeerFarbe, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PBExitFarbe, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PBDruckerFarbe, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PBAuswertungSW, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PBExtrasSW, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PBBerichteSW, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PBEinstellungenSW, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PBDruckerSW, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PBExitSW, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PBInfoLeerSW, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PBInfoVollSW, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PBArchivSW, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PBArchivFarbe, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
