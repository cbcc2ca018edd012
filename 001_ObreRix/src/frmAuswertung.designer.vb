Partial Class frmAuswertung
    Inherits System.Windows.Forms.Form

    'Hinweis: Die folgende Prozedur ist für den Windows Form-Designer erforderlich
    'Das Bearbeiten ist mit dem Windows Form-Designer möglich.  
    'Das Bearbeiten mit dem Code-Editor ist nicht möglich.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmAuswertung))
        Dim ListViewGroup1 As System.Windows.Forms.ListViewGroup = New System.Windows.Forms.ListViewGroup("ListViewGroup", System.Windows.Forms.HorizontalAlignment.Left)
        Dim ChartArea1 As System.Windows.Forms.DataVisualization.Charting.ChartArea = New System.Windows.Forms.DataVisualization.Charting.ChartArea()
        Dim Legend1 As System.Windows.Forms.DataVisualization.Charting.Legend = New System.Windows.Forms.DataVisualization.Charting.Legend()
        Dim Series1 As System.Windows.Forms.DataVisualization.Charting.Series = New System.Windows.Forms.DataVisualization.Charting.Series()
        Dim Series2 As System.Windows.Forms.DataVisualization.Charting.Series = New System.Windows.Forms.DataVisualization.Charting.Series()
        Dim Series3 As System.Windows.Forms.DataVisualization.Charting.Series = New System.Windows.Forms.DataVisualization.Charting.Series()
        Dim Series4 As System.Windows.Forms.DataVisualization.Charting.Series = New System.Windows.Forms.DataVisualization.Charting.Series()
        Dim Series5 As System.Windows.Forms.DataVisualization.Charting.Series = New System.Windows.Forms.DataVisualization.Charting.Series()
        Dim ChartArea2 As System.Windows.Forms.DataVisualization.Charting.ChartArea = New System.Windows.Forms.DataVisualization.Charting.ChartArea()
        Dim Legend2 As System.Windows.Forms.DataVisualization.Charting.Legend = New System.Windows.Forms.DataVisualization.Charting.Legend()
        Dim Series6 As System.Windows.Forms.DataVisualization.Charting.Series = New System.Windows.Forms.DataVisualization.Charting.Series()
        Dim Series7 As System.Windows.Forms.DataVisualization.Charting.Series = New System.Windows.Forms.DataVisualization.Charting.Series()
        Dim Series8 As System.Windows.Forms.DataVisualization.Charting.Series = New System.Windows.Forms.DataVisualization.Charting.Series()
        Dim Series9 As System.Windows.Forms.DataVisualization.Charting.Series = New System.Windows.Forms.DataVisualization.Charting.Series()
        Dim Series10 As System.Windows.Forms.DataVisualization.Charting.Series = New System.Windows.Forms.DataVisualization.Charting.Series()
        Me.SplitContainer1 = New System.Windows.Forms.SplitContainer
        Me.btnAuswahlLaden = New System.Windows.Forms.Button
        Me.btnAuswahlSpeichern = New System.Windows.Forms.Button
        Me.btnCBAufheben = New System.Windows.Forms.Button
        Me.ListView1 = New System.Windows.Forms.ListView
        Me.ColHeader1_Par = New System.Windows.Forms.ColumnHeader
        Me.ColHeader3_SpalteNr = New System.Windows.Forms.ColumnHeader
        Me.ColumnHeaderKAT = New System.Windows.Forms.ColumnHeader
        Me.ColumnHeaderEinheit = New System.Windows.Forms.ColumnHeader
        Me.SumMinMax = New System.Windows.Forms.ColumnHeader
        Me.Label2 = New System.Windows.Forms.Label
        Me.GroupBox2 = New System.Windows.Forms.GroupBox
        Me.udDTPJahr2AW = New System.Windows.Forms.NumericUpDown
        Me.udJahrAW = New System.Windows.Forms.NumericUpDown
        Me.udMonatJahrAW = New System.Windows.Forms.NumericUpDown
        Me.udMonatsZahl = New System.Windows.Forms.NumericUpDown
        Me.Label4 = New System.Windows.Forms.Label
        Me.cbGanzenTagTB = New System.Windows.Forms.CheckBox
        Me.DTPTag = New System.Windows.Forms.DateTimePicker
        Me.RBTag = New System.Windows.Forms.RadioButton
        Me.CBJahr2 = New System.Windows.Forms.CheckBox
        Me.RBJahr = New System.Windows.Forms.RadioButton
        Me.RBMonat = New System.Windows.Forms.RadioButton
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.CBWerteAnzeigen = New System.Windows.Forms.CheckBox
        Me.CBLinieGrenzwertMin = New System.Windows.Forms.CheckBox
        Me.CBLinieGrenzwertMax = New System.Windows.Forms.CheckBox
        Me.CBLinieGrenzwertMaxTW = New System.Windows.Forms.CheckBox
        Me.cbTWGelbEinfarben = New System.Windows.Forms.CheckBox
        Me.CBLog = New System.Windows.Forms.CheckBox
        Me.CB3D = New System.Windows.Forms.CheckBox
        Me.CBZebra = New System.Windows.Forms.CheckBox
        Me.CBNullWert = New System.Windows.Forms.CheckBox
        Me.TrackBar1 = New System.Windows.Forms.TrackBar
        Me.GroupBox6 = New System.Windows.Forms.GroupBox
        Me.NumericUpDown2 = New System.Windows.Forms.NumericUpDown
        Me.CBGM = New System.Windows.Forms.CheckBox
        Me.TB85 = New System.Windows.Forms.TextBox
        Me.Label6 = New System.Windows.Forms.Label
        Me.NumericUpDown1 = New System.Windows.Forms.NumericUpDown
        Me.CBLinieiM = New System.Windows.Forms.CheckBox
        Me.CBLinie85 = New System.Windows.Forms.CheckBox
        Me.ComboDiaTyp = New System.Windows.Forms.ComboBox
        Me.SplitContainer2 = New System.Windows.Forms.SplitContainer
        Me.TrackBarZoom = New System.Windows.Forms.TrackBar
        Me.PictureBox2 = New System.Windows.Forms.PictureBox
        Me.PictureBox3 = New System.Windows.Forms.PictureBox
        Me.SplitContainer3 = New System.Windows.Forms.SplitContainer
        Me.Chart1 = New System.Windows.Forms.DataVisualization.Charting.Chart
        Me.Chart2 = New System.Windows.Forms.DataVisualization.Charting.Chart
        Me.txtBemerkungen = New System.Windows.Forms.TextBox
        Me.PictureBox1 = New System.Windows.Forms.PictureBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.StatusStrip1 = New System.Windows.Forms.StatusStrip
        Me.ToolStripStatusLabel1 = New System.Windows.Forms.ToolStripStatusLabel
        Me.GridGrafik = New dalneVia.Grid
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        Me.SplitContainer1.Panel1.SuspendLayout()
        Me.SplitContainer1.Panel2.SuspendLayout()
        Me.SplitContainer1.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        CType(Me.udDTPJahr2AW, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.udJahrAW, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.udMonatJahrAW, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.udMonatsZahl, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox1.SuspendLayout()
        CType(Me.TrackBar1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox6.SuspendLayout()
        CType(Me.NumericUpDown2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.NumericUpDown1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitContainer2.Panel1.SuspendLayout()
        Me.SplitContainer2.Panel2.SuspendLayout()
        Me.SplitContainer2.SuspendLayout()
        CType(Me.TrackBarZoom, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox3, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitContainer3.Panel1.SuspendLayout()
        Me.SplitContainer3.Panel2.SuspendLayout()
        Me.SplitContainer3.SuspendLayout()
        CType(Me.Chart1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Chart2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.StatusStrip1.SuspendLayout()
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
        Me.SplitContainer1.Panel1.Controls.Add(Me.btnAuswahlLaden)
        Me.SplitContainer1.Panel1.Controls.Add(Me.btnAuswahlSpeichern)
        Me.SplitContainer1.Panel1.Controls.Add(Me.btnCBAufheben)
        Me.SplitContainer1.Panel1.Controls.Add(Me.ListView1)
        Me.SplitContainer1.Panel1.Controls.Add(Me.Label2)
        Me.SplitContainer1.Panel1.Controls.Add(Me.GroupBox2)
        Me.SplitContainer1.Panel1.Controls.Add(Me.GroupBox1)
        Me.SplitContainer1.Panel1MinSize = 220
        '
        'SplitContainer1.Panel2
        '
        Me.SplitContainer1.Panel2.Controls.Add(Me.SplitContainer2)
        Me.SplitContainer1.Size = New System.Drawing.Size(945, 634)
        Me.SplitContainer1.SplitterDistance = 220
        Me.SplitContainer1.SplitterWidth = 6
        Me.SplitContainer1.TabIndex = 0
        '
        'btnAuswahlLaden
        '
        Me.btnAuswahlLaden.BackColor = System.Drawing.SystemColors.Control
        Me.btnAuswahlLaden.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnAuswahlLaden.Image = CType(resources.GetObject("btnAuswahlLaden.Image"), System.Drawing.Image)
        Me.btnAuswahlLaden.Location = New System.Drawing.Point(130, 332)
        Me.btnAuswahlLaden.Name = "btnAuswahlLaden"
        Me.btnAuswahlLaden.Size = New System.Drawing.Size(23, 23)
        Me.btnAuswahlLaden.TabIndex = 56
        Me.ToolTip1.SetToolTip(Me.btnAuswahlLaden, "Gespeicherte Auswahl laden")
        Me.btnAuswahlLaden.UseVisualStyleBackColor = True
        '
        'btnAuswahlSpeichern
        '
        Me.btnAuswahlSpeichern.BackColor = System.Drawing.SystemColors.Control
        Me.btnAuswahlSpeichern.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnAuswahlSpeichern.Image = CType(resources.GetObject("btnAuswahlSpeichern.Image"), System.Drawing.Image)
        Me.btnAuswahlSpeichern.Location = New System.Drawing.Point(154, 332)
        Me.btnAuswahlSpeichern.Name = "btnAuswahlSpeichern"
        Me.btnAuswahlSpeichern.Size = New System.Drawing.Size(23, 23)
        Me.btnAuswahlSpeichern.TabIndex = 55
        Me.ToolTip1.SetToolTip(Me.btnAuswahlSpeichern, "Auswahl speichern")
        Me.btnAuswahlSpeichern.UseVisualStyleBackColor = True
        '
        'btnCBAufheben
        '
        Me.btnCBAufheben.BackColor = System.Drawing.SystemColors.Control
        Me.btnCBAufheben.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnCBAufheben.Image = CType(resources.GetObject("btnCBAufheben.Image"), System.Drawing.Image)
        Me.btnCBAufheben.Location = New System.Drawing.Point(194, 332)
        Me.btnCBAufheben.Name = "btnCBAufheben"
        Me.btnCBAufheben.Size = New System.Drawing.Size(23, 23)
        Me.btnCBAufheben.TabIndex = 46
        Me.ToolTip1.SetToolTip(Me.btnCBAufheben, "Auswahl löschen")
        Me.btnCBAufheben.UseVisualStyleBackColor = True
        '
        'ListView1
        '
        Me.ListView1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ListView1.BackColor = System.Drawing.SystemColors.Window
        Me.ListView1.CheckBoxes = True
        Me.ListView1.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColHeader1_Par, Me.ColHeader3_SpalteNr, Me.ColumnHeaderKAT, Me.ColumnHeaderEinheit, Me.SumMinMax})
        Me.ListView1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ListView1.FullRowSelect = True
        ListViewGroup1.Header = "ListViewGroup"
        ListViewGroup1.Name = "ListViewGroup1"
        Me.ListView1.Groups.AddRange(New System.Windows.Forms.ListViewGroup() {ListViewGroup1})
        Me.ListView1.Location = New System.Drawing.Point(1, 355)
        Me.ListView1.MultiSelect = False
        Me.ListView1.Name = "ListView1"
        Me.ListView1.Size = New System.Drawing.Size(218, 279)
        Me.ListView1.TabIndex = 6
        Me.ListView1.UseCompatibleStateImageBehavior = False
        Me.ListView1.View = System.Windows.Forms.View.Details
        '
        'ColHeader1_Par
        '
        Me.ColHeader1_Par.Text = "Parameter"
        Me.ColHeader1_Par.Width = 370
        '
        'ColHeader3_SpalteNr
        '
        Me.ColHeader3_SpalteNr.Text = "DBNr"
        Me.ColHeader3_SpalteNr.Width = 0
        '
        'ColumnHeaderKAT
        '
        Me.ColumnHeaderKAT.Text = "KAT"
        Me.ColumnHeaderKAT.Width = 0
        '
        'ColumnHeaderEinheit
        '
        Me.ColumnHeaderEinheit.Width = 0
        '
        'SumMinMax
        '
        Me.SumMinMax.Width = 0
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.ForeColor = System.Drawing.Color.White
        Me.Label2.Location = New System.Drawing.Point(3, 339)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(89, 13)
        Me.Label2.TabIndex = 5
        Me.Label2.Text = "Parameter (max7)"
        '
        'GroupBox2
        '
        Me.GroupBox2.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox2.Controls.Add(Me.udDTPJahr2AW)
        Me.GroupBox2.Controls.Add(Me.udJahrAW)
        Me.GroupBox2.Controls.Add(Me.udMonatJahrAW)
        Me.GroupBox2.Controls.Add(Me.udMonatsZahl)
        Me.GroupBox2.Controls.Add(Me.Label4)
        Me.GroupBox2.Controls.Add(Me.cbGanzenTagTB)
        Me.GroupBox2.Controls.Add(Me.DTPTag)
        Me.GroupBox2.Controls.Add(Me.RBTag)
        Me.GroupBox2.Controls.Add(Me.CBJahr2)
        Me.GroupBox2.Controls.Add(Me.RBJahr)
        Me.GroupBox2.Controls.Add(Me.RBMonat)
        Me.GroupBox2.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox2.ForeColor = System.Drawing.Color.Yellow
        Me.GroupBox2.Location = New System.Drawing.Point(3, 172)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(214, 152)
        Me.GroupBox2.TabIndex = 3
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Auswertungszeitraum"
        '
        'udDTPJahr2AW
        '
        Me.udDTPJahr2AW.BackColor = System.Drawing.Color.White
        Me.udDTPJahr2AW.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.udDTPJahr2AW.Location = New System.Drawing.Point(79, 120)
        Me.udDTPJahr2AW.Maximum = New Decimal(New Integer() {2500, 0, 0, 0})
        Me.udDTPJahr2AW.Minimum = New Decimal(New Integer() {1990, 0, 0, 0})
        Me.udDTPJahr2AW.Name = "udDTPJahr2AW"
        Me.udDTPJahr2AW.ReadOnly = True
        Me.udDTPJahr2AW.Size = New System.Drawing.Size(70, 22)
        Me.udDTPJahr2AW.TabIndex = 91
        Me.udDTPJahr2AW.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.udDTPJahr2AW.Value = New Decimal(New Integer() {2024, 0, 0, 0})
        '
        'udJahrAW
        '
        Me.udJahrAW.BackColor = System.Drawing.Color.White
        Me.udJahrAW.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.udJahrAW.Location = New System.Drawing.Point(79, 19)
        Me.udJahrAW.Maximum = New Decimal(New Integer() {2500, 0, 0, 0})
        Me.udJahrAW.Minimum = New Decimal(New Integer() {1990, 0, 0, 0})
        Me.udJahrAW.Name = "udJahrAW"
        Me.udJahrAW.ReadOnly = True
        Me.udJahrAW.Size = New System.Drawing.Size(70, 22)
        Me.udJahrAW.TabIndex = 90
        Me.udJahrAW.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.udJahrAW.Value = New Decimal(New Integer() {2024, 0, 0, 0})
        '
        'udMonatJahrAW
        '
        Me.udMonatJahrAW.BackColor = System.Drawing.Color.White
        Me.udMonatJahrAW.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.udMonatJahrAW.Location = New System.Drawing.Point(127, 49)
        Me.udMonatJahrAW.Maximum = New Decimal(New Integer() {2500, 0, 0, 0})
        Me.udMonatJahrAW.Minimum = New Decimal(New Integer() {1990, 0, 0, 0})
        Me.udMonatJahrAW.Name = "udMonatJahrAW"
        Me.udMonatJahrAW.ReadOnly = True
        Me.udMonatJahrAW.Size = New System.Drawing.Size(63, 22)
        Me.udMonatJahrAW.TabIndex = 89
        Me.udMonatJahrAW.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.udMonatJahrAW.Value = New Decimal(New Integer() {2024, 0, 0, 0})
        '
        'udMonatsZahl
        '
        Me.udMonatsZahl.BackColor = System.Drawing.Color.White
        Me.udMonatsZahl.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.udMonatsZahl.Location = New System.Drawing.Point(79, 49)
        Me.udMonatsZahl.Maximum = New Decimal(New Integer() {12, 0, 0, 0})
        Me.udMonatsZahl.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.udMonatsZahl.Name = "udMonatsZahl"
        Me.udMonatsZahl.ReadOnly = True
        Me.udMonatsZahl.Size = New System.Drawing.Size(45, 22)
        Me.udMonatsZahl.TabIndex = 88
        Me.udMonatsZahl.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.udMonatsZahl.Value = New Decimal(New Integer() {3, 0, 0, 0})
        '
        'Label4
        '
        Me.Label4.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label4.BackColor = System.Drawing.Color.White
        Me.Label4.Location = New System.Drawing.Point(3, 110)
        Me.Label4.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(209, 2)
        Me.Label4.TabIndex = 76
        '
        'cbGanzenTagTB
        '
        Me.cbGanzenTagTB.AutoSize = True
        Me.cbGanzenTagTB.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cbGanzenTagTB.ForeColor = System.Drawing.Color.White
        Me.cbGanzenTagTB.Location = New System.Drawing.Point(58, 83)
        Me.cbGanzenTagTB.Name = "cbGanzenTagTB"
        Me.cbGanzenTagTB.Size = New System.Drawing.Size(15, 14)
        Me.cbGanzenTagTB.TabIndex = 75
        Me.ToolTip1.SetToolTip(Me.cbGanzenTagTB, "24h Zeitleiste aktivieren. (Zeitraster = 15 Minuten)" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Sind mehrere " & _
                "Werte im gleichen Zeitraster enthalten," & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "dann wird der letzte (jüngste) Wert angezeigt." & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & " ")
        Me.cbGanzenTagTB.UseVisualStyleBackColor = True
        '
        'DTPTag
        '
        Me.DTPTag.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.DTPTag.CustomFormat = "ddd.   dd.MM.yyyy"
        Me.DTPTag.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.DTPTag.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.DTPTag.Location = New System.Drawing.Point(79, 78)
        Me.DTPTag.Name = "DTPTag"
        Me.DTPTag.Size = New System.Drawing.Size(132, 22)
        Me.DTPTag.TabIndex = 74
        Me.DTPTag.Value = New Date(2014, 1, 31, 0, 30, 28, 0)
        '
        'RBTag
        '
        Me.RBTag.AutoSize = True
        Me.RBTag.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.RBTag.ForeColor = System.Drawing.Color.White
        Me.RBTag.Location = New System.Drawing.Point(5, 79)
        Me.RBTag.Name = "RBTag"
        Me.RBTag.Size = New System.Drawing.Size(46, 19)
        Me.RBTag.TabIndex = 73
        Me.RBTag.Text = "Tag"
        Me.ToolTip1.SetToolTip(Me.RBTag, "Stellt Daten aus dem Tagesbericht dar")
        Me.RBTag.UseVisualStyleBackColor = True
        '
        'CBJahr2
        '
        Me.CBJahr2.AutoSize = True
        Me.CBJahr2.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CBJahr2.ForeColor = System.Drawing.Color.White
        Me.CBJahr2.Location = New System.Drawing.Point(5, 123)
        Me.CBJahr2.Name = "CBJahr2"
        Me.CBJahr2.Size = New System.Drawing.Size(77, 19)
        Me.CBJahr2.TabIndex = 5
        Me.CBJahr2.Text = "Vergleich"
        Me.ToolTip1.SetToolTip(Me.CBJahr2, "Jahresvergleich")
        Me.CBJahr2.UseVisualStyleBackColor = True
        '
        'RBJahr
        '
        Me.RBJahr.AutoSize = True
        Me.RBJahr.Checked = True
        Me.RBJahr.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.RBJahr.ForeColor = System.Drawing.Color.White
        Me.RBJahr.Location = New System.Drawing.Point(5, 18)
        Me.RBJahr.Name = "RBJahr"
        Me.RBJahr.Size = New System.Drawing.Size(49, 19)
        Me.RBJahr.TabIndex = 1
        Me.RBJahr.TabStop = True
        Me.RBJahr.Text = "Jahr"
        Me.ToolTip1.SetToolTip(Me.RBJahr, "Stellt Jahresdaten dar")
        Me.RBJahr.UseVisualStyleBackColor = True
        '
        'RBMonat
        '
        Me.RBMonat.AutoSize = True
        Me.RBMonat.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.RBMonat.ForeColor = System.Drawing.Color.White
        Me.RBMonat.Location = New System.Drawing.Point(5, 50)
        Me.RBMonat.Name = "RBMonat"
        Me.RBMonat.Size = New System.Drawing.Size(60, 19)
        Me.RBMonat.TabIndex = 0
        Me.RBMonat.Text = "Monat"
        Me.ToolTip1.SetToolTip(Me.RBMonat, "Stellt Daten aus dem Monatsbericht dar")
        Me.RBMonat.UseVisualStyleBackColor = True
        '
        'GroupBox1
        '
        Me.GroupBox1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox1.Controls.Add(Me.CBWerteAnzeigen)
        Me.GroupBox1.Controls.Add(Me.CBLinieGrenzwertMin)
        Me.GroupBox1.Controls.Add(Me.CBLinieGrenzwertMax)
        Me.GroupBox1.Controls.Add(Me.CBLinieGrenzwertMaxTW)
        Me.GroupBox1.Controls.Add(Me.cbTWGelbEinfarben)
        Me.GroupBox1.Controls.Add(Me.CBLog)
        Me.GroupBox1.Controls.Add(Me.CB3D)
        Me.GroupBox1.Controls.Add(Me.CBZebra)
        Me.GroupBox1.Controls.Add(Me.CBNullWert)
        Me.GroupBox1.Controls.Add(Me.TrackBar1)
        Me.GroupBox1.Controls.Add(Me.GroupBox6)
        Me.GroupBox1.Controls.Add(Me.ComboDiaTyp)
        Me.GroupBox1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox1.ForeColor = System.Drawing.Color.Yellow
        Me.GroupBox1.Location = New System.Drawing.Point(3, 2)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(215, 164)
        Me.GroupBox1.TabIndex = 1
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Diagrammtyp"
        '
        'CBWerteAnzeigen
        '
        Me.CBWerteAnzeigen.AutoSize = True
        Me.CBWerteAnzeigen.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CBWerteAnzeigen.ForeColor = System.Drawing.Color.White
        Me.CBWerteAnzeigen.Location = New System.Drawing.Point(5, 106)
        Me.CBWerteAnzeigen.Name = "CBWerteAnzeigen"
        Me.CBWerteAnzeigen.Size = New System.Drawing.Size(112, 19)
        Me.CBWerteAnzeigen.TabIndex = 8
        Me.CBWerteAnzeigen.Text = "Werte anzeigen"
        Me.ToolTip1.SetToolTip(Me.CBWerteAnzeigen, "Werte im Diagramm anzeigen")
        Me.CBWerteAnzeigen.UseVisualStyleBackColor = True
        '
        'CBLinieGrenzwertMin
        '
        Me.CBLinieGrenzwertMin.AutoSize = True
        Me.CBLinieGrenzwertMin.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CBLinieGrenzwertMin.ForeColor = System.Drawing.Color.White
        Me.CBLinieGrenzwertMin.Location = New System.Drawing.Point(100, 139)
        Me.CBLinieGrenzwertMin.Name = "CBLinieGrenzwertMin"
        Me.CBLinieGrenzwertMin.Size = New System.Drawing.Size(47, 19)
        Me.CBLinieGrenzwertMin.TabIndex = 66
        Me.CBLinieGrenzwertMin.Text = "Min"
        Me.ToolTip1.SetToolTip(Me.CBLinieGrenzwertMin, "Grrenzwert Min" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "(Nicht wählbar, wenn kein Grenzwert vorhanden)")
        Me.CBLinieGrenzwertMin.UseVisualStyleBackColor = True
        '
        'CBLinieGrenzwertMax
        '
        Me.CBLinieGrenzwertMax.AutoSize = True
        Me.CBLinieGrenzwertMax.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CBLinieGrenzwertMax.ForeColor = System.Drawing.Color.White
        Me.CBLinieGrenzwertMax.Location = New System.Drawing.Point(5, 139)
        Me.CBLinieGrenzwertMax.Name = "CBLinieGrenzwertMax"
        Me.CBLinieGrenzwertMax.Size = New System.Drawing.Size(100, 19)
        Me.CBLinieGrenzwertMax.TabIndex = 65
        Me.CBLinieGrenzwertMax.Text = "Grenzert Max"
        Me.ToolTip1.SetToolTip(Me.CBLinieGrenzwertMax, "Grrenzwert Max" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "(Nicht wählbar, wenn kein Grenzwert vorhanden)")
        Me.CBLinieGrenzwertMax.UseVisualStyleBackColor = True
        '
        'CBLinieGrenzwertMaxTW
        '
        Me.CBLinieGrenzwertMaxTW.AutoSize = True
        Me.CBLinieGrenzwertMaxTW.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CBLinieGrenzwertMaxTW.ForeColor = System.Drawing.Color.White
        Me.CBLinieGrenzwertMaxTW.Location = New System.Drawing.Point(146, 139)
        Me.CBLinieGrenzwertMaxTW.Name = "CBLinieGrenzwertMaxTW"
        Me.CBLinieGrenzwertMaxTW.Size = New System.Drawing.Size(68, 19)
        Me.CBLinieGrenzwertMaxTW.TabIndex = 67
        Me.CBLinieGrenzwertMaxTW.Text = "MaxTW"
        Me.ToolTip1.SetToolTip(Me.CBLinieGrenzwertMaxTW, "Grrenzwert Max bei Trockenwetter" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "(Nicht wählbar, wenn kein Grenzwert vor" & _
                "handen)")
        Me.CBLinieGrenzwertMaxTW.UseVisualStyleBackColor = True
        '
        'cbTWGelbEinfarben
        '
        Me.cbTWGelbEinfarben.AutoSize = True
        Me.cbTWGelbEinfarben.Checked = True
        Me.cbTWGelbEinfarben.CheckState = System.Windows.Forms.CheckState.Checked
        Me.cbTWGelbEinfarben.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cbTWGelbEinfarben.ForeColor = System.Drawing.Color.White
        Me.cbTWGelbEinfarben.Location = New System.Drawing.Point(15, 122)
        Me.cbTWGelbEinfarben.Name = "cbTWGelbEinfarben"
        Me.cbTWGelbEinfarben.Size = New System.Drawing.Size(135, 19)
        Me.cbTWGelbEinfarben.TabIndex = 69
        Me.cbTWGelbEinfarben.Text = "TW-Werte einfärben"
        Me.ToolTip1.SetToolTip(Me.cbTWGelbEinfarben, "Ist der angezeigte Wert ein Trockenwetterwert" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "dann wird dieser gelb eingefärbt" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10))
        Me.cbTWGelbEinfarben.UseVisualStyleBackColor = True
        '
        'CBLog
        '
        Me.CBLog.AutoSize = True
        Me.CBLog.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CBLog.ForeColor = System.Drawing.Color.White
        Me.CBLog.Location = New System.Drawing.Point(5, 42)
        Me.CBLog.Name = "CBLog"
        Me.CBLog.Size = New System.Drawing.Size(104, 19)
        Me.CBLog.TabIndex = 6
        Me.CBLog.Text = "Logarithmisch"
        Me.ToolTip1.SetToolTip(Me.CBLog, "- Logarithmische Anzeige -" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Zur gleichzeitigen Anz" & _
                "eige von" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "großen und kleinen Werten.")
        Me.CBLog.UseVisualStyleBackColor = True
        '
        'CB3D
        '
        Me.CB3D.AutoSize = True
        Me.CB3D.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CB3D.ForeColor = System.Drawing.Color.White
        Me.CB3D.Location = New System.Drawing.Point(5, 59)
        Me.CB3D.Name = "CB3D"
        Me.CB3D.Size = New System.Drawing.Size(42, 19)
        Me.CB3D.TabIndex = 63
        Me.CB3D.Text = "3D"
        Me.CB3D.UseVisualStyleBackColor = True
        '
        'CBZebra
        '
        Me.CBZebra.AutoSize = True
        Me.CBZebra.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CBZebra.ForeColor = System.Drawing.Color.White
        Me.CBZebra.Location = New System.Drawing.Point(5, 74)
        Me.CBZebra.Name = "CBZebra"
        Me.CBZebra.Size = New System.Drawing.Size(58, 19)
        Me.CBZebra.TabIndex = 9
        Me.CBZebra.Text = "Zebra"
        Me.CBZebra.UseVisualStyleBackColor = True
        '
        'CBNullWert
        '
        Me.CBNullWert.AutoSize = True
        Me.CBNullWert.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CBNullWert.ForeColor = System.Drawing.Color.White
        Me.CBNullWert.Location = New System.Drawing.Point(5, 90)
        Me.CBNullWert.Name = "CBNullWert"
        Me.CBNullWert.Size = New System.Drawing.Size(107, 19)
        Me.CBNullWert.TabIndex = 64
        Me.CBNullWert.Text = "0 = letzter Wert"
        Me.ToolTip1.SetToolTip(Me.CBNullWert, "Wenn der letzte angezeigte Wert '0' ist, dann wird" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "stat" & _
                "tdessen der vorherige Wert verwendet.")
        Me.CBNullWert.UseVisualStyleBackColor = True
        '
        'TrackBar1
        '
        Me.TrackBar1.AutoSize = False
        Me.TrackBar1.LargeChange = 1
        Me.TrackBar1.Location = New System.Drawing.Point(44, 59)
        Me.TrackBar1.Maximum = 44
        Me.TrackBar1.Name = "TrackBar1"
        Me.TrackBar1.Size = New System.Drawing.Size(71, 21)
        Me.TrackBar1.TabIndex = 62
        Me.TrackBar1.TickStyle = System.Windows.Forms.TickStyle.None
        Me.TrackBar1.Value = 10
        '
        'GroupBox6
        '
        Me.GroupBox6.Controls.Add(Me.NumericUpDown2)
        Me.GroupBox6.Controls.Add(Me.CBGM)
        Me.GroupBox6.Controls.Add(Me.TB85)
        Me.GroupBox6.Controls.Add(Me.Label6)
        Me.GroupBox6.Controls.Add(Me.NumericUpDown1)
        Me.GroupBox6.Controls.Add(Me.CBLinieiM)
        Me.GroupBox6.Controls.Add(Me.CBLinie85)
        Me.GroupBox6.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox6.ForeColor = System.Drawing.Color.White
        Me.GroupBox6.Location = New System.Drawing.Point(125, 1)
        Me.GroupBox6.Name = "GroupBox6"
        Me.GroupBox6.Size = New System.Drawing.Size(89, 103)
        Me.GroupBox6.TabIndex = 12
        Me.GroupBox6.TabStop = False
        '
        'NumericUpDown2
        '
        Me.NumericUpDown2.BackColor = System.Drawing.Color.White
        Me.NumericUpDown2.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.NumericUpDown2.Location = New System.Drawing.Point(46, 59)
        Me.NumericUpDown2.Maximum = New Decimal(New Integer() {60, 0, 0, 0})
        Me.NumericUpDown2.Minimum = New Decimal(New Integer() {2, 0, 0, 0})
        Me.NumericUpDown2.Name = "NumericUpDown2"
        Me.NumericUpDown2.Size = New System.Drawing.Size(39, 21)
        Me.NumericUpDown2.TabIndex = 66
        Me.ToolTip1.SetToolTip(Me.NumericUpDown2, "Werte")
        Me.NumericUpDown2.Value = New Decimal(New Integer() {30, 0, 0, 0})
        '
        'CBGM
        '
        Me.CBGM.AutoSize = True
        Me.CBGM.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CBGM.ForeColor = System.Drawing.Color.White
        Me.CBGM.Location = New System.Drawing.Point(4, 59)
        Me.CBGM.Name = "CBGM"
        Me.CBGM.Size = New System.Drawing.Size(46, 19)
        Me.CBGM.TabIndex = 65
        Me.CBGM.Text = "GM"
        Me.ToolTip1.SetToolTip(Me.CBGM, "Gleitender Mittelwert")
        Me.CBGM.UseVisualStyleBackColor = True
        '
        'TB85
        '
        Me.TB85.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TB85.Location = New System.Drawing.Point(47, 35)
        Me.TB85.Name = "TB85"
        Me.TB85.Size = New System.Drawing.Size(39, 21)
        Me.TB85.TabIndex = 14
        Me.TB85.Text = "85"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.ForeColor = System.Drawing.Color.White
        Me.Label6.Location = New System.Drawing.Point(3, 14)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(39, 15)
        Me.Label6.TabIndex = 13
        Me.Label6.Text = "Farbe"
        '
        'NumericUpDown1
        '
        Me.NumericUpDown1.BackColor = System.Drawing.Color.White
        Me.NumericUpDown1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.NumericUpDown1.Location = New System.Drawing.Point(47, 12)
        Me.NumericUpDown1.Maximum = New Decimal(New Integer() {10, 0, 0, 0})
        Me.NumericUpDown1.Name = "NumericUpDown1"
        Me.NumericUpDown1.Size = New System.Drawing.Size(39, 21)
        Me.NumericUpDown1.TabIndex = 12
        Me.NumericUpDown1.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'CBLinieiM
        '
        Me.CBLinieiM.AutoSize = True
        Me.CBLinieiM.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CBLinieiM.ForeColor = System.Drawing.Color.White
        Me.CBLinieiM.Location = New System.Drawing.Point(4, 81)
        Me.CBLinieiM.Name = "CBLinieiM"
        Me.CBLinieiM.Size = New System.Drawing.Size(79, 19)
        Me.CBLinieiM.TabIndex = 11
        Me.CBLinieiM.Text = "Mittelwert"
        Me.ToolTip1.SetToolTip(Me.CBLinieiM, "Mittelwert aus allen Messwerten")
        Me.CBLinieiM.UseVisualStyleBackColor = True
        '
        'CBLinie85
        '
        Me.CBLinie85.AutoSize = True
        Me.CBLinie85.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CBLinie85.ForeColor = System.Drawing.Color.White
        Me.CBLinie85.Location = New System.Drawing.Point(4, 37)
        Me.CBLinie85.Name = "CBLinie85"
        Me.CBLinie85.Size = New System.Drawing.Size(37, 19)
        Me.CBLinie85.TabIndex = 10
        Me.CBLinie85.Text = "%"
        Me.ToolTip1.SetToolTip(Me.CBLinie85, "Percentilwert")
        Me.CBLinie85.UseVisualStyleBackColor = True
        '
        'ComboDiaTyp
        '
        Me.ComboDiaTyp.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboDiaTyp.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ComboDiaTyp.FormattingEnabled = True
        Me.ComboDiaTyp.Location = New System.Drawing.Point(3, 18)
        Me.ComboDiaTyp.Name = "ComboDiaTyp"
        Me.ComboDiaTyp.Size = New System.Drawing.Size(118, 23)
        Me.ComboDiaTyp.TabIndex = 7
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
        Me.SplitContainer2.Panel1.Controls.Add(Me.TrackBarZoom)
        Me.SplitContainer2.Panel1.Controls.Add(Me.PictureBox2)
        Me.SplitContainer2.Panel1.Controls.Add(Me.PictureBox3)
        Me.SplitContainer2.Panel1.Controls.Add(Me.SplitContainer3)
        Me.SplitContainer2.Panel1.Controls.Add(Me.txtBemerkungen)
        Me.SplitContainer2.Panel1.Controls.Add(Me.PictureBox1)
        Me.SplitContainer2.Panel1.Controls.Add(Me.Label1)
        Me.SplitContainer2.Panel1.Controls.Add(Me.Label3)
        '
        'SplitContainer2.Panel2
        '
        Me.SplitContainer2.Panel2.Controls.Add(Me.StatusStrip1)
        Me.SplitContainer2.Panel2.Controls.Add(Me.GridGrafik)
        Me.SplitContainer2.Size = New System.Drawing.Size(719, 634)
        Me.SplitContainer2.SplitterDistance = 484
        Me.SplitContainer2.SplitterWidth = 6
        Me.SplitContainer2.TabIndex = 36
        '
        'TrackBarZoom
        '
        Me.TrackBarZoom.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TrackBarZoom.AutoSize = False
        Me.TrackBarZoom.BackColor = System.Drawing.Color.PowderBlue
        Me.TrackBarZoom.LargeChange = 31
        Me.TrackBarZoom.Location = New System.Drawing.Point(68, 30)
        Me.TrackBarZoom.Margin = New System.Windows.Forms.Padding(0)
        Me.TrackBarZoom.Maximum = 336
        Me.TrackBarZoom.Minimum = 1
        Me.TrackBarZoom.Name = "TrackBarZoom"
        Me.TrackBarZoom.Size = New System.Drawing.Size(620, 18)
        Me.TrackBarZoom.TabIndex = 71
        Me.TrackBarZoom.TickStyle = System.Windows.Forms.TickStyle.None
        Me.ToolTip1.SetToolTip(Me.TrackBarZoom, "Ziehen Sie den Schieberegler mit der Maus " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "um die Jahresdaten tagesweise anzuzeigen." & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Ein Klick in den Reglerbereich verschiebt die Daten um 31 Tage.")
        Me.TrackBarZoom.Value = 1
        '
        'PictureBox2
        '
        Me.PictureBox2.BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.PictureBox2.Location = New System.Drawing.Point(271, 5)
        Me.PictureBox2.Name = "PictureBox2"
        Me.PictureBox2.Size = New System.Drawing.Size(29, 28)
        Me.PictureBox2.TabIndex = 70
        Me.PictureBox2.TabStop = False
        Me.PictureBox2.Visible = False
        '
        'PictureBox3
        '
        Me.PictureBox3.BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.PictureBox3.Location = New System.Drawing.Point(306, 5)
        Me.PictureBox3.Name = "PictureBox3"
        Me.PictureBox3.Size = New System.Drawing.Size(29, 28)
        Me.PictureBox3.TabIndex = 69
        Me.PictureBox3.TabStop = False
        Me.PictureBox3.Visible = False
        '
        'SplitContainer3
        '
        Me.SplitContainer3.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.SplitContainer3.Location = New System.Drawing.Point(3, 51)
        Me.SplitContainer3.Name = "SplitContainer3"
        Me.SplitContainer3.Orientation = System.Windows.Forms.Orientation.Horizontal
        '
        'SplitContainer3.Panel1
        '
        Me.SplitContainer3.Panel1.Controls.Add(Me.Chart1)
        '
        'SplitContainer3.Panel2
        '
        Me.SplitContainer3.Panel2.Controls.Add(Me.Chart2)
        Me.SplitContainer3.Size = New System.Drawing.Size(713, 430)
        Me.SplitContainer3.SplitterDistance = 211
        Me.SplitContainer3.SplitterWidth = 6
        Me.SplitContainer3.TabIndex = 64
        '
        'Chart1
        '
        ChartArea1.AxisY2.InterlacedColor = System.Drawing.Color.White
        ChartArea1.Name = "ChartArea1"
        Me.Chart1.ChartAreas.Add(ChartArea1)
        Me.Chart1.Cursor = System.Windows.Forms.Cursors.Default
        Me.Chart1.Dock = System.Windows.Forms.DockStyle.Fill
        Legend1.Alignment = System.Drawing.StringAlignment.Center
        Legend1.Docking = System.Windows.Forms.DataVisualization.Charting.Docking.Bottom
        Legend1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Legend1.IsTextAutoFit = False
        Legend1.Name = "Legend1"
        Legend1.ShadowOffset = 3
        Legend1.TitleFont = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Chart1.Legends.Add(Legend1)
        Me.Chart1.Location = New System.Drawing.Point(0, 0)
        Me.Chart1.Name = "Chart1"
        Me.Chart1.PaletteCustomColors = New System.Drawing.Color() {System.Drawing.Color.DodgerBlue, System.Drawing.Color.Coral, System.Drawing.Color.YellowGreen, System.Drawing.Color.Red, System.Drawing.Color.DarkGray}
        Series1.ChartArea = "ChartArea1"
        Series1.Legend = "Legend1"
        Series1.Name = "Series1"
        Series2.ChartArea = "ChartArea1"
        Series2.Legend = "Legend1"
        Series2.Name = "Series2"
        Series3.ChartArea = "ChartArea1"
        Series3.Legend = "Legend1"
        Series3.Name = "Series3"
        Series4.ChartArea = "ChartArea1"
        Series4.Legend = "Legend1"
        Series4.Name = "Series4"
        Series5.ChartArea = "ChartArea1"
        Series5.Legend = "Legend1"
        Series5.Name = "Series5"
        Me.Chart1.Series.Add(Series1)
        Me.Chart1.Series.Add(Series2)
        Me.Chart1.Series.Add(Series3)
        Me.Chart1.Series.Add(Series4)
        Me.Chart1.Series.Add(Series5)
        Me.Chart1.Size = New System.Drawing.Size(713, 211)
        Me.Chart1.TabIndex = 3
        Me.Chart1.Text = "Chart4"
        '
        'Chart2
        '
        ChartArea2.Name = "ChartArea1"
        Me.Chart2.ChartAreas.Add(ChartArea2)
        Me.Chart2.Cursor = System.Windows.Forms.Cursors.Default
        Me.Chart2.Dock = System.Windows.Forms.DockStyle.Fill
        Legend2.Alignment = System.Drawing.StringAlignment.Center
        Legend2.Docking = System.Windows.Forms.DataVisualization.Charting.Docking.Bottom
        Legend2.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Legend2.IsTextAutoFit = False
        Legend2.Name = "Legend1"
        Legend2.ShadowOffset = 3
        Legend2.TitleFont = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Chart2.Legends.Add(Legend2)
        Me.Chart2.Location = New System.Drawing.Point(0, 0)
        Me.Chart2.Name = "Chart2"
        Me.Chart2.PaletteCustomColors = New System.Drawing.Color() {System.Drawing.Color.DodgerBlue, System.Drawing.Color.Coral, System.Drawing.Color.YellowGreen, System.Drawing.Color.Red, System.Drawing.Color.DarkGray}
        Series6.ChartArea = "ChartArea1"
        Series6.Legend = "Legend1"
        Series6.Name = "Series1"
        Series7.ChartArea = "ChartArea1"
        Series7.Legend = "Legend1"
        Series7.Name = "Series2"
        Series8.ChartArea = "ChartArea1"
        Series8.Legend = "Legend1"
        Series8.Name = "Series3"
        Series9.ChartArea = "ChartArea1"
        Series9.Legend = "Legend1"
        Series9.Name = "Series4"
        Series10.ChartArea = "ChartArea1"
        Series10.Legend = "Legend1"
        Series10.Name = "Series5"
        Me.Chart2.Series.Add(Series6)
        Me.Chart2.Series.Add(Series7)
        Me.Chart2.Series.Add(Series8)
        Me.Chart2.Series.Add(Series9)
        Me.Chart2.Series.Add(Series10)
        Me.Chart2.Size = New System.Drawing.Size(713, 213)
        Me.Chart2.TabIndex = 63
        Me.Chart2.Text = "Chart4"
        '
        'txtBemerkungen
        '
        Me.txtBemerkungen.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtBemerkungen.BackColor = System.Drawing.Color.White
        Me.txtBemerkungen.Location = New System.Drawing.Point(524, 4)
        Me.txtBemerkungen.Name = "txtBemerkungen"
        Me.txtBemerkungen.Size = New System.Drawing.Size(192, 20)
        Me.txtBemerkungen.TabIndex = 2
        '
        'PictureBox1
        '
        Me.PictureBox1.Image = CType(resources.GetObject("PictureBox1.Image"), System.Drawing.Image)
        Me.PictureBox1.Location = New System.Drawing.Point(23, 2)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(36, 32)
        Me.PictureBox1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PictureBox1.TabIndex = 59
        Me.PictureBox1.TabStop = False
        '
        'Label1
        '
        Me.Label1.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label1.AutoSize = True
        Me.Label1.ForeColor = System.Drawing.Color.Black
        Me.Label1.Location = New System.Drawing.Point(361, 6)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(159, 13)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Bemerkung  (auf dem Ausdruck)"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.ForeColor = System.Drawing.Color.Blue
        Me.Label3.Location = New System.Drawing.Point(64, 4)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(187, 20)
        Me.Label3.TabIndex = 58
        Me.Label3.Text = "Grafische Auswertung"
        '
        'StatusStrip1
        '
        Me.StatusStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripStatusLabel1})
        Me.StatusStrip1.Location = New System.Drawing.Point(0, 122)
        Me.StatusStrip1.Name = "StatusStrip1"
        Me.StatusStrip1.Size = New System.Drawing.Size(719, 22)
        Me.StatusStrip1.TabIndex = 36
        Me.StatusStrip1.Text = "StatusStrip1"
        '
        'ToolStripStatusLabel1
        '
        Me.ToolStripStatusLabel1.Font = New System.Drawing.Font("Segoe UI Semibold", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ToolStripStatusLabel1.Name = "ToolStripStatusLabel1"
        Me.ToolStripStatusLabel1.Size = New System.Drawing.Size(121, 17)
        Me.ToolStripStatusLabel1.Text = "ToolStripStatusLabel1"
        '
        'GridGrafik
        '
        Me.GridGrafik.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GridGrafik.AutoScroll = True
        Me.GridGrafik.CellFrameColor = System.Drawing.Color.Silver
        Me.GridGrafik.CellHomeVisible = True
        Me.GridGrafik.FixedRowType = dalneVia.eFixedRowType.None
        Me.GridGrafik.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GridGrafik.HideSelection = dalneVia.eHighlight.None
        Me.GridGrafik.Location = New System.Drawing.Point(0, 0)
        Me.GridGrafik.Margin = New System.Windows.Forms.Padding(0, 1, 0, 1)
        Me.GridGrafik.MinColWidth = 100
        Me.GridGrafik.Name = "GridGrafik"
        Me.GridGrafik.OptimizeColWidth = dalneVia.eOptimizeColWidth.None
        Me.GridGrafik.OptimizeRowHeight = dalneVia.eOptimizeRowHeight.None
        Me.GridGrafik.Scrollbar = dalneVia.eScrollbar.Both
        Me.GridGrafik.ScrollbarVisible = dalneVia.eScrollbarVisible.Required
        Me.GridGrafik.Size = New System.Drawing.Size(719, 121)
        Me.GridGrafik.SortMode = dalneVia.eSortMode.None
        Me.GridGrafik.SortVisual = dalneVia.eSortVisual.None
        Me.GridGrafik.StringAlignHorz = dalneVia.eContentAlign.Near
        Me.GridGrafik.StringAlignVert = dalneVia.eContentAlign.Near
        Me.GridGrafik.TabIndex = 35
        '
        'ToolTip1
        '
        Me.ToolTip1.AutoPopDelay = 15000
        Me.ToolTip1.InitialDelay = 500
        Me.ToolTip1.ReshowDelay = 100
        '
        'Timer1
        '
        Me.Timer1.Interval = 15000
        '
        'frmAuswertung
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(945, 634)
        Me.Controls.Add(Me.SplitContainer1)
        Me.Name = "frmAuswertung"
        Me.Text = "Auswertung"
        Me.ToolTip1.SetToolTip(Me, "Bewegen Sie den Schieberegler um das Jahr" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "tagesweise anzuzeigen." & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Ein " & _
                "KLick in den Reglerbereich zeigt Daten monatsweise.")
        Me.SplitContainer1.Panel1.ResumeLayout(False)
        Me.SplitContainer1.Panel1.PerformLayout()
        Me.SplitContainer1.Panel2.ResumeLayout(False)
        Me.SplitContainer1.ResumeLayout(False)
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        CType(Me.udDTPJahr2AW, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.udJahrAW, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.udMonatJahrAW, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.udMonatsZahl, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        CType(Me.TrackBar1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox6.ResumeLayout(False)
        Me.GroupBox6.PerformLayout()
        CType(Me.NumericUpDown2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NumericUpDown1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainer2.Panel1.ResumeLayout(False)
        Me.SplitContainer2.Panel1.PerformLayout()
        Me.SplitContainer2.Panel2.ResumeLayout(False)
        Me.SplitContainer2.Panel2.PerformLayout()
        Me.SplitContainer2.ResumeLayout(False)
        CType(Me.TrackBarZoom, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox3, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainer3.Panel1.ResumeLayout(False)
        Me.SplitContainer3.Panel2.ResumeLayout(False)
        Me.SplitContainer3.ResumeLayout(False)
        CType(Me.Chart1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Chart2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.StatusStrip1.ResumeLayout(False)
        Me.StatusStrip1.PerformLayout()
        Me.ResumeLayout(False)

    End Sub

End Class
