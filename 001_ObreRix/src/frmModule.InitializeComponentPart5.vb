Imports System.Math
Imports System.Data.SqlClient
Imports System.IO.Ports
Imports KHP
Imports System.Drawing.Printing



Imports System.Data.Common
Imports System.Windows.Forms.DataVisualization.Charting


Partial Public Class frmModule
    Inherits System.Windows.Forms.Form

#Region "Initialisierung "

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponentPart5()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmModule))
        '
        'PicKunden
        '
        Me.PicKunden.Size = New System.Drawing.Size(32, 32)
        Me.PicKunden.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PicKunden.TabIndex = 67
        Me.PicKunden.TabStop = False
        Me.PicKunden.Visible = False
        '
        'Picfilter
        '
        Me.Picfilter.Image = CType(resources.GetObject("Picfilter.Image"), System.Drawing.Image)
        Me.Picfilter.Location = New System.Drawing.Point(883, 15)
        Me.Picfilter.Name = "Picfilter"
        Me.Picfilter.Size = New System.Drawing.Size(32, 32)
        Me.Picfilter.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.Picfilter.TabIndex = 66
        Me.Picfilter.TabStop = False
        Me.Picfilter.Visible = False
        '
        'PicBrunnen
        '
        Me.PicBrunnen.Image = CType(resources.GetObject("PicBrunnen.Image"), System.Drawing.Image)
        Me.PicBrunnen.Location = New System.Drawing.Point(845, 16)
        Me.PicBrunnen.Name = "PicBrunnen"
        Me.PicBrunnen.Size = New System.Drawing.Size(32, 32)
        Me.PicBrunnen.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PicBrunnen.TabIndex = 65
        Me.PicBrunnen.TabStop = False
        Me.PicBrunnen.Visible = False
        '
        'PicAnalyse
        '
        Me.PicAnalyse.Image = CType(resources.GetObject("PicAnalyse.Image"), System.Drawing.Image)
        Me.PicAnalyse.Location = New System.Drawing.Point(807, 13)
        Me.PicAnalyse.Name = "PicAnalyse"
        Me.PicAnalyse.Size = New System.Drawing.Size(32, 32)
        Me.PicAnalyse.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PicAnalyse.TabIndex = 64
        Me.PicAnalyse.TabStop = False
        Me.PicAnalyse.Visible = False
        '
        'TabControl4
        '
        Me.TabControl4.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TabControl4.Controls.Add(Me.TabWWAnalyse)
        Me.TabControl4.Controls.Add(Me.TabWWBrunnen)
        Me.TabControl4.Controls.Add(Me.TabWWFilter)
        Me.TabControl4.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TabControl4.ItemSize = New System.Drawing.Size(120, 24)
        Me.TabControl4.Location = New System.Drawing.Point(0, 40)
        Me.TabControl4.Name = "TabControl4"
        Me.TabControl4.Padding = New System.Drawing.Point(12, 2)
        Me.TabControl4.SelectedIndex = 0
        Me.TabControl4.Size = New System.Drawing.Size(963, 463)
        Me.TabControl4.TabIndex = 0
        '
        'TabWWAnalyse
        '
        Me.TabWWAnalyse.BackColor = System.Drawing.Color.Gainsboro
        Me.TabWWAnalyse.Controls.Add(Me.TabControl5)
        Me.TabWWAnalyse.Location = New System.Drawing.Point(4, 28)
        Me.TabWWAnalyse.Name = "TabWWAnalyse"
        Me.TabWWAnalyse.Padding = New System.Windows.Forms.Padding(3)
        Me.TabWWAnalyse.Size = New System.Drawing.Size(955, 431)
        Me.TabWWAnalyse.TabIndex = 0
        Me.TabWWAnalyse.Text = "Analyse"
        '
        'TabControl5
        '
        Me.TabControl5.Alignment = System.Windows.Forms.TabAlignment.Bottom
        Me.TabControl5.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TabControl5.Controls.Add(Me.TabAnalyseDaten)
        Me.TabControl5.Controls.Add(Me.TabAnalyseSetup)
        Me.TabControl5.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TabControl5.Location = New System.Drawing.Point(3, 7)
        Me.TabControl5.Name = "TabControl5"
        Me.TabControl5.Padding = New System.Drawing.Point(6, 5)
        Me.TabControl5.SelectedIndex = 0
        Me.TabControl5.Size = New System.Drawing.Size(949, 411)
        Me.TabControl5.TabIndex = 22
        '
        'TabAnalyseDaten
        '
        Me.TabAnalyseDaten.BackColor = System.Drawing.SystemColors.Control
        Me.TabAnalyseDaten.Controls.Add(Me.Label104)
        Me.TabAnalyseDaten.Controls.Add(Me.butA_ExportDatei)
        Me.TabAnalyseDaten.Controls.Add(Me.butA_ImportSEBAM)
        Me.TabAnalyseDaten.Controls.Add(Me.butA_ExportSEBAM)
        Me.TabAnalyseDaten.Controls.Add(Me.lbA_Grenzwert)
        Me.TabAnalyseDaten.Controls.Add(Me.lbA_Einheit)
        Me.TabAnalyseDaten.Controls.Add(Me.lvAnalyse)
        Me.TabAnalyseDaten.Controls.Add(Me.GroupBox4)
        Me.TabAnalyseDaten.Controls.Add(Me.butA_Speichern)
        Me.TabAnalyseDaten.Controls.Add(Me.butA_Löschen)
        Me.TabAnalyseDaten.Controls.Add(Me.butA_Bearbeiten)
        Me.TabAnalyseDaten.Controls.Add(Me.DTPAnalyse)
        Me.TabAnalyseDaten.Controls.Add(Me.Label57)
        Me.TabAnalyseDaten.Controls.Add(Me.txA_Bem)
        Me.TabAnalyseDaten.Controls.Add(Me.cbA_Labor)
        Me.TabAnalyseDaten.Controls.Add(Me.cbA_ProbenOrtBQ)
        Me.TabAnalyseDaten.Controls.Add(Me.Label54)
        Me.TabAnalyseDaten.Controls.Add(Me.Label55)
        Me.TabAnalyseDaten.Controls.Add(Me.Label56)
        Me.TabAnalyseDaten.Controls.Add(Me.txA_Messwert)
        Me.TabAnalyseDaten.Controls.Add(Me.cbA_SZ)
        Me.TabAnalyseDaten.Controls.Add(Me.cbA_ProbBehand)
        Me.TabAnalyseDaten.Controls.Add(Me.cbA_Parameter)
        Me.TabAnalyseDaten.Controls.Add(Me.Label53)
        Me.TabAnalyseDaten.Controls.Add(Me.Label52)
        Me.TabAnalyseDaten.Controls.Add(Me.Label51)
        Me.TabAnalyseDaten.Location = New System.Drawing.Point(4, 4)
        Me.TabAnalyseDaten.Name = "TabAnalyseDaten"
        Me.TabAnalyseDaten.Padding = New System.Windows.Forms.Padding(3)
        Me.TabAnalyseDaten.Size = New System.Drawing.Size(941, 379)
        Me.TabAnalyseDaten.TabIndex = 0
        Me.TabAnalyseDaten.Text = "Dateneingabe"
        '
        'Label104
        '
        Me.Label104.AutoSize = True
        Me.Label104.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label104.ForeColor = System.Drawing.Color.Red
        Me.Label104.Location = New System.Drawing.Point(3, 120)
        Me.Label104.Name = "Label104"
        Me.Label104.Size = New System.Drawing.Size(66, 15)
        Me.Label104.TabIndex = 46
        Me.Label104.Text = "Grenzwert "
        '
        'butA_ExportDatei
        '
        Me.butA_ExportDatei.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.butA_ExportDatei.Location = New System.Drawing.Point(682, 98)
        Me.butA_ExportDatei.Name = "butA_ExportDatei"
        Me.butA_ExportDatei.Size = New System.Drawing.Size(114, 30)
        Me.butA_ExportDatei.TabIndex = 21
        Me.butA_ExportDatei.Text = "Export in Datei"
        Me.ToolTip1.SetToolTip(Me.butA_ExportDatei, "Exportwerte werden zum Einfügen in SEBAM" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "in eine Datei kopiert.")
        Me.butA_ExportDatei.UseVisualStyleBackColor = True
        '
        'butA_ImportSEBAM
        '
        Me.butA_ImportSEBAM.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.butA_ImportSEBAM.Location = New System.Drawing.Point(547, 98)
        Me.butA_ImportSEBAM.Name = "butA_ImportSEBAM"
        Me.butA_ImportSEBAM.Size = New System.Drawing.Size(133, 30)
        Me.butA_ImportSEBAM.TabIndex = 20
        Me.butA_ImportSEBAM.Text = "Import von SEBAM"
        Me.ToolTip1.SetToolTip(Me.butA_ImportSEBAM, "Analysedaten werden aus der SEBAM-Datei " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "importiert und in der Liste" & _
                " gespeichert")
        Me.butA_ImportSEBAM.UseVisualStyleBackColor = True
        '
        'butA_ExportSEBAM
        '
        Me.butA_ExportSEBAM.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.butA_ExportSEBAM.Location = New System.Drawing.Point(403, 98)
        Me.butA_ExportSEBAM.Name = "butA_ExportSEBAM"
        Me.butA_ExportSEBAM.Size = New System.Drawing.Size(141, 30)
        Me.butA_ExportSEBAM.TabIndex = 19
        Me.butA_ExportSEBAM.Text = "Export nach SEBAM"
        Me.ToolTip1.SetToolTip(Me.butA_ExportSEBAM, "Exportwerte werden zum Einfügen in SEBAM" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "in die Zwischenablage kopiert.")
        Me.butA_ExportSEBAM.UseVisualStyleBackColor = True
        '
        'lbA_Grenzwert
        '
        Me.lbA_Grenzwert.AutoSize = True
        Me.lbA_Grenzwert.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lbA_Grenzwert.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbA_Grenzwert.ForeColor = System.Drawing.Color.Red
        Me.lbA_Grenzwert.Location = New System.Drawing.Point(95, 121)
        Me.lbA_Grenzwert.Name = "lbA_Grenzwert"
        Me.lbA_Grenzwert.Size = New System.Drawing.Size(13, 17)
        Me.lbA_Grenzwert.TabIndex = 45
        Me.lbA_Grenzwert.Text = "-"
        '
        'lbA_Einheit
        '
        Me.lbA_Einheit.AutoSize = True
        Me.lbA_Einheit.Location = New System.Drawing.Point(232, 96)
        Me.lbA_Einheit.Name = "lbA_Einheit"
        Me.lbA_Einheit.Size = New System.Drawing.Size(12, 15)
        Me.lbA_Einheit.TabIndex = 44
        Me.lbA_Einheit.Text = "-"
        '
        'lvAnalyse
        '
        Me.lvAnalyse.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lvAnalyse.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.CAnalyseVom, Me.CParameter, Me.CSZ, Me.CMesswert, Me.CEinheit, Me.CGrenzwert, Me.CProbenArt, Me.CProbenOrt, Me.CLabor, Me.CBem, Me.CDatumwert, Me.CSortierung, Me.cID})
        Me.lvAnalyse.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lvAnalyse.FullRowSelect = True
        Me.lvAnalyse.GridLines = True
        Me.lvAnalyse.Location = New System.Drawing.Point(0, 192)
        Me.lvAnalyse.Name = "lvAnalyse"
        Me.lvAnalyse.ShowGroups = False
        Me.lvAnalyse.Size = New System.Drawing.Size(940, 184)
        Me.lvAnalyse.TabIndex = 10
        Me.lvAnalyse.UseCompatibleStateImageBehavior = False
        Me.lvAnalyse.View = System.Windows.Forms.View.Details
        '
        'CAnalyseVom
        '
        Me.CAnalyseVom.Text = "Analyse vom"
        Me.CAnalyseVom.Width = 90
        '
        'CParameter
        '
        Me.CParameter.Text = "Parameter"
        Me.CParameter.Width = 150
        '
        'CSZ
        '
        Me.CSZ.Text = "SZ"
        Me.CSZ.Width = 30
        '
        'CMesswert
        '
        Me.CMesswert.Text = "Messwert"
        Me.CMesswert.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.CMesswert.Width = 70
        '
        'CEinheit
        '
        Me.CEinheit.Text = "Einheit"
        Me.CEinheit.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'CGrenzwert
        '
        Me.CGrenzwert.Text = "Grenzwert"
        Me.CGrenzwert.Width = 70
        '
        'CProbenArt
        '
        Me.CProbenArt.Text = "Probenart"
        Me.CProbenArt.Width = 70
        '
        'CProbenOrt
        '
        Me.CProbenOrt.Text = "Probenahmeort"
        Me.CProbenOrt.Width = 100
        '
        'CLabor
        '
        Me.CLabor.Text = "Labor"
        Me.CLabor.Width = 100
        '
        'CBem
        '
        Me.CBem.Text = "Bemerkungen"
        Me.CBem.Width = 170
        '
        'CDatumwert
        '
        Me.CDatumwert.Text = "Datumwert"
        Me.CDatumwert.Width = 0
        '
        'CSortierung
        '
        Me.CSortierung.Text = "Sort"
        Me.CSortierung.Width = 0
        '
        'cID
        '
        Me.cID.Text = "ID"
        Me.cID.Width = 0
        '
        'GroupBox4
        '
        Me.GroupBox4.Controls.Add(Me.rbA_AlleMess)
        Me.GroupBox4.Controls.Add(Me.rbA_Labor)
        Me.GroupBox4.Controls.Add(Me.rbA_ProbOrt)
        Me.GroupBox4.Controls.Add(Me.rbA_Para)
        Me.GroupBox4.Controls.Add(Me.rbA_Avom)
        Me.GroupBox4.Controls.Add(Me.rbA_GespA)
        Me.GroupBox4.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox4.Location = New System.Drawing.Point(190, 146)
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.Size = New System.Drawing.Size(627, 44)
        Me.GroupBox4.TabIndex = 42
        Me.GroupBox4.TabStop = False
        Me.GroupBox4.Text = "Auswertung:   Ausgewählten Eintrag aus der Liste filtern"
        '
        'rbA_AlleMess
        '
        Me.rbA_AlleMess.AutoSize = True
        Me.rbA_AlleMess.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rbA_AlleMess.Location = New System.Drawing.Point(494, 20)
        Me.rbA_AlleMess.Name = "rbA_AlleMess"
        Me.rbA_AlleMess.Size = New System.Drawing.Size(113, 19)
        Me.rbA_AlleMess.TabIndex = 18
        Me.rbA_AlleMess.Text = "Alle Messungen"
        Me.rbA_AlleMess.UseVisualStyleBackColor = True
        '
        'rbA_Labor
        '
        Me.rbA_Labor.AutoSize = True
        Me.rbA_Labor.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rbA_Labor.Location = New System.Drawing.Point(435, 20)
        Me.rbA_Labor.Name = "rbA_Labor"
        Me.rbA_Labor.Size = New System.Drawing.Size(57, 19)
        Me.rbA_Labor.TabIndex = 17
        Me.rbA_Labor.Text = "Labor"
        Me.rbA_Labor.UseVisualStyleBackColor = True
        '
        'rbA_ProbOrt
        '
        Me.rbA_ProbOrt.AutoSize = True
        Me.rbA_ProbOrt.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rbA_ProbOrt.Location = New System.Drawing.Point(318, 20)
        Me.rbA_ProbOrt.Name = "rbA_ProbOrt"
        Me.rbA_ProbOrt.Size = New System.Drawing.Size(111, 19)
        Me.rbA_ProbOrt.TabIndex = 16
        Me.rbA_ProbOrt.Text = "Probenahmeort"
        Me.rbA_ProbOrt.UseVisualStyleBackColor = True
        '
        'rbA_Para
        '
        Me.rbA_Para.AutoSize = True
        Me.rbA_Para.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rbA_Para.Location = New System.Drawing.Point(229, 20)
        Me.rbA_Para.Name = "rbA_Para"
        Me.rbA_Para.Size = New System.Drawing.Size(83, 19)
        Me.rbA_Para.TabIndex = 15
        Me.rbA_Para.Text = "Parameter"
        Me.rbA_Para.UseVisualStyleBackColor = True
        '
        'rbA_Avom
        '
        Me.rbA_Avom.AutoSize = True
        Me.rbA_Avom.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rbA_Avom.Location = New System.Drawing.Point(119, 20)
        Me.rbA_Avom.Name = "rbA_Avom"
        Me.rbA_Avom.Size = New System.Drawing.Size(104, 19)
        Me.rbA_Avom.TabIndex = 14
        Me.rbA_Avom.Text = "Analyse vom"
        Me.rbA_Avom.UseVisualStyleBackColor = True
        '
        'rbA_GespA
        '
        Me.rbA_GespA.AutoSize = True
        Me.rbA_GespA.Checked = True
        Me.rbA_GespA.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rbA_GespA.ForeColor = System.Drawing.Color.Blue
        Me.rbA_GespA.Location = New System.Drawing.Point(10, 20)
        Me.rbA_GespA.Name = "rbA_GespA"
        Me.rbA_GespA.Size = New System.Drawing.Size(82, 19)
        Me.rbA_GespA.TabIndex = 13
        Me.rbA_GespA.TabStop = True
        Me.rbA_GespA.Text = "Analysen"
        Me.rbA_GespA.UseVisualStyleBackColor = True
        '
        'butA_Speichern
        '
        Me.butA_Speichern.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.butA_Speichern.Image = CType(resources.GetObject("butA_Speichern.Image"), System.Drawing.Image)
        Me.butA_Speichern.Location = New System.Drawing.Point(6, 152)
        Me.butA_Speichern.Name = "butA_Speichern"
        Me.butA_Speichern.Size = New System.Drawing.Size(74, 39)
        Me.butA_Speichern.TabIndex = 9
        Me.butA_Speichern.Text = "&Speichern"
        Me.butA_Speichern.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.ToolTip1.SetToolTip(Me.butA_Speichern, "Speichern")
        Me.butA_Speichern.UseVisualStyleBackColor = True
        '
        'butA_Löschen
        '
        Me.butA_Löschen.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.butA_Löschen.Image = CType(resources.GetObject("butA_Löschen.Image"), System.Drawing.Image)
        Me.butA_Löschen.Location = New System.Drawing.Point(115, 165)
        Me.butA_Löschen.Name = "butA_Löschen"
        Me.butA_Löschen.Size = New System.Drawing.Size(22, 25)
        Me.butA_Löschen.TabIndex = 12
        Me.butA_Löschen.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.ToolTip1.SetToolTip(Me.butA_Löschen, "Eintrag löschen")
        Me.butA_Löschen.UseVisualStyleBackColor = True
        '
        'butA_Bearbeiten
        '
        Me.butA_Bearbeiten.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.butA_Bearbeiten.Image = CType(resources.GetObject("butA_Bearbeiten.Image"), System.Drawing.Image)
        Me.butA_Bearbeiten.Location = New System.Drawing.Point(84, 165)
        Me.butA_Bearbeiten.Name = "butA_Bearbeiten"
        Me.butA_Bearbeiten.Size = New System.Drawing.Size(27, 25)
        Me.butA_Bearbeiten.TabIndex = 11
        Me.butA_Bearbeiten.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.ToolTip1.SetToolTip(Me.butA_Bearbeiten, "Eintrag ändern")
        Me.butA_Bearbeiten.UseVisualStyleBackColor = True
        '
        'DTPAnalyse
        '
        Me.DTPAnalyse.CustomFormat = ""
        Me.DTPAnalyse.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.DTPAnalyse.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.DTPAnalyse.Location = New System.Drawing.Point(96, 9)
        Me.DTPAnalyse.Name = "DTPAnalyse"
        Me.DTPAnalyse.Size = New System.Drawing.Size(145, 21)
        Me.DTPAnalyse.TabIndex = 1
        '
        'Label57
        '
        Me.Label57.AutoSize = True
        Me.Label57.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label57.Location = New System.Drawing.Point(3, 14)
        Me.Label57.Name = "Label57"
        Me.Label57.Size = New System.Drawing.Size(75, 15)
        Me.Label57.TabIndex = 13
        Me.Label57.Text = "Analyse vom"
        '
        'txA_Bem
        '
        Me.txA_Bem.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txA_Bem.Location = New System.Drawing.Point(507, 67)
        Me.txA_Bem.Name = "txA_Bem"
        Me.txA_Bem.Size = New System.Drawing.Size(426, 21)
        Me.txA_Bem.TabIndex = 8
        '
        'cbA_Labor
        '
        Me.cbA_Labor.BackColor = System.Drawing.Color.LemonChiffon
        Me.cbA_Labor.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cbA_Labor.FormattingEnabled = True
        Me.cbA_Labor.Location = New System.Drawing.Point(507, 37)
        Me.cbA_Labor.Name = "cbA_Labor"
        Me.cbA_Labor.Size = New System.Drawing.Size(426, 23)
        Me.cbA_Labor.Sorted = True
        Me.cbA_Labor.TabIndex = 7
        '
        'cbA_ProbenOrtBQ
        '
        Me.cbA_ProbenOrtBQ.BackColor = System.Drawing.Color.LightCyan
        Me.cbA_ProbenOrtBQ.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cbA_ProbenOrtBQ.FormattingEnabled = True
        Me.cbA_ProbenOrtBQ.Location = New System.Drawing.Point(507, 8)
        Me.cbA_ProbenOrtBQ.Name = "cbA_ProbenOrtBQ"
        Me.cbA_ProbenOrtBQ.Size = New System.Drawing.Size(426, 23)
        Me.cbA_ProbenOrtBQ.Sorted = True
        Me.cbA_ProbenOrtBQ.TabIndex = 6
        '
        'Label54
        '
        Me.Label54.AutoSize = True
        Me.Label54.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label54.Location = New System.Drawing.Point(401, 70)
        Me.Label54.Name = "Label54"
        Me.Label54.Size = New System.Drawing.Size(85, 15)
        Me.Label54.TabIndex = 9
        Me.Label54.Text = "Bemerkungen"
        '
        'Label55
        '
        Me.Label55.AutoSize = True
        Me.Label55.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label55.Location = New System.Drawing.Point(401, 43)
        Me.Label55.Name = "Label55"
        Me.Label55.Size = New System.Drawing.Size(39, 15)
        Me.Label55.TabIndex = 8
        Me.Label55.Text = "Labor"
        '
        'Label56
        '
        Me.Label56.AutoSize = True
        Me.Label56.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label56.Location = New System.Drawing.Point(401, 5)
        Me.Label56.Name = "Label56"
        Me.Label56.Size = New System.Drawing.Size(103, 30)
        Me.Label56.TabIndex = 7
        Me.Label56.Text = "Probenahmeort" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Brunnen, Quellen"
        '
        'txA_Messwert
        '
        Me.txA_Messwert.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txA_Messwert.Location = New System.Drawing.Point(149, 94)
        Me.txA_Messwert.Name = "txA_Messwert"
        Me.txA_Messwert.Size = New System.Drawing.Size(82, 21)
        Me.txA_Messwert.TabIndex = 5
        '
        'cbA_SZ
        '
        Me.cbA_SZ.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbA_SZ.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cbA_SZ.FormattingEnabled = True
        Me.cbA_SZ.Location = New System.Drawing.Point(95, 93)
        Me.cbA_SZ.Name = "cbA_SZ"
        Me.cbA_SZ.Size = New System.Drawing.Size(52, 23)
        Me.cbA_SZ.TabIndex = 4
        '
        'cbA_ProbBehand
        '
        Me.cbA_ProbBehand.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbA_ProbBehand.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cbA_ProbBehand.FormattingEnabled = True
        Me.cbA_ProbBehand.Location = New System.Drawing.Point(96, 64)
        Me.cbA_ProbBehand.Name = "cbA_ProbBehand"
        Me.cbA_ProbBehand.Size = New System.Drawing.Size(294, 23)
        Me.cbA_ProbBehand.Sorted = True
        Me.cbA_ProbBehand.TabIndex = 3
        '
        'cbA_Parameter
        '
        Me.cbA_Parameter.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbA_Parameter.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cbA_Parameter.FormattingEnabled = True
        Me.cbA_Parameter.Location = New System.Drawing.Point(96, 35)
        Me.cbA_Parameter.Name = "cbA_Parameter"
        Me.cbA_Parameter.Size = New System.Drawing.Size(297, 23)
        Me.cbA_Parameter.Sorted = True
        Me.cbA_Parameter.TabIndex = 2
        '
        'Label53
        '
        Me.Label53.AutoSize = True
        Me.Label53.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label53.Location = New System.Drawing.Point(3, 96)
        Me.Label53.Name = "Label53"
        Me.Label53.Size = New System.Drawing.Size(60, 15)
        Me.Label53.TabIndex = 2
        Me.Label53.Text = "Messwert"
        '
        'Label52
        '
        Me.Label52.AutoSize = True
        Me.Label52.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label52.Location = New System.Drawing.Point(3, 69)
        Me.Label52.Name = "Label52"
        Me.Label52.Size = New System.Drawing.Size(92, 15)
        Me.Label52.TabIndex = 1
        Me.Label52.Text = "Probenbehand."
        '
        'Label51
        '
        Me.Label51.AutoSize = True
        Me.Label51.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label51.Location = New System.Drawing.Point(3, 43)
        Me.Label51.Name = "Label51"
        Me.Label51.Size = New System.Drawing.Size(65, 15)
        Me.Label51.TabIndex = 0
        Me.Label51.Text = "Parameter"
        '
        'TabAnalyseSetup
        '
        Me.TabAnalyseSetup.BackColor = System.Drawing.SystemColors.Control
        Me.TabAnalyseSetup.Controls.Add(Me.GroupBox7)
        Me.TabAnalyseSetup.Controls.Add(Me.GroupBox6)
        Me.TabAnalyseSetup.Controls.Add(Me.GroupBox5)
        Me.TabAnalyseSetup.Location = New System.Drawing.Point(4, 4)
        Me.TabAnalyseSetup.Name = "TabAnalyseSetup"
        Me.TabAnalyseSetup.Padding = New System.Windows.Forms.Padding(3)
        Me.TabAnalyseSetup.Size = New System.Drawing.Size(941, 379)
        Me.TabAnalyseSetup.TabIndex = 1
        Me.TabAnalyseSetup.Text = "Einstellungen"
        '
        'GroupBox7
        '
        Me.GroupBox7.Controls.Add(Me.ckAE_Dateneingabe)
        Me.GroupBox7.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox7.Location = New System.Drawing.Point(16, 281)
        Me.GroupBox7.Name = "GroupBox7"
        Me.GroupBox7.Size = New System.Drawing.Size(587, 67)
        Me.GroupBox7.TabIndex = 1
        Me.GroupBox7.TabStop = False
        Me.GroupBox7.Text = "Dateneingabe"
        '
        'ckAE_Dateneingabe
        '
        Me.ckAE_Dateneingabe.AutoSize = True
        Me.ckAE_Dateneingabe.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ckAE_Dateneingabe.Location = New System.Drawing.Point(16, 20)
        Me.ckAE_Dateneingabe.Name = "ckAE_Dateneingabe"
        Me.ckAE_Dateneingabe.Size = New System.Drawing.Size(486, 34)
        Me.ckAE_Dateneingabe.TabIndex = 37
        Me.ckAE_Dateneingabe.Text = "Bei der Messwerteingabe automatisch zum nächsten Parameter weiterschalten, und" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Eingabeunterstützung für die Sonderz" & _
            "eichen aktivieren" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10)
        Me.ckAE_Dateneingabe.UseVisualStyleBackColor = True
        '
        'GroupBox6
        '
        Me.GroupBox6.Controls.Add(Me.butAE_ProbenbehandlungSpeichern)
        Me.GroupBox6.Controls.Add(Me.Button37)
        Me.GroupBox6.Controls.Add(Me.cbAE_ProbBehand)
        Me.GroupBox6.Controls.Add(Me.Label103)
        Me.GroupBox6.Controls.Add(Me.butAE_Labor)
        Me.GroupBox6.Controls.Add(Me.Button47)
        Me.GroupBox6.Controls.Add(Me.butAE_OrtBQ)
        Me.GroupBox6.Controls.Add(Me.Button45)
        Me.GroupBox6.Controls.Add(Me.cbAE_Labor)
        Me.GroupBox6.Controls.Add(Me.Label60)
        Me.GroupBox6.Controls.Add(Me.cbAE_ProbenortBQ)
        Me.GroupBox6.Controls.Add(Me.Label59)
        Me.GroupBox6.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox6.Location = New System.Drawing.Point(16, 126)
        Me.GroupBox6.Name = "GroupBox6"
        Me.GroupBox6.Size = New System.Drawing.Size(587, 134)
        Me.GroupBox6.TabIndex = 1
        Me.GroupBox6.TabStop = False
        Me.GroupBox6.Text = "Allgemein"
        '
        'butAE_ProbenbehandlungSpeichern
        '
        Me.butAE_ProbenbehandlungSpeichern.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.butAE_ProbenbehandlungSpeichern.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.butAE_ProbenbehandlungSpeichern.Image = CType(resources.GetObject("butAE_ProbenbehandlungSpeichern.Image"), System.Drawing.Image)
        Me.butAE_ProbenbehandlungSpeichern.Location = New System.Drawing.Point(438, 91)
        Me.butAE_ProbenbehandlungSpeichern.Name = "butAE_ProbenbehandlungSpeichern"
        Me.butAE_ProbenbehandlungSpeichern.Size = New System.Drawing.Size(110, 25)
        Me.butAE_ProbenbehandlungSpeichern.TabIndex = 35
        Me.butAE_ProbenbehandlungSpeichern.Text = "&Speichern"
        Me.butAE_ProbenbehandlungSpeichern.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.butAE_ProbenbehandlungSpeichern.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.ToolTip1.SetToolTip(Me.butAE_ProbenbehandlungSpeichern, "Speichern")
        Me.butAE_ProbenbehandlungSpeichern.UseVisualStyleBackColor = True
        '
        'Button37
        '
        Me.Button37.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Button37.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button37.Image = CType(resources.GetObject("Button37.Image"), System.Drawing.Image)
        Me.Button37.Location = New System.Drawing.Point(553, 92)
        Me.Button37.Name = "Button37"
        Me.Button37.Size = New System.Drawing.Size(23, 25)
        Me.Button37.TabIndex = 36
        Me.Button37.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.ToolTip1.SetToolTip(Me.Button37, "Eintrag löschen")
        Me.Button37.UseVisualStyleBackColor = True
        '
        'cbAE_ProbBehand
        '
        Me.cbAE_ProbBehand.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cbAE_ProbBehand.FormattingEnabled = True
        Me.cbAE_ProbBehand.Location = New System.Drawing.Point(153, 91)
        Me.cbAE_ProbBehand.Name = "cbAE_ProbBehand"
        Me.cbAE_ProbBehand.Size = New System.Drawing.Size(279, 23)
        Me.cbAE_ProbBehand.Sorted = True
        Me.cbAE_ProbBehand.TabIndex = 34
        '
        'Label103
        '
        Me.Label103.AutoSize = True
        Me.Label103.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label103.Location = New System.Drawing.Point(10, 94)
        Me.Label103.Name = "Label103"
        Me.Label103.Size = New System.Drawing.Size(113, 15)
        Me.Label103.TabIndex = 48
        Me.Label103.Text = "Probenbehandlung"
        '
        'butAE_Labor
        '
        Me.butAE_Labor.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.butAE_Labor.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.butAE_Labor.Image = CType(resources.GetObject("butAE_Labor.Image"), System.Drawing.Image)
        Me.butAE_Labor.Location = New System.Drawing.Point(438, 60)
        Me.butAE_Labor.Name = "butAE_Labor"
        Me.butAE_Labor.Size = New System.Drawing.Size(110, 25)
        Me.butAE_Labor.TabIndex = 32
        Me.butAE_Labor.Text = "&Speichern"
        Me.butAE_Labor.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.butAE_Labor.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.ToolTip1.SetToolTip(Me.butAE_Labor, "Speichern")
        Me.butAE_Labor.UseVisualStyleBackColor = True
        '
        'Button47
        '
        Me.Button47.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Button47.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button47.Image = CType(resources.GetObject("Button47.Image"), System.Drawing.Image)
        Me.Button47.Location = New System.Drawing.Point(553, 61)
        Me.Button47.Name = "Button47"
        Me.Button47.Size = New System.Drawing.Size(23, 25)
        Me.Button47.TabIndex = 33
        Me.Button47.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.ToolTip1.SetToolTip(Me.Button47, "Eintrag löschen")
        Me.Button47.UseVisualStyleBackColor = True
        '
        'butAE_OrtBQ
        '
        Me.butAE_OrtBQ.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.butAE_OrtBQ.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.butAE_OrtBQ.Image = CType(resources.GetObject("butAE_OrtBQ.Image"), System.Drawing.Image)
        Me.butAE_OrtBQ.Location = New System.Drawing.Point(438, 28)
        Me.butAE_OrtBQ.Name = "butAE_OrtBQ"
        Me.butAE_OrtBQ.Size = New System.Drawing.Size(110, 25)
        Me.butAE_OrtBQ.TabIndex = 29
        Me.butAE_OrtBQ.Text = "&Speichern"
        Me.butAE_OrtBQ.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.butAE_OrtBQ.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.butAE_OrtBQ.UseVisualStyleBackColor = True
        '
        'Button45
        '
        Me.Button45.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Button45.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button45.Image = CType(resources.GetObject("Button45.Image"), System.Drawing.Image)
        Me.Button45.Location = New System.Drawing.Point(553, 29)
        Me.Button45.Name = "Button45"
        Me.Button45.Size = New System.Drawing.Size(23, 25)
        Me.Button45.TabIndex = 30
        Me.Button45.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.ToolTip1.SetToolTip(Me.Button45, "Eintrag löschen")
        Me.Button45.UseVisualStyleBackColor = True
        '
        'cbAE_Labor
        '
        Me.cbAE_Labor.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cbAE_Labor.FormattingEnabled = True
        Me.cbAE_Labor.Location = New System.Drawing.Point(153, 60)
        Me.cbAE_Labor.Name = "cbAE_Labor"
        Me.cbAE_Labor.Size = New System.Drawing.Size(279, 23)
        Me.cbAE_Labor.Sorted = True
        Me.cbAE_Labor.TabIndex = 31
        '
        'Label60
        '
        Me.Label60.AutoSize = True
        Me.Label60.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label60.Location = New System.Drawing.Point(10, 63)
        Me.Label60.Name = "Label60"
        Me.Label60.Size = New System.Drawing.Size(39, 15)
        Me.Label60.TabIndex = 6
        Me.Label60.Text = "Labor"
        '
        'cbAE_ProbenortBQ
        '
        Me.cbAE_ProbenortBQ.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cbAE_ProbenortBQ.FormattingEnabled = True
        Me.cbAE_ProbenortBQ.Location = New System.Drawing.Point(153, 28)
        Me.cbAE_ProbenortBQ.Name = "cbAE_ProbenortBQ"
        Me.cbAE_ProbenortBQ.Size = New System.Drawing.Size(279, 23)
        Me.cbAE_ProbenortBQ.Sorted = True
        Me.cbAE_ProbenortBQ.TabIndex = 28
        '
        'Label59
        '
        Me.Label59.AutoSize = True
        Me.Label59.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label59.Location = New System.Drawing.Point(10, 24)
        Me.Label59.Name = "Label59"
        Me.Label59.Size = New System.Drawing.Size(126, 30)
        Me.Label59.TabIndex = 4
        Me.Label59.Text = "Probenahmeort" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "(Brunnen, Quelle etc.)"
        '
        'GroupBox5
        '
        Me.GroupBox5.Controls.Add(Me.butAE_ParAnlegen)
        Me.GroupBox5.Controls.Add(Me.Button43)
        Me.GroupBox5.Controls.Add(Me.txAE_Grenzwert)
        Me.GroupBox5.Controls.Add(Me.Label62)
        Me.GroupBox5.Controls.Add(Me.txAE_Einheit)
        Me.GroupBox5.Controls.Add(Me.Label61)
        Me.GroupBox5.Controls.Add(Me.cbAE_Parameter)
        Me.GroupBox5.Controls.Add(Me.Label58)
        Me.GroupBox5.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox5.Location = New System.Drawing.Point(16, 15)
        Me.GroupBox5.Name = "GroupBox5"
        Me.GroupBox5.Size = New System.Drawing.Size(587, 102)
        Me.GroupBox5.TabIndex = 0
        Me.GroupBox5.TabStop = False
        Me.GroupBox5.Text = "Parameter anlegen"
        '
        'butAE_ParAnlegen
        '
        Me.butAE_ParAnlegen.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.butAE_ParAnlegen.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.butAE_ParAnlegen.Image = CType(resources.GetObject("butAE_ParAnlegen.Image"), System.Drawing.Image)
        Me.butAE_ParAnlegen.Location = New System.Drawing.Point(438, 69)
        Me.butAE_ParAnlegen.Name = "butAE_ParAnlegen"
        Me.butAE_ParAnlegen.Size = New System.Drawing.Size(110, 25)
        Me.butAE_ParAnlegen.TabIndex = 26
        Me.butAE_ParAnlegen.Text = "&Speichern"
        Me.butAE_ParAnlegen.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.butAE_ParAnlegen.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.butAE_ParAnlegen.UseVisualStyleBackColor = True
        '
        'Button43
        '
        Me.Button43.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Button43.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button43.Image = CType(resources.GetObject("Button43.Image"), System.Drawing.Image)
        Me.Button43.Location = New System.Drawing.Point(553, 70)
        Me.Button43.Name = "Button43"
        Me.Button43.Size = New System.Drawing.Size(23, 25)
        Me.Button43.TabIndex = 27
        Me.Button43.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.ToolTip1.SetToolTip(Me.Button43, "Eintrag löschen")
        Me.Button43.UseVisualStyleBackColor = True
        '
        'txAE_Grenzwert
        '
        Me.txAE_Grenzwert.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txAE_Grenzwert.Location = New System.Drawing.Point(153, 74)
        Me.txAE_Grenzwert.Name = "txAE_Grenzwert"
        Me.txAE_Grenzwert.Size = New System.Drawing.Size(137, 21)
        Me.txAE_Grenzwert.TabIndex = 25
        '
        'Label62
        '
        Me.Label62.AutoSize = True
        Me.Label62.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label62.Location = New System.Drawing.Point(10, 77)
        Me.Label62.Name = "Label62"
        Me.Label62.Size = New System.Drawing.Size(63, 15)
        Me.Label62.TabIndex = 15
        Me.Label62.Text = "Grenzwert"
        '
        'txAE_Einheit
        '
        Me.txAE_Einheit.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txAE_Einheit.Location = New System.Drawing.Point(153, 49)
        Me.txAE_Einheit.Name = "txAE_Einheit"
        Me.txAE_Einheit.Size = New System.Drawing.Size(137, 21)
        Me.txAE_Einheit.TabIndex = 23
        '
        'Label61
        '
        Me.Label61.AutoSize = True
        Me.Label61.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label61.Location = New System.Drawing.Point(10, 52)
        Me.Label61.Name = "Label61"
        Me.Label61.Size = New System.Drawing.Size(45, 15)
        Me.Label61.TabIndex = 13
        Me.Label61.Text = "Einheit"
        '
        'cbAE_Parameter
        '
        Me.cbAE_Parameter.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cbAE_Parameter.FormattingEnabled = True
        Me.cbAE_Parameter.Location = New System.Drawing.Point(153, 22)
        Me.cbAE_Parameter.Name = "cbAE_Parameter"
        Me.cbAE_Parameter.Size = New System.Drawing.Size(279, 23)
        Me.cbAE_Parameter.Sorted = True
        Me.cbAE_Parameter.TabIndex = 23
        '
        'Label58
        '
        Me.Label58.AutoSize = True
        Me.Label58.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label58.Location = New System.Drawing.Point(10, 25)
        Me.Label58.Name = "Label58"
        Me.Label58.Size = New System.Drawing.Size(140, 15)
        Me.Label58.TabIndex = 4
        Me.Label58.Text = "Kennzahl mit Parameter"
        '
        'TabWWBrunnen
        '
        Me.TabWWBrunnen.BackColor = System.Drawing.SystemColors.Control
        Me.TabWWBrunnen.Controls.Add(Me.TabControl6)
        Me.TabWWBrunnen.Location = New System.Drawing.Point(4, 28)
        Me.TabWWBrunnen.Name = "TabWWBrunnen"
        Me.TabWWBrunnen.Padding = New System.Windows.Forms.Padding(3)
        Me.TabWWBrunnen.Size = New System.Drawing.Size(955, 431)
        Me.TabWWBrunnen.TabIndex = 1
        Me.TabWWBrunnen.Text = "Brunnen & Quellen, Pegel"
        '
        'TabControl6
        '
        Me.TabControl6.Alignment = System.Windows.Forms.TabAlignment.Bottom
        Me.TabControl6.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TabControl6.Controls.Add(Me.TabBrunnenDatenErfassung)
        Me.TabControl6.Controls.Add(Me.TabBrunnenSetup)
        Me.TabControl6.Location = New System.Drawing.Point(3, 3)
        Me.TabControl6.Name = "TabControl6"
        Me.TabControl6.Padding = New System.Drawing.Point(12, 5)
        Me.TabControl6.SelectedIndex = 0
        Me.TabControl6.Size = New System.Drawing.Size(949, 406)
        Me.TabControl6.TabIndex = 53
        '
        'TabBrunnenDatenErfassung
        '
        Me.TabBrunnenDatenErfassung.BackColor = System.Drawing.SystemColors.Control
        Me.TabBrunnenDatenErfassung.Controls.Add(Me.lvBrunnen)
        Me.TabBrunnenDatenErfassung.Controls.Add(Me.GroupBox8)
        Me.TabBrunnenDatenErfassung.Location = New System.Drawing.Point(4, 4)
        Me.TabBrunnenDatenErfassung.Name = "TabBrunnenDatenErfassung"
        Me.TabBrunnenDatenErfassung.Padding = New System.Windows.Forms.Padding(3)
        Me.TabBrunnenDatenErfassung.Size = New System.Drawing.Size(941, 374)
        Me.TabBrunnenDatenErfassung.TabIndex = 0
        Me.TabBrunnenDatenErfassung.Text = "Datenerfassung für SEBAM"
        '
        'lvBrunnen
        '
        Me.lvBrunnen.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lvBrunnen.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.colDatum, Me.colEntnahme, Me.colMsspHöhe, Me.colWstandRuhe, Me.colWstandAbgesenkt, Me.colFstrom, Me.colLeer, Me.colDatumWert})
        Me.lvBrunnen.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lvBrunnen.FullRowSelect = True
        Me.lvBrunnen.GridLines = True
        Me.lvBrunnen.Location = New System.Drawing.Point(0, 129)
        Me.lvBrunnen.Name = "lvBrunnen"
        Me.lvBrunnen.ShowGroups = False
        Me.lvBrunnen.Size = New System.Drawing.Size(940, 239)
        Me.lvBrunnen.TabIndex = 44
        Me.lvBrunnen.UseCompatibleStateImageBehavior = False
        Me.lvBrunnen.View = System.Windows.Forms.View.Details
        '
        'colDatum
        '
        Me.colDatum.Text = "Datum / Monat"
        Me.colDatum.Width = 120
        '
        'colEntnahme
        '
        Me.colEntnahme.Text = "Entnahme"
        Me.colEntnahme.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.colEntnahme.Width = 120
        '
        'colMsspHöhe
        '
        Me.colMsspHöhe.Text = "Messpunkthöhe"
        Me.colMsspHöhe.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.colMsspHöhe.Width = 120
        '
        'colWstandRuhe
        '
        Me.colWstandRuhe.Text = "Wasserstand Ruhe"
        Me.colWstandRuhe.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.colWstandRuhe.Width = 120
        '
        'colWstandAbgesenkt
        '
        Me.colWstandAbgesenkt.Text = "Wasserstand abgesenkt"
        Me.colWstandAbgesenkt.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.colWstandAbgesenkt.Width = 120
        '
        'colFstrom
        '
        Me.colFstrom.Text = "Förderstrom"
        Me.colFstrom.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.colFstrom.Width = 120
        '
        'colLeer
        '
        Me.colLeer.Text = ""
        Me.colLeer.Width = 600
        '
        'colDatumWert
        '
        Me.colDatumWert.Text = "DatumWert"
        Me.colDatumWert.Width = 0
        '
        'GroupBox8
        '
        Me.GroupBox8.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox8.BackColor = System.Drawing.SystemColors.Control
        Me.GroupBox8.Controls.Add(Me.rbBQ_MonatsWerte)
        Me.GroupBox8.Controls.Add(Me.Label102)
        Me.GroupBox8.Controls.Add(Me.cbBQ_Bez)
        Me.GroupBox8.Controls.Add(Me.GroupBox10)
        Me.GroupBox8.Controls.Add(Me.rbBQ_TagWerte)
        Me.GroupBox8.Controls.Add(Me.Label63)
        Me.GroupBox8.Controls.Add(Me.GroupBox11)
        Me.GroupBox8.Location = New System.Drawing.Point(6, 5)
        Me.GroupBox8.Name = "GroupBox8"
        Me.GroupBox8.Size = New System.Drawing.Size(930, 119)
        Me.GroupBox8.TabIndex = 0
        Me.GroupBox8.TabStop = False
        Me.GroupBox8.Text = "Datenerfassung"
        '
        'rbBQ_MonatsWerte
        '
        Me.rbBQ_MonatsWerte.AutoSize = True
        Me.rbBQ_MonatsWerte.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rbBQ_MonatsWerte.Location = New System.Drawing.Point(128, 74)
        Me.rbBQ_MonatsWerte.Name = "rbBQ_MonatsWerte"
        Me.rbBQ_MonatsWerte.Size = New System.Drawing.Size(107, 19)
        Me.rbBQ_MonatsWerte.TabIndex = 40
        Me.rbBQ_MonatsWerte.Text = "Monatswerte"
        Me.rbBQ_MonatsWerte.UseVisualStyleBackColor = True
        '
        'Label102
        '
        Me.Label102.AutoSize = True
        Me.Label102.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label102.Location = New System.Drawing.Point(144, 92)
        Me.Label102.Name = "Label102"
        Me.Label102.Size = New System.Drawing.Size(77, 15)
        Me.Label102.TabIndex = 71
        Me.Label102.Text = "= Mittelwerte"
        '
        'cbBQ_Bez
        '
        Me.cbBQ_Bez.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbBQ_Bez.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cbBQ_Bez.FormattingEnabled = True
        Me.cbBQ_Bez.Location = New System.Drawing.Point(9, 40)
        Me.cbBQ_Bez.Name = "cbBQ_Bez"
        Me.cbBQ_Bez.Size = New System.Drawing.Size(237, 23)
        Me.cbBQ_Bez.TabIndex = 38
        '
        'GroupBox10
        '
        Me.GroupBox10.Controls.Add(Me.Label64)
        Me.GroupBox10.Controls.Add(Me.DTPBQbis)
        Me.GroupBox10.Controls.Add(Me.DTPBQvon)
        Me.GroupBox10.Controls.Add(Me.DTPBQmonat)
        Me.GroupBox10.Controls.Add(Me.rbBQ_Zeitraum)
        Me.GroupBox10.Controls.Add(Me.rbBQ_Monat)
        Me.GroupBox10.Controls.Add(Me.Button50)
        Me.GroupBox10.Controls.Add(Me.Button51)
        Me.GroupBox10.Controls.Add(Me.Button52)
        Me.GroupBox10.Controls.Add(Me.Button53)
        Me.GroupBox10.Controls.Add(Me.Button54)
        Me.GroupBox10.Location = New System.Drawing.Point(257, 14)
        Me.GroupBox10.Name = "GroupBox10"
        Me.GroupBox10.Size = New System.Drawing.Size(354, 100)
        Me.GroupBox10.TabIndex = 69
        Me.GroupBox10.TabStop = False
        Me.GroupBox10.Text = "Auswertungszeitraum"
        '
        'Label64
        '
        Me.Label64.AutoSize = True
        Me.Label64.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label64.Location = New System.Drawing.Point(214, 50)
        Me.Label64.Name = "Label64"
        Me.Label64.Size = New System.Drawing.Size(23, 15)
        Me.Label64.TabIndex = 72
        Me.Label64.Text = "bis"
        '
        'DTPBQbis
        '
        Me.DTPBQbis.CustomFormat = ""

    End Sub 'InitializeComponentPart5

#End Region

End Class 'frmModule
