Partial Public Class frmModule
    Inherits System.Windows.Forms.Form

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponentPart2()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmModule))
        '
        'RBLogbuch
        '
        Me.RBLogbuch.Checked = True
        Me.RBLogbuch.Cursor = System.Windows.Forms.Cursors.Hand
        Me.RBLogbuch.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.RBLogbuch.ForeColor = System.Drawing.Color.White
        Me.RBLogbuch.Image = CType(resources.GetObject("RBLogbuch.Image"), System.Drawing.Image)
        Me.RBLogbuch.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.RBLogbuch.Location = New System.Drawing.Point(13, 13)
        Me.RBLogbuch.Name = "RBLogbuch"
        Me.RBLogbuch.Size = New System.Drawing.Size(133, 37)
        Me.RBLogbuch.TabIndex = 0
        Me.RBLogbuch.TabStop = True
        Me.RBLogbuch.Text = "Logbuch"
        Me.RBLogbuch.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.RBLogbuch.UseVisualStyleBackColor = True
        '
        'PanelRUEB
        '
        Me.PanelRUEB.Controls.Add(Me.gbBildEntlDauer)
        Me.PanelRUEB.Controls.Add(Me.gbBildEntlastung)
        Me.PanelRUEB.Controls.Add(Me.dtpSB)
        Me.PanelRUEB.Controls.Add(Me.txGridSB)
        Me.PanelRUEB.Controls.Add(Me.TabControl8)
        Me.PanelRUEB.Controls.Add(Me.PictureBox8)
        Me.PanelRUEB.Controls.Add(Me.Label107)
        Me.PanelRUEB.Location = New System.Drawing.Point(201, 74)
        Me.PanelRUEB.Name = "PanelRUEB"
        Me.PanelRUEB.Size = New System.Drawing.Size(1069, 557)
        Me.PanelRUEB.TabIndex = 7
        Me.PanelRUEB.Visible = False
        '
        'gbBildEntlDauer
        '
        Me.gbBildEntlDauer.Controls.Add(Me.PictureBox10)
        Me.gbBildEntlDauer.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.gbBildEntlDauer.Location = New System.Drawing.Point(561, 35)
        Me.gbBildEntlDauer.Name = "gbBildEntlDauer"
        Me.gbBildEntlDauer.Size = New System.Drawing.Size(286, 24)
        Me.gbBildEntlDauer.TabIndex = 65
        Me.gbBildEntlDauer.TabStop = False
        Me.gbBildEntlDauer.Text = "Entlastungsdauer, Überlaufdauer"
        Me.gbBildEntlDauer.Visible = False
        '
        'PictureBox10
        '
        Me.PictureBox10.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PictureBox10.Image = CType(resources.GetObject("PictureBox10.Image"), System.Drawing.Image)
        Me.PictureBox10.Location = New System.Drawing.Point(3, 17)
        Me.PictureBox10.Name = "PictureBox10"
        Me.PictureBox10.Size = New System.Drawing.Size(280, 4)
        Me.PictureBox10.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PictureBox10.TabIndex = 0
        Me.PictureBox10.TabStop = False
        '
        'gbBildEntlastung
        '
        Me.gbBildEntlastung.Controls.Add(Me.PictureBox9)
        Me.gbBildEntlastung.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.gbBildEntlastung.Location = New System.Drawing.Point(561, 6)
        Me.gbBildEntlastung.Name = "gbBildEntlastung"
        Me.gbBildEntlastung.Size = New System.Drawing.Size(286, 25)
        Me.gbBildEntlastung.TabIndex = 11
        Me.gbBildEntlastung.TabStop = False
        Me.gbBildEntlastung.Text = "Entlastungshäufigkeit, Überlaufhäufigkeit"
        Me.gbBildEntlastung.Visible = False
        '
        'PictureBox9
        '
        Me.PictureBox9.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PictureBox9.Image = CType(resources.GetObject("PictureBox9.Image"), System.Drawing.Image)
        Me.PictureBox9.Location = New System.Drawing.Point(3, 17)
        Me.PictureBox9.Name = "PictureBox9"
        Me.PictureBox9.Size = New System.Drawing.Size(280, 5)
        Me.PictureBox9.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PictureBox9.TabIndex = 0
        Me.PictureBox9.TabStop = False
        '
        'dtpSB
        '
        Me.dtpSB.CalendarMonthBackground = System.Drawing.Color.LightCyan
        Me.dtpSB.CustomFormat = "dd.MM.yy HH:mm"
        Me.dtpSB.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.dtpSB.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dtpSB.Location = New System.Drawing.Point(105, 1)
        Me.dtpSB.Margin = New System.Windows.Forms.Padding(0)
        Me.dtpSB.Name = "dtpSB"
        Me.dtpSB.ShowUpDown = True
        Me.dtpSB.Size = New System.Drawing.Size(165, 20)
        Me.dtpSB.TabIndex = 64
        Me.dtpSB.Visible = False
        '
        'txGridSB
        '
        Me.txGridSB.BackColor = System.Drawing.Color.LightCyan
        Me.txGridSB.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txGridSB.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txGridSB.ForeColor = System.Drawing.Color.Black
        Me.txGridSB.Location = New System.Drawing.Point(70, 2)
        Me.txGridSB.Margin = New System.Windows.Forms.Padding(0)
        Me.txGridSB.Name = "txGridSB"
        Me.txGridSB.Size = New System.Drawing.Size(30, 21)
        Me.txGridSB.TabIndex = 7
        Me.txGridSB.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txGridSB.Visible = False
        Me.txGridSB.WordWrap = False
        '
        'TabControl8
        '
        Me.TabControl8.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TabControl8.Controls.Add(Me.TabPage7)
        Me.TabControl8.Controls.Add(Me.TabPage8)
        Me.TabControl8.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TabControl8.ItemSize = New System.Drawing.Size(61, 22)
        Me.TabControl8.Location = New System.Drawing.Point(3, 52)
        Me.TabControl8.Margin = New System.Windows.Forms.Padding(6)
        Me.TabControl8.Name = "TabControl8"
        Me.TabControl8.Padding = New System.Drawing.Point(14, 3)
        Me.TabControl8.SelectedIndex = 0
        Me.TabControl8.ShowToolTips = True
        Me.TabControl8.Size = New System.Drawing.Size(1063, 498)
        Me.TabControl8.TabIndex = 62
        '
        'TabPage7
        '
        Me.TabPage7.BackColor = System.Drawing.SystemColors.Control
        Me.TabPage7.Controls.Add(Me.btSBWDaBay)
        Me.TabPage7.Controls.Add(Me.btSBWDWAConnect)
        Me.TabPage7.Controls.Add(Me.gbBeurteilung)
        Me.TabPage7.Controls.Add(Me.GridSBZF)
        Me.TabPage7.Controls.Add(Me.GridSBAuswertung)
        Me.TabPage7.Controls.Add(Me.Button41)
        Me.TabPage7.Controls.Add(Me.cbSBAnlage)
        Me.TabPage7.Controls.Add(Me.GroupBox19)
        Me.TabPage7.Controls.Add(Me.Label112)
        Me.TabPage7.Controls.Add(Me.GridSB)
        Me.TabPage7.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TabPage7.Location = New System.Drawing.Point(4, 26)
        Me.TabPage7.Name = "TabPage7"
        Me.TabPage7.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage7.Size = New System.Drawing.Size(1055, 468)
        Me.TabPage7.TabIndex = 0
        Me.TabPage7.Text = "Anlage"
        '
        'btSBWDaBay
        '
        Me.btSBWDaBay.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btSBWDaBay.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btSBWDaBay.Image = CType(resources.GetObject("btSBWDaBay.Image"), System.Drawing.Image)
        Me.btSBWDaBay.Location = New System.Drawing.Point(937, 80)
        Me.btSBWDaBay.Name = "btSBWDaBay"
        Me.btSBWDaBay.Size = New System.Drawing.Size(114, 54)
        Me.btSBWDaBay.TabIndex = 79
        Me.btSBWDaBay.Text = "DaBay..."
        Me.btSBWDaBay.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btSBWDaBay.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.ToolTip1.SetToolTip(Me.btSBWDaBay, "DaBay Modul starten")
        Me.btSBWDaBay.UseVisualStyleBackColor = True
        Me.btSBWDaBay.Visible = False
        '
        'btSBWDWAConnect
        '
        Me.btSBWDWAConnect.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btSBWDWAConnect.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btSBWDWAConnect.Image = CType(resources.GetObject("btSBWDWAConnect.Image"), System.Drawing.Image)
        Me.btSBWDWAConnect.Location = New System.Drawing.Point(937, 22)
        Me.btSBWDWAConnect.Name = "btSBWDWAConnect"
        Me.btSBWDWAConnect.Size = New System.Drawing.Size(114, 54)
        Me.btSBWDWAConnect.TabIndex = 82
        Me.btSBWDWAConnect.Text = "DWA Connect..."
        Me.btSBWDWAConnect.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btSBWDWAConnect.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.ToolTip1.SetToolTip(Me.btSBWDWAConnect, "DWA-Connect " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Modul RÜB - Export starten")
        Me.btSBWDWAConnect.UseVisualStyleBackColor = True
        Me.btSBWDWAConnect.Visible = False
        '
        'gbBeurteilung
        '
        Me.gbBeurteilung.Controls.Add(Me.lbNiederschlagInfo)
        Me.gbBeurteilung.Controls.Add(Me.txGeprüftAm)
        Me.gbBeurteilung.Controls.Add(Me.Label167)
        Me.gbBeurteilung.Controls.Add(Me.Button62)
        Me.gbBeurteilung.Controls.Add(Me.Button61)
        Me.gbBeurteilung.Controls.Add(Me.Label166)
        Me.gbBeurteilung.Controls.Add(Me.cbJahresWetter)
        Me.gbBeurteilung.Controls.Add(Me.Label163)
        Me.gbBeurteilung.Controls.Add(Me.cbUberlaufDauer)
        Me.gbBeurteilung.Controls.Add(Me.Label157)
        Me.gbBeurteilung.Controls.Add(Me.btBeurteilungSpeichern)
        Me.gbBeurteilung.Controls.Add(Me.cbUberlaufhaufigkeit)
        Me.gbBeurteilung.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.gbBeurteilung.Location = New System.Drawing.Point(542, 5)
        Me.gbBeurteilung.Name = "gbBeurteilung"
        Me.gbBeurteilung.Size = New System.Drawing.Size(496, 136)
        Me.gbBeurteilung.TabIndex = 81
        Me.gbBeurteilung.TabStop = False
        Me.gbBeurteilung.Text = "Jahresdaten, Beurteilung"
        Me.gbBeurteilung.Visible = False
        '
        'lbNiederschlagInfo
        '
        Me.lbNiederschlagInfo.AutoSize = True
        Me.lbNiederschlagInfo.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbNiederschlagInfo.Location = New System.Drawing.Point(12, 117)
        Me.lbNiederschlagInfo.Name = "lbNiederschlagInfo"
        Me.lbNiederschlagInfo.Size = New System.Drawing.Size(372, 15)
        Me.lbNiederschlagInfo.TabIndex = 91
        Me.lbNiederschlagInfo.Text = "Summe Niederschlag immer, auch ohne Beckeneinstau berechnet"
        Me.ToolTip1.SetToolTip(Me.lbNiederschlagInfo, "-  Einstellung ändern  -" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "TAB Einstellungen," & _
        "," & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "TAB Anbindung an Mehrfachparameter" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "TAB Niederschlag")
        Me.lbNiederschlagInfo.Visible = False
        '
        'txGeprüftAm
        '
        Me.txGeprüftAm.BackColor = System.Drawing.Color.LightGoldenrodYellow
        Me.txGeprüftAm.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txGeprüftAm.Location = New System.Drawing.Point(184, 90)
        Me.txGeprüftAm.Name = "txGeprüftAm"
        Me.txGeprüftAm.Size = New System.Drawing.Size(101, 21)
        Me.txGeprüftAm.TabIndex = 89
        '
        'Label167
        '
        Me.Label167.AutoSize = True
        Me.Label167.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label167.Location = New System.Drawing.Point(12, 93)
        Me.Label167.Name = "Label167"
        Me.Label167.Size = New System.Drawing.Size(174, 15)
        Me.Label167.TabIndex = 90
        Me.Label167.Text = "Messeinrichtung überprüft am:"
        '
        'Button62
        '
        Me.Button62.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button62.Image = CType(resources.GetObject("Button62.Image"), System.Drawing.Image)
        Me.Button62.Location = New System.Drawing.Point(288, 40)
        Me.Button62.Name = "Button62"
        Me.Button62.Size = New System.Drawing.Size(30, 23)
        Me.Button62.TabIndex = 49
        Me.ToolTip1.SetToolTip(Me.Button62, "Schaubild Beurteilungshilfe einblenden")
        Me.Button62.UseVisualStyleBackColor = True
        '
        'Button61
        '
        Me.Button61.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button61.Image = CType(resources.GetObject("Button61.Image"), System.Drawing.Image)
        Me.Button61.Location = New System.Drawing.Point(288, 16)
        Me.Button61.Name = "Button61"
        Me.Button61.Size = New System.Drawing.Size(30, 23)
        Me.Button61.TabIndex = 48
        Me.ToolTip1.SetToolTip(Me.Button61, "Schaubild Beurteilungshilfe einblenden")
        Me.Button61.UseVisualStyleBackColor = True
        '
        'Label166
        '
        Me.Label166.AutoSize = True
        Me.Label166.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label166.Location = New System.Drawing.Point(12, 68)
        Me.Label166.Name = "Label166"
        Me.Label166.Size = New System.Drawing.Size(42, 15)
        Me.Label166.TabIndex = 47
        Me.Label166.Text = "Wetter"
        '
        'cbJahresWetter
        '
        Me.cbJahresWetter.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbJahresWetter.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cbJahresWetter.FormattingEnabled = True
        Me.cbJahresWetter.Location = New System.Drawing.Point(140, 64)
        Me.cbJahresWetter.Name = "cbJahresWetter"
        Me.cbJahresWetter.Size = New System.Drawing.Size(145, 23)
        Me.cbJahresWetter.TabIndex = 46
        '
        'Label163
        '
        Me.Label163.AutoSize = True
        Me.Label163.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label163.Location = New System.Drawing.Point(12, 43)
        Me.Label163.Name = "Label163"
        Me.Label163.Size = New System.Drawing.Size(103, 15)
        Me.Label163.TabIndex = 45
        Me.Label163.Text = "Entlastungsdauer"
        '
        'cbUberlaufDauer
        '
        Me.cbUberlaufDauer.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbUberlaufDauer.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cbUberlaufDauer.FormattingEnabled = True
        Me.cbUberlaufDauer.Location = New System.Drawing.Point(140, 40)
        Me.cbUberlaufDauer.Name = "cbUberlaufDauer"
        Me.cbUberlaufDauer.Size = New System.Drawing.Size(145, 23)
        Me.cbUberlaufDauer.TabIndex = 44
        '
        'Label157
        '
        Me.Label157.AutoSize = True
        Me.Label157.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label157.Location = New System.Drawing.Point(12, 19)
        Me.Label157.Name = "Label157"
        Me.Label157.Size = New System.Drawing.Size(124, 15)
        Me.Label157.TabIndex = 43
        Me.Label157.Text = "Entlastungshäufigkeit"
        '
        'btBeurteilungSpeichern
        '
        Me.btBeurteilungSpeichern.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btBeurteilungSpeichern.Image = CType(resources.GetObject("btBeurteilungSpeichern.Image"), System.Drawing.Image)
        Me.btBeurteilungSpeichern.Location = New System.Drawing.Point(292, 87)
        Me.btBeurteilungSpeichern.Name = "btBeurteilungSpeichern"
        Me.btBeurteilungSpeichern.Size = New System.Drawing.Size(85, 25)
        Me.btBeurteilungSpeichern.TabIndex = 42
        Me.btBeurteilungSpeichern.Text = "&speichern"
        Me.btBeurteilungSpeichern.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btBeurteilungSpeichern.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.ToolTip1.SetToolTip(Me.btBeurteilungSpeichern, "Einstellungen speichern")
        Me.btBeurteilungSpeichern.UseVisualStyleBackColor = True
        '
        'cbUberlaufhaufigkeit
        '
        Me.cbUberlaufhaufigkeit.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbUberlaufhaufigkeit.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cbUberlaufhaufigkeit.FormattingEnabled = True
        Me.cbUberlaufhaufigkeit.Location = New System.Drawing.Point(140, 16)
        Me.cbUberlaufhaufigkeit.Name = "cbUberlaufhaufigkeit"
        Me.cbUberlaufhaufigkeit.Size = New System.Drawing.Size(145, 23)
        Me.cbUberlaufhaufigkeit.TabIndex = 10
        '
        'GridSBZF
        '
        Me.GridSBZF.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GridSBZF.CellFrameColor = System.Drawing.Color.Silver
        Me.GridSBZF.CellHomeVisible = True
        Me.GridSBZF.ContextMenuStrip = Me.ContextMenuStrip1
        Me.GridSBZF.FixedRowType = dalneVia.eFixedRowType.Sizeable
        Me.GridSBZF.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GridSBZF.HideSelection = dalneVia.eHighlight.None
        Me.GridSBZF.Location = New System.Drawing.Point(3, 144)
        Me.GridSBZF.Margin = New System.Windows.Forms.Padding(0, 1, 0, 1)
        Me.GridSBZF.MinColWidth = 20
        Me.GridSBZF.Name = "GridSBZF"
        Me.GridSBZF.OptimizeColWidth = dalneVia.eOptimizeColWidth.None
        Me.GridSBZF.OptimizeRowHeight = dalneVia.eOptimizeRowHeight.None
        Me.GridSBZF.PreferredRowHeight = 21
        Me.GridSBZF.Scrollbar = dalneVia.eScrollbar.Both
        Me.GridSBZF.SelectionType = dalneVia.eSelectionType.Single
        Me.GridSBZF.Size = New System.Drawing.Size(1046, 319)
        Me.GridSBZF.SortMode = dalneVia.eSortMode.None
        Me.GridSBZF.SortVisual = dalneVia.eSortVisual.None
        Me.GridSBZF.StringAlignHorz = dalneVia.eContentAlign.Far
        Me.GridSBZF.StringAlignVert = dalneVia.eContentAlign.Near
        Me.GridSBZF.TabIndex = 80
        Me.GridSBZF.Visible = False
        '
        'ContextMenuStrip1
        '
        Me.ContextMenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.MBkopieren})
        Me.ContextMenuStrip1.Name = "ContextMenuStrip1"
        Me.ContextMenuStrip1.Size = New System.Drawing.Size(171, 26)
        Me.ContextMenuStrip1.Text = "Kopieren"
        '
        'MBkopieren
        '
        Me.MBkopieren.Image = CType(resources.GetObject("MBkopieren.Image"), System.Drawing.Image)
        Me.MBkopieren.Name = "MBkopieren"
        Me.MBkopieren.Size = New System.Drawing.Size(170, 22)
        Me.MBkopieren.Text = "Bericht kopieren"
        '
        'GridSBAuswertung
        '
        Me.GridSBAuswertung.AutoScroll = True
        Me.GridSBAuswertung.AutoSize = True
        Me.GridSBAuswertung.BackColorApp = System.Drawing.Color.DarkGray
        Me.GridSBAuswertung.CellFrameColor = System.Drawing.Color.Silver
        Me.GridSBAuswertung.CellHomeVisible = True
        Me.GridSBAuswertung.FixedRowType = dalneVia.eFixedRowType.Sizeable
        Me.GridSBAuswertung.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GridSBAuswertung.HideSelection = dalneVia.eHighlight.None
        Me.GridSBAuswertung.Location = New System.Drawing.Point(549, 12)
        Me.GridSBAuswertung.Margin = New System.Windows.Forms.Padding(0, 1, 0, 1)
        Me.GridSBAuswertung.MinColWidth = 100
        Me.GridSBAuswertung.Name = "GridSBAuswertung"
        Me.GridSBAuswertung.OptimizeColWidth = dalneVia.eOptimizeColWidth.None
        Me.GridSBAuswertung.OptimizeRowHeight = dalneVia.eOptimizeRowHeight.None
        Me.GridSBAuswertung.Scrollbar = dalneVia.eScrollbar.Both
        Me.GridSBAuswertung.ScrollbarVisible = dalneVia.eScrollbarVisible.Required
        Me.GridSBAuswertung.Size = New System.Drawing.Size(418, 121)
        Me.GridSBAuswertung.SortMode = dalneVia.eSortMode.None
        Me.GridSBAuswertung.SortVisual = dalneVia.eSortVisual.None
        Me.GridSBAuswertung.StringAlignHorz = dalneVia.eContentAlign.Far
        Me.GridSBAuswertung.StringAlignVert = dalneVia.eContentAlign.Near
        Me.GridSBAuswertung.TabIndex = 77
        '
        'Button41
        '
        Me.Button41.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button41.Image = CType(resources.GetObject("Button41.Image"), System.Drawing.Image)
        Me.Button41.Location = New System.Drawing.Point(475, 10)
        Me.Button41.Name = "Button41"
        Me.Button41.Size = New System.Drawing.Size(29, 25)
        Me.Button41.TabIndex = 78
        Me.ToolTip1.SetToolTip(Me.Button41, "Aktualisieren")
        Me.Button41.UseVisualStyleBackColor = True
        '
        'cbSBAnlage
        '
        Me.cbSBAnlage.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbSBAnlage.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cbSBAnlage.FormattingEnabled = True
        Me.cbSBAnlage.Location = New System.Drawing.Point(84, 10)
        Me.cbSBAnlage.Name = "cbSBAnlage"
        Me.cbSBAnlage.Size = New System.Drawing.Size(391, 25)
        Me.cbSBAnlage.Sorted = True
        Me.cbSBAnlage.TabIndex = 9
        '
        'GroupBox19
        '
        Me.GroupBox19.Controls.Add(Me.ProgressBar_SBW_JB)
        Me.GroupBox19.Controls.Add(Me.udSBWMonatJahr)
        Me.GroupBox19.Controls.Add(Me.udSBWMonatsZahl)
        Me.GroupBox19.Controls.Add(Me.udSBWJahresbericht)
        Me.GroupBox19.Controls.Add(Me.btSBWDatenAusMB)
        Me.GroupBox19.Controls.Add(Me.rbSB_MonatZF)
        Me.GroupBox19.Controls.Add(Me.btSBWZeitraumDEL)
        Me.GroupBox19.Controls.Add(Me.rbSB_Jahresbericht)
        Me.GroupBox19.Controls.Add(Me.Label142)
        Me.GroupBox19.Controls.Add(Me.dtpSBbis)
        Me.GroupBox19.Controls.Add(Me.Button55)
        Me.GroupBox19.Controls.Add(Me.Button59)
        Me.GroupBox19.Controls.Add(Me.dtpSBvon)
        Me.GroupBox19.Controls.Add(Me.Button58)
        Me.GroupBox19.Controls.Add(Me.Button57)
        Me.GroupBox19.Controls.Add(Me.rbSB_Zeitraum)
        Me.GroupBox19.Controls.Add(Me.Button56)
        Me.GroupBox19.Controls.Add(Me.rbSB_Monat)
        Me.GroupBox19.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox19.Location = New System.Drawing.Point(10, 39)
        Me.GroupBox19.Name = "GroupBox19"
        Me.GroupBox19.Size = New System.Drawing.Size(515, 101)
        Me.GroupBox19.TabIndex = 70
        Me.GroupBox19.TabStop = False
        Me.GroupBox19.Text = "Auswertungszeitraum (Abfrage)"
        '
        'ProgressBar_SBW_JB
        '
        Me.ProgressBar_SBW_JB.Location = New System.Drawing.Point(217, 25)
        Me.ProgressBar_SBW_JB.MarqueeAnimationSpeed = 10
        Me.ProgressBar_SBW_JB.Name = "ProgressBar_SBW_JB"
        Me.ProgressBar_SBW_JB.Size = New System.Drawing.Size(151, 10)
        Me.ProgressBar_SBW_JB.Style = System.Windows.Forms.ProgressBarStyle.Marquee
        Me.ProgressBar_SBW_JB.TabIndex = 81
        Me.ProgressBar_SBW_JB.Visible = False
        '
        'udSBWMonatJahr
        '
        Me.udSBWMonatJahr.BackColor = System.Drawing.Color.White
        Me.udSBWMonatJahr.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.udSBWMonatJahr.Location = New System.Drawing.Point(217, 74)
        Me.udSBWMonatJahr.Maximum = New Decimal(New Integer() {2500, 0, 0, 0})
        Me.udSBWMonatJahr.Minimum = New Decimal(New Integer() {1990, 0, 0, 0})
        Me.udSBWMonatJahr.Name = "udSBWMonatJahr"
        Me.udSBWMonatJahr.ReadOnly = True
        Me.udSBWMonatJahr.Size = New System.Drawing.Size(63, 22)
        Me.udSBWMonatJahr.TabIndex = 91
        Me.udSBWMonatJahr.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.udSBWMonatJahr.Value = New Decimal(New Integer() {2024, 0, 0, 0})
        '
        'udSBWMonatsZahl
        '
        Me.udSBWMonatsZahl.BackColor = System.Drawing.Color.White
        Me.udSBWMonatsZahl.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.udSBWMonatsZahl.Location = New System.Drawing.Point(165, 74)
        Me.udSBWMonatsZahl.Maximum = New Decimal(New Integer() {12, 0, 0, 0})
        Me.udSBWMonatsZahl.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.udSBWMonatsZahl.Name = "udSBWMonatsZahl"
        Me.udSBWMonatsZahl.ReadOnly = True
        Me.udSBWMonatsZahl.Size = New System.Drawing.Size(45, 22)
        Me.udSBWMonatsZahl.TabIndex = 90
        Me.udSBWMonatsZahl.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.udSBWMonatsZahl.Value = New Decimal(New Integer() {3, 0, 0, 0})
        '
        'udSBWJahresbericht
        '
        Me.udSBWJahresbericht.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.udSBWJahresbericht.Location = New System.Drawing.Point(125, 19)
        Me.udSBWJahresbericht.Maximum = New Decimal(New Integer() {2500, 0, 0, 0})
        Me.udSBWJahresbericht.Minimum = New Decimal(New Integer() {2010, 0, 0, 0})
        Me.udSBWJahresbericht.Name = "udSBWJahresbericht"
        Me.udSBWJahresbericht.Size = New System.Drawing.Size(65, 21)
        Me.udSBWJahresbericht.TabIndex = 79
        Me.udSBWJahresbericht.Value = New Decimal(New Integer() {2010, 0, 0, 0})
        '
        'btSBWDatenAusMB
        '
        Me.btSBWDatenAusMB.Location = New System.Drawing.Point(442, 75)
        Me.btSBWDatenAusMB.Name = "btSBWDatenAusMB"
        Me.btSBWDatenAusMB.Size = New System.Drawing.Size(64, 22)
        Me.btSBWDatenAusMB.TabIndex = 78
        Me.btSBWDatenAusMB.Text = "Ü"
        Me.ToolTip1.SetToolTip(Me.btSBWDatenAusMB, "Datenübernahme aus dem Monatsbericht" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "vom aktuell eingestellten Monat/Jahr")
        Me.btSBWDatenAusMB.UseVisualStyleBackColor = True
        '
        'rbSB_MonatZF
        '
        Me.rbSB_MonatZF.AutoSize = True
        Me.rbSB_MonatZF.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rbSB_MonatZF.Location = New System.Drawing.Point(293, 76)
        Me.rbSB_MonatZF.Name = "rbSB_MonatZF"
        Me.rbSB_MonatZF.Size = New System.Drawing.Size(135, 19)
        Me.rbSB_MonatZF.TabIndex = 77
        Me.rbSB_MonatZF.Text = "Monat (Auswertung)"
        Me.ToolTip1.SetToolTip(Me.rbSB_MonatZF, "Monatsbericht Auswertung und Zusammenfassung")
        Me.rbSB_MonatZF.UseVisualStyleBackColor = True
        '
        'btSBWZeitraumDEL
        '
        Me.btSBWZeitraumDEL.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btSBWZeitraumDEL.Image = CType(resources.GetObject("btSBWZeitraumDEL.Image"), System.Drawing.Image)
        Me.btSBWZeitraumDEL.Location = New System.Drawing.Point(464, 43)
        Me.btSBWZeitraumDEL.Name = "btSBWZeitraumDEL"
        Me.btSBWZeitraumDEL.Size = New System.Drawing.Size(29, 23)
        Me.btSBWZeitraumDEL.TabIndex = 76
        Me.btSBWZeitraumDEL.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.ToolTip1.SetToolTip(Me.btSBWZeitraumDEL, "Alle Daten aus dem Zeitraum löschen")
        Me.btSBWZeitraumDEL.UseVisualStyleBackColor = True
        '
        'rbSB_Jahresbericht
        '
        Me.rbSB_Jahresbericht.AutoSize = True
        Me.rbSB_Jahresbericht.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rbSB_Jahresbericht.Location = New System.Drawing.Point(15, 21)
        Me.rbSB_Jahresbericht.Name = "rbSB_Jahresbericht"
        Me.rbSB_Jahresbericht.Size = New System.Drawing.Size(99, 19)
        Me.rbSB_Jahresbericht.TabIndex = 75
        Me.rbSB_Jahresbericht.Text = "Jahresbericht"
        Me.rbSB_Jahresbericht.UseVisualStyleBackColor = True
        '
        'Label142
        '
        Me.Label142.AutoSize = True
        Me.Label142.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label142.Location = New System.Drawing.Point(193, 49)
        Me.Label142.Name = "Label142"
        Me.Label142.Size = New System.Drawing.Size(23, 15)
        Me.Label142.TabIndex = 72
        Me.Label142.Text = "bis"
        '
        'dtpSBbis
        '
        Me.dtpSBbis.CustomFormat = ""
        Me.dtpSBbis.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.dtpSBbis.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.dtpSBbis.Location = New System.Drawing.Point(217, 46)
        Me.dtpSBbis.Name = "dtpSBbis"
        Me.dtpSBbis.Size = New System.Drawing.Size(85, 21)
        Me.dtpSBbis.TabIndex = 45
        '
        'Button55
        '
        Me.Button55.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button55.Location = New System.Drawing.Point(420, 43)
        Me.Button55.Name = "Button55"
        Me.Button55.Size = New System.Drawing.Size(39, 23)
        Me.Button55.TabIndex = 50
        Me.Button55.Text = "Jahr"
        Me.ToolTip1.SetToolTip(Me.Button55, "Jahr")
        Me.Button55.UseVisualStyleBackColor = True
        '
        'Button59
        '
        Me.Button59.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button59.Location = New System.Drawing.Point(360, 44)
        Me.Button59.Name = "Button59"
        Me.Button59.Size = New System.Drawing.Size(30, 23)
        Me.Button59.TabIndex = 48
        Me.Button59.Text = "Q3"
        Me.ToolTip1.SetToolTip(Me.Button59, "Quartal 3")
        Me.Button59.UseVisualStyleBackColor = True
        '
        'dtpSBvon
        '
        Me.dtpSBvon.CustomFormat = ""
        Me.dtpSBvon.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.dtpSBvon.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.dtpSBvon.Location = New System.Drawing.Point(103, 46)
        Me.dtpSBvon.Name = "dtpSBvon"
        Me.dtpSBvon.Size = New System.Drawing.Size(87, 21)
        Me.dtpSBvon.TabIndex = 44
        '
        'Button58
        '
        Me.Button58.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button58.Location = New System.Drawing.Point(389, 44)
        Me.Button58.Name = "Button58"
        Me.Button58.Size = New System.Drawing.Size(30, 23)
        Me.Button58.TabIndex = 49
        Me.Button58.Text = "Q4"
        Me.ToolTip1.SetToolTip(Me.Button58, "Quartal 4")
        Me.Button58.UseVisualStyleBackColor = True
        '
        'Button57
        '
        Me.Button57.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button57.Location = New System.Drawing.Point(331, 44)
        Me.Button57.Name = "Button57"
        Me.Button57.Size = New System.Drawing.Size(30, 23)
        Me.Button57.TabIndex = 47
        Me.Button57.Text = "Q2"
        Me.ToolTip1.SetToolTip(Me.Button57, "Quartal 2")
        Me.Button57.UseVisualStyleBackColor = True
        '
        'rbSB_Zeitraum
        '
        Me.rbSB_Zeitraum.AutoSize = True
        Me.rbSB_Zeitraum.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rbSB_Zeitraum.Location = New System.Drawing.Point(15, 47)
        Me.rbSB_Zeitraum.Name = "rbSB_Zeitraum"
        Me.rbSB_Zeitraum.Size = New System.Drawing.Size(74, 19)
        Me.rbSB_Zeitraum.TabIndex = 43
        Me.rbSB_Zeitraum.Text = "Zeitraum"
        Me.rbSB_Zeitraum.UseVisualStyleBackColor = True
        '
        'Button56
        '
        Me.Button56.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button56.Location = New System.Drawing.Point(302, 44)
        Me.Button56.Name = "Button56"
        Me.Button56.Size = New System.Drawing.Size(30, 23)
        Me.Button56.TabIndex = 46
        Me.Button56.Text = "Q1"
        Me.ToolTip1.SetToolTip(Me.Button56, "Quartal 1")
        Me.Button56.UseVisualStyleBackColor = True
        '
        'rbSB_Monat
        '
        Me.rbSB_Monat.AutoSize = True
        Me.rbSB_Monat.Checked = True
        Me.rbSB_Monat.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rbSB_Monat.Location = New System.Drawing.Point(15, 74)
        Me.rbSB_Monat.Name = "rbSB_Monat"
        Me.rbSB_Monat.Size = New System.Drawing.Size(149, 19)
        Me.rbSB_Monat.TabIndex = 41
        Me.rbSB_Monat.TabStop = True
        Me.rbSB_Monat.Text = "Monat (Dateneingabe)"
        Me.ToolTip1.SetToolTip(Me.rbSB_Monat, "Monatsbericht Dateneingabe, Einstauereignisse")
        Me.rbSB_Monat.UseVisualStyleBackColor = True
        '
        'Label112
        '
        Me.Label112.AutoSize = True
        Me.Label112.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.2!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label112.Location = New System.Drawing.Point(19, 14)
        Me.Label112.Name = "Label112"
        Me.Label112.Size = New System.Drawing.Size(58, 17)
        Me.Label112.TabIndex = 10
        Me.Label112.Text = "Anlage"
        '
        'GridSB
        '
        Me.GridSB.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GridSB.CellFrameColor = System.Drawing.Color.Silver
        Me.GridSB.CellHomeVisible = True
        Me.GridSB.ContextMenuStrip = Me.ContextMenuStrip1
        Me.GridSB.FixedRowType = dalneVia.eFixedRowType.Sizeable
        Me.GridSB.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GridSB.HideSelection = dalneVia.eHighlight.None
        Me.GridSB.Location = New System.Drawing.Point(4, 143)
        Me.GridSB.Margin = New System.Windows.Forms.Padding(0, 1, 0, 1)
        Me.GridSB.MinColWidth = 20
        Me.GridSB.Name = "GridSB"
        Me.GridSB.OptimizeColWidth = dalneVia.eOptimizeColWidth.None
        Me.GridSB.OptimizeRowHeight = dalneVia.eOptimizeRowHeight.None
        Me.GridSB.PreferredRowHeight = 21
        Me.GridSB.Scrollbar = dalneVia.eScrollbar.Both
        Me.GridSB.SelectionType = dalneVia.eSelectionType.Single
        Me.GridSB.Size = New System.Drawing.Size(1046, 317)
        Me.GridSB.SortMode = dalneVia.eSortMode.None
        Me.GridSB.SortVisual = dalneVia.eSortVisual.None
        Me.GridSB.StringAlignHorz = dalneVia.eContentAlign.Far
        Me.GridSB.StringAlignVert = dalneVia.eContentAlign.Near
        Me.GridSB.TabIndex = 8
        Me.GridSB.Visible = False
        '
        'TabPage8
        '
        Me.TabPage8.BackColor = System.Drawing.SystemColors.Control
        Me.TabPage8.Controls.Add(Me.cbxSB_Niederschlag)
        Me.TabPage8.Controls.Add(Me.Button25)
        Me.TabPage8.Controls.Add(Me.TabControl9)
        Me.TabPage8.Controls.Add(Me.Label149)
        Me.TabPage8.Controls.Add(Me.txStrasse)
        Me.TabPage8.Controls.Add(Me.Label108)
        Me.TabPage8.Controls.Add(Me.txStandOrt)
        Me.TabPage8.Controls.Add(Me.Standort)
        Me.TabPage8.Controls.Add(Me.txAnlagenArt)
        Me.TabPage8.Controls.Add(Me.Label111)
        Me.TabPage8.Controls.Add(Me.Label120)
        Me.TabPage8.Controls.Add(Me.SB_btnAnlagenNameLöschen)
        Me.TabPage8.Controls.Add(Me.Label110)
        Me.TabPage8.Controls.Add(Me.txTräger)
        Me.TabPage8.Controls.Add(Me.SB_btnAnlagenNameNeu)
        Me.TabPage8.Controls.Add(Me.cbSB_AnlagenName)
        Me.TabPage8.Controls.Add(Me.rtfNotiz)
        Me.TabPage8.Controls.Add(Me.Label117)
        Me.TabPage8.Controls.Add(Me.Label113)
        Me.TabPage8.Controls.Add(Me.txAnzRUB)
        Me.TabPage8.Controls.Add(Me.txSchwellenL)
        Me.TabPage8.Controls.Add(Me.Label118)
        Me.TabPage8.Controls.Add(Me.Label109)
        Me.TabPage8.Controls.Add(Me.txAnzEntlastung)
        Me.TabPage8.Controls.Add(Me.Label114)
        Me.TabPage8.Controls.Add(Me.Label119)
        Me.TabPage8.Controls.Add(Me.txNr)
        Me.TabPage8.Controls.Add(Me.txEntlastungMax)
        Me.TabPage8.Controls.Add(Me.Label115)
        Me.TabPage8.Controls.Add(Me.txSchwellenH)
        Me.TabPage8.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TabPage8.Location = New System.Drawing.Point(4, 26)
        Me.TabPage8.Name = "TabPage8"
        Me.TabPage8.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage8.Size = New System.Drawing.Size(1055, 468)
        Me.TabPage8.TabIndex = 1
        Me.TabPage8.Text = "Einstellungen"
        '
        'Button25
        '
        Me.Button25.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button25.Image = CType(resources.GetObject("Button25.Image"), System.Drawing.Image)
        Me.Button25.Location = New System.Drawing.Point(23, 451)
        Me.Button25.Name = "Button25"
        Me.Button25.Size = New System.Drawing.Size(237, 38)
        Me.Button25.TabIndex = 26
        Me.Button25.Text = "Einstellungen &speichern"
        Me.Button25.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.Button25.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.ToolTip1.SetToolTip(Me.Button25, "Einstellungen speichern")
        Me.Button25.UseVisualStyleBackColor = True
        '
        'TabControl9
        '
        Me.TabControl9.Controls.Add(Me.TabSBWcsv)
        Me.TabControl9.Controls.Add(Me.TabSBWopc)
        Me.TabControl9.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TabControl9.Location = New System.Drawing.Point(452, 54)
        Me.TabControl9.Name = "TabControl9"
        Me.TabControl9.Padding = New System.Drawing.Point(10, 3)
        Me.TabControl9.SelectedIndex = 0
        Me.TabControl9.Size = New System.Drawing.Size(444, 409)
        Me.TabControl9.TabIndex = 85
        '
        'TabSBWcsv
        '
        Me.TabSBWcsv.BackColor = System.Drawing.SystemColors.Control
        Me.TabSBWcsv.Controls.Add(Me.cbNeueAnlageAuswahlCSV)
        Me.TabSBWcsv.Controls.Add(Me.Label154)
        Me.TabSBWcsv.Location = New System.Drawing.Point(4, 22)
        Me.TabSBWcsv.Name = "TabSBWcsv"
        Me.TabSBWcsv.Padding = New System.Windows.Forms.Padding(3)
        Me.TabSBWcsv.Size = New System.Drawing.Size(436, 383)
        Me.TabSBWcsv.TabIndex = 0
        Me.TabSBWcsv.Text = "Anbindung an Einzel-Parameter"
        '
        'cbNeueAnlageAuswahlCSV
        '
        Me.cbNeueAnlageAuswahlCSV.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbNeueAnlageAuswahlCSV.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cbNeueAnlageAuswahlCSV.FormattingEnabled = True
        Me.cbNeueAnlageAuswahlCSV.Location = New System.Drawing.Point(15, 92)
        Me.cbNeueAnlageAuswahlCSV.Name = "cbNeueAnlageAuswahlCSV"
        Me.cbNeueAnlageAuswahlCSV.Size = New System.Drawing.Size(308, 21)
        Me.cbNeueAnlageAuswahlCSV.TabIndex = 83
        '
        'Label154
        '
        Me.Label154.AutoSize = True
        Me.Label154.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label154.Location = New System.Drawing.Point(11, 17)
        Me.Label154.Name = "Label154"
        Me.Label154.Size = New System.Drawing.Size(358, 60)
        Me.Label154.TabIndex = 84
        Me.Label154.Text = resources.GetString("Label154.Text")
        '
        'TabSBWopc
        '
        Me.TabSBWopc.BackColor = System.Drawing.SystemColors.Control
        Me.TabSBWopc.Controls.Add(Me.TabControl10)
        Me.TabSBWopc.Controls.Add(Me.Label155)
        Me.TabSBWopc.Controls.Add(Me.GroupBox24)
        Me.TabSBWopc.Location = New System.Drawing.Point(4, 22)
        Me.TabSBWopc.Name = "TabSBWopc"
        Me.TabSBWopc.Padding = New System.Windows.Forms.Padding(3)
        Me.TabSBWopc.Size = New System.Drawing.Size(436, 383)
        Me.TabSBWopc.TabIndex = 1
        Me.TabSBWopc.Text = "Anbindung an Mehrfach-Parameter"
        '
        'TabControl10
        '
        Me.TabControl10.Controls.Add(Me.TabPage9)
        Me.TabControl10.Controls.Add(Me.TabPage10)
        Me.TabControl10.Controls.Add(Me.TabPage11)
        Me.TabControl10.Location = New System.Drawing.Point(5, 210)
        Me.TabControl10.Name = "TabControl10"
        Me.TabControl10.SelectedIndex = 0
        Me.TabControl10.Size = New System.Drawing.Size(425, 156)
        Me.TabControl10.TabIndex = 79
        '
        'TabPage9
        '
        Me.TabPage9.BackColor = System.Drawing.SystemColors.Control
        Me.TabPage9.Controls.Add(Me.GroupBox1)
        Me.TabPage9.Location = New System.Drawing.Point(4, 22)
        Me.TabPage9.Name = "TabPage9"
        Me.TabPage9.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage9.Size = New System.Drawing.Size(417, 130)
        Me.TabPage9.TabIndex = 0
        Me.TabPage9.Text = "Klärüberlauf"
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.Label143)
        Me.GroupBox1.Controls.Add(Me.cbSB_KU_Dauer)
        Me.GroupBox1.Controls.Add(Me.cbSB_KU_m3)
        Me.GroupBox1.Controls.Add(Me.Label156)
        Me.GroupBox1.Controls.Add(Me.Label158)
        Me.GroupBox1.Controls.Add(Me.Label159)
        Me.GroupBox1.Controls.Add(Me.Label160)
        Me.GroupBox1.Controls.Add(Me.Label161)
        Me.GroupBox1.Controls.Add(Me.Label162)
        Me.GroupBox1.Controls.Add(Me.cbSB_KU_Ende)
        Me.GroupBox1.Controls.Add(Me.Label164)
        Me.GroupBox1.Controls.Add(Me.cbSB_KU_Beginn)
        Me.GroupBox1.Controls.Add(Me.Label165)
        Me.GroupBox1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox1.Location = New System.Drawing.Point(3, 1)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(411, 145)
        Me.GroupBox1.TabIndex = 78
        Me.GroupBox1.TabStop = False
        '
        'Label143
        '
        Me.Label143.AutoSize = True
        Me.Label143.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label143.Location = New System.Drawing.Point(314, 75)
        Me.Label143.Name = "Label143"
        Me.Label143.Size = New System.Drawing.Size(26, 13)
        Me.Label143.TabIndex = 90
        Me.Label143.Text = "Std."
        '
        'cbSB_KU_Dauer
        '
        Me.cbSB_KU_Dauer.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbSB_KU_Dauer.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cbSB_KU_Dauer.FormattingEnabled = True
        Me.cbSB_KU_Dauer.Location = New System.Drawing.Point(82, 71)
        Me.cbSB_KU_Dauer.Name = "cbSB_KU_Dauer"
        Me.cbSB_KU_Dauer.Size = New System.Drawing.Size(228, 21)
        Me.cbSB_KU_Dauer.TabIndex = 88
        '
        'cbSB_KU_m3
        '
        Me.cbSB_KU_m3.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbSB_KU_m3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cbSB_KU_m3.FormattingEnabled = True
        Me.cbSB_KU_m3.Location = New System.Drawing.Point(82, 93)
        Me.cbSB_KU_m3.Name = "cbSB_KU_m3"
        Me.cbSB_KU_m3.Size = New System.Drawing.Size(228, 21)
        Me.cbSB_KU_m3.TabIndex = 24
        '
        'Label156
        '
        Me.Label156.AutoSize = True
        Me.Label156.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label156.Location = New System.Drawing.Point(7, 74)
        Me.Label156.Name = "Label156"
        Me.Label156.Size = New System.Drawing.Size(36, 13)
        Me.Label156.TabIndex = 89
        Me.Label156.Text = "Dauer"
        '
        'Label158
        '
        Me.Label158.AutoSize = True
        Me.Label158.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label158.Location = New System.Drawing.Point(314, 96)
        Me.Label158.Name = "Label158"
        Me.Label158.Size = New System.Drawing.Size(18, 13)
        Me.Label158.TabIndex = 86
        Me.Label158.Text = "m³"
        '
        'Label159
        '
        Me.Label159.AutoSize = True
        Me.Label159.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label159.Location = New System.Drawing.Point(313, 53)
        Me.Label159.Name = "Label159"
        Me.Label159.Size = New System.Drawing.Size(74, 13)
        Me.Label159.TabIndex = 85
        Me.Label159.Text = "Datum Uhrzeit"
        '
        'Label160
        '
        Me.Label160.AutoSize = True
        Me.Label160.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label160.Location = New System.Drawing.Point(313, 30)
        Me.Label160.Name = "Label160"
    End Sub

End Class
