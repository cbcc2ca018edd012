Partial Class frmPE
    Inherits System.Windows.Forms.Form

    'Hinweis: Die folgende Prozedur ist für den Windows Form-Designer erforderlich.
    'Das Bearbeiten ist mit dem Windows Form-Designer möglich.
    'Das Bearbeiten mit dem Code-Editor ist nicht möglich.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmPE))
        Me.ComboDrucker = New System.Windows.Forms.ComboBox()
        Me.ComboSeitengröße = New System.Windows.Forms.ComboBox()
        Me.ComboAusrichtung = New System.Windows.Forms.ComboBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.btnDruckenStarten = New System.Windows.Forms.Button()
        Me.PrintForm1 = New Microsoft.VisualBasic.PowerPacks.Printing.PrintForm(Me.components)
        Me.btnDruckSpeichern = New System.Windows.Forms.Button()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.PictureboxSBStufe = New System.Windows.Forms.PictureBox()
        Me.PictureboxLOGO = New System.Windows.Forms.PictureBox()
        Me.myDocument = New System.Drawing.Printing.PrintDocument()
        Me.ToolStripProgressBar1 = New System.Windows.Forms.ToolStripProgressBar()
        Me.StatusStrip1 = New System.Windows.Forms.StatusStrip()
        Me.ToolStripStatusLabel2 = New System.Windows.Forms.ToolStripStatusLabel()
        Me.ToolStripStatusLabel1 = New System.Windows.Forms.ToolStripStatusLabel()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.NUD_Spaltenbreite = New System.Windows.Forms.NumericUpDown()
        Me.NUD_Zeilenhoehe = New System.Windows.Forms.NumericUpDown()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.UD_SchriftGroesse = New System.Windows.Forms.NumericUpDown()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.TextBox2 = New System.Windows.Forms.TextBox()
        Me.TextBox1 = New System.Windows.Forms.TextBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.CheckBox1 = New System.Windows.Forms.CheckBox()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.CBLogo = New System.Windows.Forms.CheckBox()
        Me.ePictureboxSBStufe = New System.Windows.Forms.PictureBox()
        Me.gbManuell = New System.Windows.Forms.GroupBox()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.txBlattHoehe = New System.Windows.Forms.TextBox()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.txBlattBreite = New System.Windows.Forms.TextBox()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.cbVorderseiteDrucken = New System.Windows.Forms.CheckBox()
        Me.pb31A = New System.Windows.Forms.PictureBox()
        Me.pb31B = New System.Windows.Forms.PictureBox()
        Me.pb31C = New System.Windows.Forms.PictureBox()
        Me.pb32A = New System.Windows.Forms.PictureBox()
        Me.pb32B = New System.Windows.Forms.PictureBox()
        Me.pb32C = New System.Windows.Forms.PictureBox()
        Me.pb32D = New System.Windows.Forms.PictureBox()
        Me.PB_DwnPfeil = New System.Windows.Forms.PictureBox()
        Me.cbEH3_LinieEinzeichnen = New System.Windows.Forms.CheckBox()
        Me.cbNameAusBericht = New System.Windows.Forms.CheckBox()
        Me.btnPDFErstellen = New System.Windows.Forms.Button()
        Me.SaveFileDialog1 = New System.Windows.Forms.SaveFileDialog()
        Me.GroupBox3 = New System.Windows.Forms.GroupBox()
        Me.pbPDFDrucker = New System.Windows.Forms.PictureBox()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.btnDWABetrieb = New System.Windows.Forms.Button()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.gbDWABetrieb = New System.Windows.Forms.GroupBox()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.Label17 = New System.Windows.Forms.Label()
        CType(Me.PictureboxSBStufe, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureboxLOGO, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.StatusStrip1.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        CType(Me.NUD_Spaltenbreite, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.NUD_Zeilenhoehe, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.UD_SchriftGroesse, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ePictureboxSBStufe, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.gbManuell.SuspendLayout()
        CType(Me.pb31A, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pb31B, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pb31C, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pb32A, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pb32B, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pb32C, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pb32D, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PB_DwnPfeil, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox3.SuspendLayout()
        CType(Me.pbPDFDrucker, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.gbDWABetrieb.SuspendLayout()
        Me.SuspendLayout()
        '
        'ComboDrucker
        '
        Me.ComboDrucker.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboDrucker.FormattingEnabled = True
        Me.ComboDrucker.Location = New System.Drawing.Point(98, 52)
        Me.ComboDrucker.Name = "ComboDrucker"
        Me.ComboDrucker.Size = New System.Drawing.Size(548, 21)
        Me.ComboDrucker.TabIndex = 1
        '
        'ComboSeitengröße
        '
        Me.ComboSeitengröße.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboSeitengröße.FormattingEnabled = True
        Me.ComboSeitengröße.Location = New System.Drawing.Point(98, 79)
        Me.ComboSeitengröße.Name = "ComboSeitengröße"
        Me.ComboSeitengröße.Size = New System.Drawing.Size(171, 21)
        Me.ComboSeitengröße.TabIndex = 2
        '
        'ComboAusrichtung
        '
        Me.ComboAusrichtung.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboAusrichtung.FormattingEnabled = True
        Me.ComboAusrichtung.Location = New System.Drawing.Point(98, 106)
        Me.ComboAusrichtung.Name = "ComboAusrichtung"
        Me.ComboAusrichtung.Size = New System.Drawing.Size(123, 21)
        Me.ComboAusrichtung.TabIndex = 3
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(11, 55)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(75, 15)
        Me.Label1.TabIndex = 4
        Me.Label1.Text = "Ausgabe mit"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(11, 83)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(75, 15)
        Me.Label2.TabIndex = 5
        Me.Label2.Text = "Papiergröße"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(11, 110)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(71, 15)
        Me.Label3.TabIndex = 6
        Me.Label3.Text = "Ausrichtung"
        '
        'btnDruckenStarten
        '
        Me.btnDruckenStarten.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnDruckenStarten.ForeColor = System.Drawing.Color.Black
        Me.btnDruckenStarten.Image = CType(resources.GetObject("btnDruckenStarten.Image"), System.Drawing.Image)
        Me.btnDruckenStarten.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnDruckenStarten.Location = New System.Drawing.Point(9, 24)
        Me.btnDruckenStarten.Name = "btnDruckenStarten"
        Me.btnDruckenStarten.Size = New System.Drawing.Size(231, 56)
        Me.btnDruckenStarten.TabIndex = 7
        Me.btnDruckenStarten.Text = "Dokument &drucken..."
        Me.btnDruckenStarten.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnDruckenStarten.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btnDruckenStarten.UseVisualStyleBackColor = True
        '
        'PrintForm1
        '
        Me.PrintForm1.DocumentName = "document"
        Me.PrintForm1.Form = Me
        Me.PrintForm1.PrintAction = System.Drawing.Printing.PrintAction.PrintToPrinter
        Me.PrintForm1.PrinterSettings = CType(resources.GetObject("PrintForm1.PrinterSettings"), System.Drawing.Printing.PrinterSettings)
        Me.PrintForm1.PrintFileName = Nothing
        '
        'btnDruckSpeichern
        '
        Me.btnDruckSpeichern.Image = CType(resources.GetObject("btnDruckSpeichern.Image"), System.Drawing.Image)
        Me.btnDruckSpeichern.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnDruckSpeichern.Location = New System.Drawing.Point(405, 466)
        Me.btnDruckSpeichern.Name = "btnDruckSpeichern"
        Me.btnDruckSpeichern.Size = New System.Drawing.Size(103, 41)
        Me.btnDruckSpeichern.TabIndex = 8
        Me.btnDruckSpeichern.Text = "Einstellungen &speichern"
        Me.btnDruckSpeichern.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.ToolTip1.SetToolTip(Me.btnDruckSpeichern, "Druckeinstellungen speichern")
        Me.btnDruckSpeichern.UseVisualStyleBackColor = True
        '
        'Label4
        '
        Me.Label4.BackColor = System.Drawing.Color.DimGray
        Me.Label4.Dock = System.Windows.Forms.DockStyle.Top
        Me.Label4.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.ForeColor = System.Drawing.Color.White
        Me.Label4.Location = New System.Drawing.Point(0, 0)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(683, 47)
        Me.Label4.TabIndex = 9
        Me.Label4.Text = "Druckeinstellungen"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Button1
        '
        Me.Button1.Image = CType(resources.GetObject("Button1.Image"), System.Drawing.Image)
        Me.Button1.Location = New System.Drawing.Point(520, 466)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(104, 41)
        Me.Button1.TabIndex = 11
        Me.Button1.Text = "&Abbrechen"
        Me.Button1.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.Button1.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.ToolTip1.SetToolTip(Me.Button1, "Druckoptionen beenden")
        Me.Button1.UseVisualStyleBackColor = True
        '
        'PictureboxSBStufe
        '
        Me.PictureboxSBStufe.Image = CType(resources.GetObject("PictureboxSBStufe.Image"), System.Drawing.Image)
        Me.PictureboxSBStufe.Location = New System.Drawing.Point(745, 39)
        Me.PictureboxSBStufe.Name = "PictureboxSBStufe"
        Me.PictureboxSBStufe.Size = New System.Drawing.Size(245, 139)
        Me.PictureboxSBStufe.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PictureboxSBStufe.TabIndex = 15
        Me.PictureboxSBStufe.TabStop = False
        Me.PictureboxSBStufe.Visible = False
        '
        'PictureboxLOGO
        '
        Me.PictureboxLOGO.Location = New System.Drawing.Point(742, 184)
        Me.PictureboxLOGO.Name = "PictureboxLOGO"
        Me.PictureboxLOGO.Size = New System.Drawing.Size(95, 96)
        Me.PictureboxLOGO.TabIndex = 16
        Me.PictureboxLOGO.TabStop = False
        Me.PictureboxLOGO.Visible = False
        '
        'ToolStripProgressBar1
        '
        Me.ToolStripProgressBar1.Name = "ToolStripProgressBar1"
        Me.ToolStripProgressBar1.Size = New System.Drawing.Size(210, 20)
        Me.ToolStripProgressBar1.Style = System.Windows.Forms.ProgressBarStyle.Continuous
        Me.ToolStripProgressBar1.Value = 15
        Me.ToolStripProgressBar1.Visible = False
        '
        'StatusStrip1
        '
        Me.StatusStrip1.BackColor = System.Drawing.SystemColors.Control
        Me.StatusStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripProgressBar1, Me.ToolStripStatusLabel2, Me.ToolStripStatusLabel1})
        Me.StatusStrip1.Location = New System.Drawing.Point(0, 520)
        Me.StatusStrip1.Name = "StatusStrip1"
        Me.StatusStrip1.Size = New System.Drawing.Size(683, 22)
        Me.StatusStrip1.SizingGrip = False
        Me.StatusStrip1.TabIndex = 14
        Me.StatusStrip1.Text = "StatusStrip1"
        '
        'ToolStripStatusLabel2
        '
        Me.ToolStripStatusLabel2.Name = "ToolStripStatusLabel2"
        Me.ToolStripStatusLabel2.Size = New System.Drawing.Size(0, 17)
        '
        'ToolStripStatusLabel1
        '
        Me.ToolStripStatusLabel1.Name = "ToolStripStatusLabel1"
        Me.ToolStripStatusLabel1.Size = New System.Drawing.Size(0, 17)
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.NUD_Spaltenbreite)
        Me.GroupBox1.Controls.Add(Me.NUD_Zeilenhoehe)
        Me.GroupBox1.Controls.Add(Me.Label8)
        Me.GroupBox1.Controls.Add(Me.UD_SchriftGroesse)
        Me.GroupBox1.Controls.Add(Me.Label9)
        Me.GroupBox1.Controls.Add(Me.Label7)
        Me.GroupBox1.Controls.Add(Me.TextBox2)
        Me.GroupBox1.Controls.Add(Me.TextBox1)
        Me.GroupBox1.Controls.Add(Me.Label6)
        Me.GroupBox1.Controls.Add(Me.Label5)
        Me.GroupBox1.Controls.Add(Me.CheckBox1)
        Me.GroupBox1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox1.Location = New System.Drawing.Point(296, 76)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(372, 91)
        Me.GroupBox1.TabIndex = 22
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Einstellungen"
        '
        'NUD_Spaltenbreite
        '
        Me.NUD_Spaltenbreite.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.NUD_Spaltenbreite.Location = New System.Drawing.Point(311, 67)
        Me.NUD_Spaltenbreite.Maximum = New Decimal(New Integer() {50, 0, 0, 0})
        Me.NUD_Spaltenbreite.Minimum = New Decimal(New Integer() {50, 0, 0, -2147483648})
        Me.NUD_Spaltenbreite.Name = "NUD_Spaltenbreite"
        Me.NUD_Spaltenbreite.Size = New System.Drawing.Size(37, 20)
        Me.NUD_Spaltenbreite.TabIndex = 40
        Me.NUD_Spaltenbreite.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'NUD_Zeilenhoehe
        '
        Me.NUD_Zeilenhoehe.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.NUD_Zeilenhoehe.Location = New System.Drawing.Point(311, 41)
        Me.NUD_Zeilenhoehe.Maximum = New Decimal(New Integer() {50, 0, 0, 0})
        Me.NUD_Zeilenhoehe.Minimum = New Decimal(New Integer() {50, 0, 0, -2147483648})
        Me.NUD_Zeilenhoehe.Name = "NUD_Zeilenhoehe"
        Me.NUD_Zeilenhoehe.Size = New System.Drawing.Size(37, 20)
        Me.NUD_Zeilenhoehe.TabIndex = 39
        Me.NUD_Zeilenhoehe.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label8.Location = New System.Drawing.Point(189, 17)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(79, 13)
        Me.Label8.TabIndex = 38
        Me.Label8.Text = "Schriftgröße (9)"
        '
        'UD_SchriftGroesse
        '
        Me.UD_SchriftGroesse.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.UD_SchriftGroesse.Location = New System.Drawing.Point(311, 15)
        Me.UD_SchriftGroesse.Maximum = New Decimal(New Integer() {12, 0, 0, 0})
        Me.UD_SchriftGroesse.Minimum = New Decimal(New Integer() {8, 0, 0, 0})
        Me.UD_SchriftGroesse.Name = "UD_SchriftGroesse"
        Me.UD_SchriftGroesse.Size = New System.Drawing.Size(37, 20)
        Me.UD_SchriftGroesse.TabIndex = 37
        Me.UD_SchriftGroesse.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.UD_SchriftGroesse.Value = New Decimal(New Integer() {9, 0, 0, 0})
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label9.Location = New System.Drawing.Point(189, 43)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(109, 13)
        Me.Label9.TabIndex = 31
        Me.Label9.Text = "Zeilenhöhe anpassen"
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label7.Location = New System.Drawing.Point(189, 69)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(118, 13)
        Me.Label7.TabIndex = 27
        Me.Label7.Text = "Spaltenbreite anpassen"
        '
        'TextBox2
        '
        Me.TextBox2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TextBox2.Location = New System.Drawing.Point(135, 65)
        Me.TextBox2.Name = "TextBox2"
        Me.TextBox2.Size = New System.Drawing.Size(37, 20)
        Me.TextBox2.TabIndex = 26
        Me.TextBox2.Text = "20"
        '
        'TextBox1
        '
        Me.TextBox1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TextBox1.Location = New System.Drawing.Point(135, 41)
        Me.TextBox1.Name = "TextBox1"
        Me.TextBox1.Size = New System.Drawing.Size(37, 20)
        Me.TextBox1.TabIndex = 25
        Me.TextBox1.Text = "5"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.Location = New System.Drawing.Point(6, 45)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(87, 13)
        Me.Label6.TabIndex = 24
        Me.Label6.Text = "Rand Oben (mm)"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.Location = New System.Drawing.Point(6, 68)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(126, 13)
        Me.Label5.TabIndex = 23
        Me.Label5.Text = "Rand  Links,Rechts (mm)"
        '
        'CheckBox1
        '
        Me.CheckBox1.AutoSize = True
        Me.CheckBox1.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.CheckBox1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CheckBox1.Location = New System.Drawing.Point(9, 24)
        Me.CheckBox1.Name = "CheckBox1"
        Me.CheckBox1.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.CheckBox1.Size = New System.Drawing.Size(136, 17)
        Me.CheckBox1.TabIndex = 22
        Me.CheckBox1.Text = "Schwarz/Weiss -Druck"
        Me.CheckBox1.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.CheckBox1.UseVisualStyleBackColor = True
        '
        'ToolTip1
        '
        Me.ToolTip1.AutoPopDelay = 9000
        Me.ToolTip1.InitialDelay = 500
        Me.ToolTip1.IsBalloon = True
        Me.ToolTip1.ReshowDelay = 100
        '
        'CBLogo
        '
        Me.CBLogo.AutoSize = True
        Me.CBLogo.BackColor = System.Drawing.Color.Gray
        Me.CBLogo.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CBLogo.ForeColor = System.Drawing.Color.White
        Me.CBLogo.Location = New System.Drawing.Point(9, 478)
        Me.CBLogo.Name = "CBLogo"
        Me.CBLogo.Size = New System.Drawing.Size(113, 19)
        Me.CBLogo.TabIndex = 23
        Me.CBLogo.Text = "Logo drucken"
        Me.ToolTip1.SetToolTip(Me.CBLogo, "Das Logobild muss sich im Programmordner befinden." & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Dateiname: Logo.jpg" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Bildgröße: ca. 200 x 200 Pixel max")
        Me.CBLogo.UseVisualStyleBackColor = False
        '
        'ePictureboxSBStufe
        '
        Me.ePictureboxSBStufe.Image = CType(resources.GetObject("ePictureboxSBStufe.Image"), System.Drawing.Image)
        Me.ePictureboxSBStufe.Location = New System.Drawing.Point(873, 39)
        Me.ePictureboxSBStufe.Name = "ePictureboxSBStufe"
        Me.ePictureboxSBStufe.Size = New System.Drawing.Size(245, 139)
        Me.ePictureboxSBStufe.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.ePictureboxSBStufe.TabIndex = 25
        Me.ePictureboxSBStufe.TabStop = False
        Me.ePictureboxSBStufe.Visible = False
        '
        'gbManuell
        '
        Me.gbManuell.Controls.Add(Me.Label12)
        Me.gbManuell.Controls.Add(Me.txBlattHoehe)
        Me.gbManuell.Controls.Add(Me.Label11)
        Me.gbManuell.Controls.Add(Me.txBlattBreite)
        Me.gbManuell.Controls.Add(Me.Label10)
        Me.gbManuell.Location = New System.Drawing.Point(297, 170)
        Me.gbManuell.Name = "gbManuell"
        Me.gbManuell.Size = New System.Drawing.Size(357, 43)
        Me.gbManuell.TabIndex = 26
        Me.gbManuell.TabStop = False
        Me.gbManuell.Visible = False
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label12.Location = New System.Drawing.Point(187, 9)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(90, 24)
        Me.Label12.TabIndex = 30
        Me.Label12.Text = "Wird nicht von allen " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Druckern unterstützt"
        '
        'txBlattHoehe
        '
        Me.txBlattHoehe.Location = New System.Drawing.Point(105, 22)
        Me.txBlattHoehe.Name = "txBlattHoehe"
        Me.txBlattHoehe.Size = New System.Drawing.Size(68, 20)
        Me.txBlattHoehe.TabIndex = 29
        Me.txBlattHoehe.Text = "297"
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Location = New System.Drawing.Point(8, 25)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(77, 13)
        Me.Label11.TabIndex = 28
        Me.Label11.Text = "Blatthöhe (mm)"
        '
        'txBlattBreite
        '
        Me.txBlattBreite.Location = New System.Drawing.Point(105, 1)
        Me.txBlattBreite.Name = "txBlattBreite"
        Me.txBlattBreite.Size = New System.Drawing.Size(68, 20)
        Me.txBlattBreite.TabIndex = 27
        Me.txBlattBreite.Text = "210"
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(9, 4)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(79, 13)
        Me.Label10.TabIndex = 26
        Me.Label10.Text = "Blattbreite (mm)"
        '
        'cbVorderseiteDrucken
        '
        Me.cbVorderseiteDrucken.AutoSize = True
        Me.cbVorderseiteDrucken.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cbVorderseiteDrucken.ForeColor = System.Drawing.Color.Black
        Me.cbVorderseiteDrucken.Location = New System.Drawing.Point(14, 155)
        Me.cbVorderseiteDrucken.Name = "cbVorderseiteDrucken"
        Me.cbVorderseiteDrucken.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.cbVorderseiteDrucken.Size = New System.Drawing.Size(195, 17)
        Me.cbVorderseiteDrucken.TabIndex = 27
        Me.cbVorderseiteDrucken.Text = "&Messprogramm Vorderseite drucken"
        Me.cbVorderseiteDrucken.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cbVorderseiteDrucken.UseVisualStyleBackColor = True
        Me.cbVorderseiteDrucken.Visible = False
        '
        'pb31A
        '
        Me.pb31A.Image = CType(resources.GetObject("pb31A.Image"), System.Drawing.Image)
        Me.pb31A.Location = New System.Drawing.Point(842, 190)
        Me.pb31A.Name = "pb31A"
        Me.pb31A.Size = New System.Drawing.Size(300, 205)
        Me.pb31A.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.pb31A.TabIndex = 28
        Me.pb31A.TabStop = False
        Me.pb31A.Visible = False
        '
        'pb31B
        '
        Me.pb31B.Image = CType(resources.GetObject("pb31B.Image"), System.Drawing.Image)
        Me.pb31B.Location = New System.Drawing.Point(1014, 190)
        Me.pb31B.Name = "pb31B"
        Me.pb31B.Size = New System.Drawing.Size(300, 205)
        Me.pb31B.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.pb31B.TabIndex = 29
        Me.pb31B.TabStop = False
        Me.pb31B.Visible = False
        '
        'pb31C
        '
        Me.pb31C.Image = CType(resources.GetObject("pb31C.Image"), System.Drawing.Image)
        Me.pb31C.Location = New System.Drawing.Point(1320, 190)
        Me.pb31C.Name = "pb31C"
        Me.pb31C.Size = New System.Drawing.Size(300, 205)
        Me.pb31C.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.pb31C.TabIndex = 30
        Me.pb31C.TabStop = False
        Me.pb31C.Visible = False
        '
        'pb32A
        '
        Me.pb32A.Image = CType(resources.GetObject("pb32A.Image"), System.Drawing.Image)
        Me.pb32A.Location = New System.Drawing.Point(836, 401)
        Me.pb32A.Name = "pb32A"
        Me.pb32A.Size = New System.Drawing.Size(300, 205)
        Me.pb32A.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.pb32A.TabIndex = 31
        Me.pb32A.TabStop = False
        Me.pb32A.Visible = False
        '
        'pb32B
        '
        Me.pb32B.Image = CType(resources.GetObject("pb32B.Image"), System.Drawing.Image)
        Me.pb32B.Location = New System.Drawing.Point(1014, 401)
        Me.pb32B.Name = "pb32B"
        Me.pb32B.Size = New System.Drawing.Size(300, 205)
        Me.pb32B.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.pb32B.TabIndex = 32
        Me.pb32B.TabStop = False
        Me.pb32B.Visible = False
        '
        'pb32C
        '
        Me.pb32C.Image = CType(resources.GetObject("pb32C.Image"), System.Drawing.Image)
        Me.pb32C.Location = New System.Drawing.Point(1320, 401)
        Me.pb32C.Name = "pb32C"
        Me.pb32C.Size = New System.Drawing.Size(300, 205)
        Me.pb32C.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.pb32C.TabIndex = 33
        Me.pb32C.TabStop = False
        Me.pb32C.Visible = False
        '
        'pb32D
        '
        Me.pb32D.Image = CType(resources.GetObject("pb32D.Image"), System.Drawing.Image)
        Me.pb32D.Location = New System.Drawing.Point(1565, 401)
        Me.pb32D.Name = "pb32D"
        Me.pb32D.Size = New System.Drawing.Size(300, 205)
        Me.pb32D.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.pb32D.TabIndex = 34
        Me.pb32D.TabStop = False
        Me.pb32D.Visible = False
        '
        'PB_DwnPfeil
        '
        Me.PB_DwnPfeil.Image = CType(resources.GetObject("PB_DwnPfeil.Image"), System.Drawing.Image)
        Me.PB_DwnPfeil.Location = New System.Drawing.Point(801, 303)
        Me.PB_DwnPfeil.Name = "PB_DwnPfeil"
        Me.PB_DwnPfeil.Size = New System.Drawing.Size(24, 24)
        Me.PB_DwnPfeil.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PB_DwnPfeil.TabIndex = 35
        Me.PB_DwnPfeil.TabStop = False
        '
        'cbEH3_LinieEinzeichnen
        '
        Me.cbEH3_LinieEinzeichnen.AutoSize = True
        Me.cbEH3_LinieEinzeichnen.BackColor = System.Drawing.Color.WhiteSmoke
        Me.cbEH3_LinieEinzeichnen.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cbEH3_LinieEinzeichnen.Checked = True
        Me.cbEH3_LinieEinzeichnen.CheckState = System.Windows.Forms.CheckState.Checked
        Me.cbEH3_LinieEinzeichnen.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cbEH3_LinieEinzeichnen.ForeColor = System.Drawing.Color.Black
        Me.cbEH3_LinieEinzeichnen.Location = New System.Drawing.Point(14, 171)
        Me.cbEH3_LinieEinzeichnen.Name = "cbEH3_LinieEinzeichnen"
        Me.cbEH3_LinieEinzeichnen.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.cbEH3_LinieEinzeichnen.Size = New System.Drawing.Size(236, 34)
        Me.cbEH3_LinieEinzeichnen.TabIndex = 36
        Me.cbEH3_LinieEinzeichnen.Text = "&Ergebnisse aus den Erhebungsbögen " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "in der Grafik anzeigen"
        Me.cbEH3_LinieEinzeichnen.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cbEH3_LinieEinzeichnen.UseVisualStyleBackColor = False
        Me.cbEH3_LinieEinzeichnen.Visible = False
        '
        'cbNameAusBericht
        '
        Me.cbNameAusBericht.AutoSize = True
        Me.cbNameAusBericht.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cbNameAusBericht.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cbNameAusBericht.ForeColor = System.Drawing.Color.Black
        Me.cbNameAusBericht.Location = New System.Drawing.Point(14, 136)
        Me.cbNameAusBericht.Name = "cbNameAusBericht"
        Me.cbNameAusBericht.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.cbNameAusBericht.Size = New System.Drawing.Size(229, 19)
        Me.cbNameAusBericht.TabIndex = 37
        Me.cbNameAusBericht.Text = "Berichtsname aus Bericht verwenden"
        Me.cbNameAusBericht.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cbNameAusBericht.UseVisualStyleBackColor = True
        Me.cbNameAusBericht.Visible = False
        '
        'btnPDFErstellen
        '
        Me.btnPDFErstellen.Enabled = False
        Me.btnPDFErstellen.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnPDFErstellen.ForeColor = System.Drawing.Color.Black
        Me.btnPDFErstellen.Image = CType(resources.GetObject("btnPDFErstellen.Image"), System.Drawing.Image)
        Me.btnPDFErstellen.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnPDFErstellen.Location = New System.Drawing.Point(9, 88)
        Me.btnPDFErstellen.Name = "btnPDFErstellen"
        Me.btnPDFErstellen.Size = New System.Drawing.Size(231, 56)
        Me.btnPDFErstellen.TabIndex = 8
        Me.btnPDFErstellen.Text = "PDF-Dokument erstellen..."
        Me.btnPDFErstellen.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnPDFErstellen.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btnPDFErstellen.UseVisualStyleBackColor = True
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.pbPDFDrucker)
        Me.GroupBox3.Controls.Add(Me.Label16)
        Me.GroupBox3.Controls.Add(Me.Label15)
        Me.GroupBox3.Controls.Add(Me.btnPDFErstellen)
        Me.GroupBox3.Controls.Add(Me.btnDruckenStarten)
        Me.GroupBox3.Controls.Add(Me.Label18)
        Me.GroupBox3.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox3.Location = New System.Drawing.Point(4, 309)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(667, 153)
        Me.GroupBox3.TabIndex = 39
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Text = "Druckvorschau"
        '
        'pbPDFDrucker
        '
        Me.pbPDFDrucker.Image = CType(resources.GetObject("pbPDFDrucker.Image"), System.Drawing.Image)
        Me.pbPDFDrucker.Location = New System.Drawing.Point(531, 89)
        Me.pbPDFDrucker.Name = "pbPDFDrucker"
        Me.pbPDFDrucker.Size = New System.Drawing.Size(14, 17)
        Me.pbPDFDrucker.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.pbPDFDrucker.TabIndex = 44
        Me.pbPDFDrucker.TabStop = False
        Me.pbPDFDrucker.Visible = False
        '
        'Label16
        '
        Me.Label16.AutoSize = True
        Me.Label16.BackColor = System.Drawing.Color.Gainsboro
        Me.Label16.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label16.ForeColor = System.Drawing.Color.Black
        Me.Label16.Location = New System.Drawing.Point(243, 94)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(299, 30)
        Me.Label16.TabIndex = 43
        Me.Label16.Text = "Druckvorschau wird geladen." & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Gleichzeitig wird ein PDF-Dokument im Archiv erstell" & _
            "t."
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.BackColor = System.Drawing.Color.Gainsboro
        Me.Label15.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label15.ForeColor = System.Drawing.Color.Black
        Me.Label15.Location = New System.Drawing.Point(243, 29)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(282, 45)
        Me.Label15.TabIndex = 42
        Me.Label15.Text = "Druckvorschau wird geladen.       " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Zum Ausdrucken klicken Sie" & _
            " in der Druckvorschau " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "auf das 'Druckersymbol'"
        '
        'Label18
        '
        Me.Label18.BackColor = System.Drawing.Color.Gainsboro
        Me.Label18.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label18.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label18.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label18.ForeColor = System.Drawing.Color.White
        Me.Label18.Location = New System.Drawing.Point(3, 17)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(661, 133)
        Me.Label18.TabIndex = 44
        Me.Label18.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'btnDWABetrieb
        '
        Me.btnDWABetrieb.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnDWABetrieb.ForeColor = System.Drawing.Color.Black
        Me.btnDWABetrieb.Image = CType(resources.GetObject("btnDWABetrieb.Image"), System.Drawing.Image)
        Me.btnDWABetrieb.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnDWABetrieb.Location = New System.Drawing.Point(9, 27)
        Me.btnDWABetrieb.Name = "btnDWABetrieb"
        Me.btnDWABetrieb.Size = New System.Drawing.Size(231, 56)
        Me.btnDWABetrieb.TabIndex = 40
        Me.btnDWABetrieb.Text = "Datenexport in " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "DWA-Betrieb - Excel-Datei "
        Me.btnDWABetrieb.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnDWABetrieb.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btnDWABetrieb.UseVisualStyleBackColor = True
        '
        'Label13
        '
        Me.Label13.BackColor = System.Drawing.Color.Gray
        Me.Label13.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label13.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label13.ForeColor = System.Drawing.Color.White
        Me.Label13.Location = New System.Drawing.Point(-2, 460)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(673, 55)
        Me.Label13.TabIndex = 42
        Me.Label13.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'gbDWABetrieb
        '
        Me.gbDWABetrieb.Controls.Add(Me.Label14)
        Me.gbDWABetrieb.Controls.Add(Me.btnDWABetrieb)
        Me.gbDWABetrieb.Controls.Add(Me.Label17)
        Me.gbDWABetrieb.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.gbDWABetrieb.Location = New System.Drawing.Point(4, 214)
        Me.gbDWABetrieb.Name = "gbDWABetrieb"
        Me.gbDWABetrieb.Size = New System.Drawing.Size(667, 96)
        Me.gbDWABetrieb.TabIndex = 43
        Me.gbDWABetrieb.TabStop = False
        Me.gbDWABetrieb.Text = "DWA Betrieb"
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.BackColor = System.Drawing.Color.Gainsboro
        Me.Label14.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label14.ForeColor = System.Drawing.Color.Black
        Me.Label14.Location = New System.Drawing.Point(243, 21)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(386, 45)
        Me.Label14.TabIndex = 41
        Me.Label14.Text = "In den Einstellungen zu den Erhebungsbögen (Blaues Eingabefeld)" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "legen Sie d" & _
            "ie Exceldatei 'Erhebungsbogen_Importvorlage_20xx' fest. " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Diese können Sie vo" & _
            "n Ihrem 'DWA-Betrieb Konto' herunterladen"
        '
        'Label17
        '
        Me.Label17.BackColor = System.Drawing.Color.Gainsboro
        Me.Label17.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label17.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label17.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label17.ForeColor = System.Drawing.Color.White
        Me.Label17.Location = New System.Drawing.Point(3, 17)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(661, 76)
        Me.Label17.TabIndex = 43
        Me.Label17.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'frmPE
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.WhiteSmoke
        Me.ClientSize = New System.Drawing.Size(683, 542)
        Me.Controls.Add(Me.cbEH3_LinieEinzeichnen)
        Me.Controls.Add(Me.gbManuell)
        Me.Controls.Add(Me.gbDWABetrieb)
        Me.Controls.Add(Me.GroupBox3)
        Me.Controls.Add(Me.cbNameAusBericht)
        Me.Controls.Add(Me.CBLogo)
        Me.Controls.Add(Me.PB_DwnPfeil)
        Me.Controls.Add(Me.pb32D)
        Me.Controls.Add(Me.pb32C)
        Me.Controls.Add(Me.pb32B)
        Me.Controls.Add(Me.pb32A)
        Me.Controls.Add(Me.pb31C)
        Me.Controls.Add(Me.pb31B)
        Me.Controls.Add(Me.pb31A)
        Me.Controls.Add(Me.cbVorderseiteDrucken)
        Me.Controls.Add(Me.ePictureboxSBStufe)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.PictureboxLOGO)
        Me.Controls.Add(Me.PictureboxSBStufe)
        Me.Controls.Add(Me.StatusStrip1)
        Me.Controls.Add(Me.Button1)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.btnDruckSpeichern)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.ComboAusrichtung)
        Me.Controls.Add(Me.ComboSeitengröße)
        Me.Controls.Add(Me.ComboDrucker)
        Me.Controls.Add(Me.Label13)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.Name = "frmPE"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Drucker Einstellungen"
        CType(Me.PictureboxSBStufe, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureboxLOGO, System.ComponentModel.ISupportInitialize).EndInit()
        Me.StatusStrip1.ResumeLayout(False)
        Me.StatusStrip1.PerformLayout()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        CType(Me.NUD_Spaltenbreite, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NUD_Zeilenhoehe, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.UD_SchriftGroesse, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ePictureboxSBStufe, System.ComponentModel.ISupportInitialize).EndInit()
        Me.gbManuell.ResumeLayout(False)
        Me.gbManuell.PerformLayout()
        CType(Me.pb31A, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pb31B, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pb31C, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pb32A, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pb32B, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pb32C, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pb32D, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PB_DwnPfeil, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox3.PerformLayout()
        CType(Me.pbPDFDrucker, System.ComponentModel.ISupportInitialize).EndInit()
        Me.gbDWABetrieb.ResumeLayout(False)
        Me.gbDWABetrieb.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
