Partial Class frmModule
    Inherits System.Windows.Forms.Form

    'Hinweis: Die folgende Prozedur ist für den Windows Form-Designer erforderlich.
    'Das Bearbeiten ist mit dem Windows Form-Designer möglich.  
    'Das Bearbeiten mit dem Code-Editor ist nicht möglich.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponentPart7()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmModule))
        '
        'GroupBox17
        '
        Me.GroupBox17.Location = New System.Drawing.Point(9, 106)
        Me.GroupBox17.Name = "GroupBox17"
        Me.GroupBox17.Size = New System.Drawing.Size(514, 102)
        Me.GroupBox17.TabIndex = 3
        Me.GroupBox17.TabStop = False
        Me.GroupBox17.Text = "Einheiten"
        '
        'txFE_Trübung
        '
        Me.txFE_Trübung.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txFE_Trübung.Location = New System.Drawing.Point(161, 22)
        Me.txFE_Trübung.Name = "txFE_Trübung"
        Me.txFE_Trübung.Size = New System.Drawing.Size(71, 21)
        Me.txFE_Trübung.TabIndex = 90
        '
        'Label85
        '
        Me.Label85.AutoSize = True
        Me.Label85.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label85.Location = New System.Drawing.Point(10, 25)
        Me.Label85.Name = "Label85"
        Me.Label85.Size = New System.Drawing.Size(102, 15)
        Me.Label85.TabIndex = 45
        Me.Label85.Text = "Trübung (Einheit)"
        '
        'butFE_EinheitSpeichern
        '
        Me.butFE_EinheitSpeichern.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.butFE_EinheitSpeichern.Image = CType(resources.GetObject("butFE_EinheitSpeichern.Image"), System.Drawing.Image)
        Me.butFE_EinheitSpeichern.Location = New System.Drawing.Point(265, 63)
        Me.butFE_EinheitSpeichern.Name = "butFE_EinheitSpeichern"
        Me.butFE_EinheitSpeichern.Size = New System.Drawing.Size(110, 31)
        Me.butFE_EinheitSpeichern.TabIndex = 93
        Me.butFE_EinheitSpeichern.Text = "&Speichern"
        Me.butFE_EinheitSpeichern.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.butFE_EinheitSpeichern.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.ToolTip1.SetToolTip(Me.butFE_EinheitSpeichern, "Störung speichern")
        Me.butFE_EinheitSpeichern.UseVisualStyleBackColor = True
        '
        'txFE_Widerstand
        '
        Me.txFE_Widerstand.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txFE_Widerstand.Location = New System.Drawing.Point(161, 72)
        Me.txFE_Widerstand.Name = "txFE_Widerstand"
        Me.txFE_Widerstand.Size = New System.Drawing.Size(71, 21)
        Me.txFE_Widerstand.TabIndex = 92
        '
        'Label82
        '
        Me.Label82.AutoSize = True
        Me.Label82.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label82.Location = New System.Drawing.Point(10, 75)
        Me.Label82.Name = "Label82"
        Me.Label82.Size = New System.Drawing.Size(143, 15)
        Me.Label82.TabIndex = 15
        Me.Label82.Text = "Filterwiderstand (Einheit)"
        '
        'txFE_Laufzeit
        '
        Me.txFE_Laufzeit.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txFE_Laufzeit.Location = New System.Drawing.Point(161, 47)
        Me.txFE_Laufzeit.Name = "txFE_Laufzeit"
        Me.txFE_Laufzeit.Size = New System.Drawing.Size(71, 21)
        Me.txFE_Laufzeit.TabIndex = 91
        '
        'Label84
        '
        Me.Label84.AutoSize = True
        Me.Label84.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label84.Location = New System.Drawing.Point(10, 50)
        Me.Label84.Name = "Label84"
        Me.Label84.Size = New System.Drawing.Size(99, 15)
        Me.Label84.TabIndex = 13
        Me.Label84.Text = "Laufzeit (Einheit)"
        '
        'GroupBox16
        '
        Me.GroupBox16.Controls.Add(Me.butFE_Speichern)
        Me.GroupBox16.Controls.Add(Me.butFE_Löschen)
        Me.GroupBox16.Controls.Add(Me.cbFE_Filter)
        Me.GroupBox16.Controls.Add(Me.Label83)
        Me.GroupBox16.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox16.Location = New System.Drawing.Point(9, 20)
        Me.GroupBox16.Name = "GroupBox16"
        Me.GroupBox16.Size = New System.Drawing.Size(514, 65)
        Me.GroupBox16.TabIndex = 2
        Me.GroupBox16.TabStop = False
        Me.GroupBox16.Text = "Filterbezeichnung"
        '
        'butFE_Speichern
        '
        Me.butFE_Speichern.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.butFE_Speichern.Image = CType(resources.GetObject("butFE_Speichern.Image"), System.Drawing.Image)
        Me.butFE_Speichern.Location = New System.Drawing.Point(351, 20)
        Me.butFE_Speichern.Name = "butFE_Speichern"
        Me.butFE_Speichern.Size = New System.Drawing.Size(110, 31)
        Me.butFE_Speichern.TabIndex = 88
        Me.butFE_Speichern.Text = "&Speichern"
        Me.butFE_Speichern.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.butFE_Speichern.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.butFE_Speichern.UseVisualStyleBackColor = True
        '
        'butFE_Löschen
        '
        Me.butFE_Löschen.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.butFE_Löschen.Image = CType(resources.GetObject("butFE_Löschen.Image"), System.Drawing.Image)
        Me.butFE_Löschen.Location = New System.Drawing.Point(467, 24)
        Me.butFE_Löschen.Name = "butFE_Löschen"
        Me.butFE_Löschen.Size = New System.Drawing.Size(23, 25)
        Me.butFE_Löschen.TabIndex = 89
        Me.butFE_Löschen.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.ToolTip1.SetToolTip(Me.butFE_Löschen, "Eintrag löschen")
        Me.butFE_Löschen.UseVisualStyleBackColor = True
        '
        'cbFE_Filter
        '
        Me.cbFE_Filter.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cbFE_Filter.FormattingEnabled = True
        Me.cbFE_Filter.Location = New System.Drawing.Point(50, 24)
        Me.cbFE_Filter.Name = "cbFE_Filter"
        Me.cbFE_Filter.Size = New System.Drawing.Size(279, 23)
        Me.cbFE_Filter.TabIndex = 87
        '
        'Label83
        '
        Me.Label83.AutoSize = True
        Me.Label83.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label83.Location = New System.Drawing.Point(10, 28)
        Me.Label83.Name = "Label83"
        Me.Label83.Size = New System.Drawing.Size(34, 15)
        Me.Label83.TabIndex = 4
        Me.Label83.Text = "Filter"
        '
        'Label50
        '
        Me.Label50.AutoSize = True
        Me.Label50.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label50.ForeColor = System.Drawing.Color.Blue
        Me.Label50.Location = New System.Drawing.Point(60, 11)
        Me.Label50.Name = "Label50"
        Me.Label50.Size = New System.Drawing.Size(106, 20)
        Me.Label50.TabIndex = 60
        Me.Label50.Text = "Wasserwerk"
        '
        'PanelLogbuch
        '
        Me.PanelLogbuch.Controls.Add(Me.btnErstelltVon)
        Me.PanelLogbuch.Controls.Add(Me.txTagTextMemo)
        Me.PanelLogbuch.Controls.Add(Me.Label116)
        Me.PanelLogbuch.Controls.Add(Me.btTBVorlageDel)
        Me.PanelLogbuch.Controls.Add(Me.btTBVorlageNeu)
        Me.PanelLogbuch.Controls.Add(Me.cbText1)
        Me.PanelLogbuch.Controls.Add(Me.Button1)
        Me.PanelLogbuch.Controls.Add(Me.txLogErsteller)
        Me.PanelLogbuch.Controls.Add(Me.TextBox2)
        Me.PanelLogbuch.Controls.Add(Me.Label106)
        Me.PanelLogbuch.Controls.Add(Me.Label6)
        Me.PanelLogbuch.Controls.Add(Me.CheckBox1)
        Me.PanelLogbuch.Controls.Add(Me.PictureBox1)
        Me.PanelLogbuch.Controls.Add(Me.Button2)
        Me.PanelLogbuch.Controls.Add(Me.GridWeitere)
        Me.PanelLogbuch.Controls.Add(Me.btnTBlöschen)
        Me.PanelLogbuch.Controls.Add(Me.btnTBneu)
        Me.PanelLogbuch.Controls.Add(Me.Label2)
        Me.PanelLogbuch.Controls.Add(Me.ComboBox1)
        Me.PanelLogbuch.Controls.Add(Me.Label5)
        Me.PanelLogbuch.Controls.Add(Me.Label4)
        Me.PanelLogbuch.Controls.Add(Me.Label1)
        Me.PanelLogbuch.Controls.Add(Me.Label3)
        Me.PanelLogbuch.Controls.Add(Me.DateTimePicker1)
        Me.PanelLogbuch.Controls.Add(Me.btKatNeu)
        Me.PanelLogbuch.Controls.Add(Me.Button5)
        Me.PanelLogbuch.Controls.Add(Me.Button4)
        Me.PanelLogbuch.Controls.Add(Me.Label168)
        Me.PanelLogbuch.Location = New System.Drawing.Point(341, 27)
        Me.PanelLogbuch.Name = "PanelLogbuch"
        Me.PanelLogbuch.Size = New System.Drawing.Size(760, 494)
        Me.PanelLogbuch.TabIndex = 1
        Me.PanelLogbuch.Visible = False
        '
        'btnErstelltVon
        '
        Me.btnErstelltVon.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnErstelltVon.Image = CType(resources.GetObject("btnErstelltVon.Image"), System.Drawing.Image)
        Me.btnErstelltVon.Location = New System.Drawing.Point(706, 80)
        Me.btnErstelltVon.Name = "btnErstelltVon"
        Me.btnErstelltVon.Size = New System.Drawing.Size(27, 25)
        Me.btnErstelltVon.TabIndex = 96
        Me.btnErstelltVon.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.ToolTip1.SetToolTip(Me.btnErstelltVon, "Bezeichnung ändern")
        Me.btnErstelltVon.UseVisualStyleBackColor = True
        '
        'txTagTextMemo
        '
        Me.txTagTextMemo.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txTagTextMemo.BackColor = System.Drawing.Color.White
        Me.txTagTextMemo.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txTagTextMemo.Location = New System.Drawing.Point(69, 135)
        Me.txTagTextMemo.Multiline = True
        Me.txTagTextMemo.Name = "txTagTextMemo"
        Me.txTagTextMemo.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txTagTextMemo.Size = New System.Drawing.Size(525, 59)
        Me.txTagTextMemo.TabIndex = 0
        Me.ToolTip1.SetToolTip(Me.txTagTextMemo, "Speichern = [ALT + S]")
        '
        'Label116
        '
        Me.Label116.AutoSize = True
        Me.Label116.BackColor = System.Drawing.Color.Gainsboro
        Me.Label116.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label116.Location = New System.Drawing.Point(18, 112)
        Me.Label116.Name = "Label116"
        Me.Label116.Size = New System.Drawing.Size(49, 15)
        Me.Label116.TabIndex = 94
        Me.Label116.Tag = ""
        Me.Label116.Text = "Vorlage"
        Me.Label116.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'btTBVorlageDel
        '
        Me.btTBVorlageDel.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btTBVorlageDel.Image = CType(resources.GetObject("btTBVorlageDel.Image"), System.Drawing.Image)
        Me.btTBVorlageDel.Location = New System.Drawing.Point(732, 108)
        Me.btTBVorlageDel.Name = "btTBVorlageDel"
        Me.btTBVorlageDel.Size = New System.Drawing.Size(27, 25)
        Me.btTBVorlageDel.TabIndex = 93
        Me.ToolTip1.SetToolTip(Me.btTBVorlageDel, "Text aus Vorlage löschen")
        Me.btTBVorlageDel.UseVisualStyleBackColor = True
        '
        'btTBVorlageNeu
        '
        Me.btTBVorlageNeu.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btTBVorlageNeu.Image = CType(resources.GetObject("btTBVorlageNeu.Image"), System.Drawing.Image)
        Me.btTBVorlageNeu.Location = New System.Drawing.Point(708, 107)
        Me.btTBVorlageNeu.Name = "btTBVorlageNeu"
        Me.btTBVorlageNeu.Size = New System.Drawing.Size(27, 25)
        Me.btTBVorlageNeu.TabIndex = 92
        Me.ToolTip1.SetToolTip(Me.btTBVorlageNeu, "Text als neue Vorlage erstellen.")
        Me.btTBVorlageNeu.UseVisualStyleBackColor = True
        '
        'cbText1
        '
        Me.cbText1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cbText1.FormattingEnabled = True
        Me.cbText1.Location = New System.Drawing.Point(69, 108)
        Me.cbText1.MaxDropDownItems = 15
        Me.cbText1.MaxLength = 250
        Me.cbText1.Name = "cbText1"
        Me.cbText1.Size = New System.Drawing.Size(637, 23)
        Me.cbText1.TabIndex = 91
        Me.ToolTip1.SetToolTip(Me.cbText1, "Benötigen Sie immer wieder den gleichen Text, dann" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "erstellen Sie hier Textvorlagen." & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10))
        '
        'Button1
        '
        Me.Button1.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Button1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button1.Location = New System.Drawing.Point(733, 55)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(21, 20)
        Me.Button1.TabIndex = 13
        Me.Button1.Text = "X"
        Me.ToolTip1.SetToolTip(Me.Button1, "Suchfeld löschen")
        Me.Button1.UseVisualStyleBackColor = True
        '
        'txLogErsteller
        '
        Me.txLogErsteller.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txLogErsteller.Location = New System.Drawing.Point(479, 82)
        Me.txLogErsteller.Name = "txLogErsteller"
        Me.txLogErsteller.Size = New System.Drawing.Size(227, 21)
        Me.txLogErsteller.TabIndex = 6
        '
        'TextBox2
        '
        Me.TextBox2.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TextBox2.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TextBox2.Location = New System.Drawing.Point(616, 54)
        Me.TextBox2.Name = "TextBox2"
        Me.TextBox2.Size = New System.Drawing.Size(115, 21)
        Me.TextBox2.TabIndex = 12
        '
        'Label106
        '
        Me.Label106.BackColor = System.Drawing.Color.Gainsboro
        Me.Label106.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label106.Location = New System.Drawing.Point(380, 84)
        Me.Label106.Name = "Label106"
        Me.Label106.Size = New System.Drawing.Size(96, 15)
        Me.Label106.TabIndex = 89
        Me.Label106.Tag = ""
        Me.Label106.Text = "Erstellt von"
        Me.Label106.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label6
        '
        Me.Label6.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label6.AutoSize = True
        Me.Label6.BackColor = System.Drawing.Color.Gainsboro
        Me.Label6.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.Location = New System.Drawing.Point(561, 57)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(49, 15)
        Me.Label6.TabIndex = 58
        Me.Label6.Tag = ""
        Me.Label6.Text = "Suchen"
        '
        'CheckBox1
        '
        Me.CheckBox1.AutoSize = True
        Me.CheckBox1.BackColor = System.Drawing.Color.Gainsboro
        Me.CheckBox1.Location = New System.Drawing.Point(363, 58)
        Me.CheckBox1.Name = "CheckBox1"
        Me.CheckBox1.Size = New System.Drawing.Size(110, 17)
        Me.CheckBox1.TabIndex = 2
        Me.CheckBox1.Text = "Jahresfilter setzen"
        Me.CheckBox1.UseVisualStyleBackColor = False
        '
        'PictureBox1
        '
        Me.PictureBox1.Image = CType(resources.GetObject("PictureBox1.Image"), System.Drawing.Image)
        Me.PictureBox1.Location = New System.Drawing.Point(22, 13)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(26, 28)
        Me.PictureBox1.TabIndex = 57
        Me.PictureBox1.TabStop = False
        '
        'Button2
        '
        Me.Button2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button2.Image = CType(resources.GetObject("Button2.Image"), System.Drawing.Image)
        Me.Button2.Location = New System.Drawing.Point(330, 54)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(27, 25)
        Me.Button2.TabIndex = 1
        Me.Button2.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.ToolTip1.SetToolTip(Me.Button2, "Datum/Uhrzeit aktualisieren")
        Me.Button2.UseVisualStyleBackColor = True
        '
        'GridWeitere
        '
        Me.GridWeitere.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.GridWeitere.AutoScroll = True
        Me.GridWeitere.CellFrameColor = System.Drawing.Color.Silver
        Me.GridWeitere.CellHomeVisible = True
        Me.GridWeitere.ContextMenuStrip = Me.ContextMenuStrip1
        Me.GridWeitere.FixedRowType = CType(0, dalneVia.eFixedRowType)
        Me.GridWeitere.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GridWeitere.HideSelection = CType(0, dalneVia.eHighlight)
        Me.GridWeitere.Location = New System.Drawing.Point(2, 197)
        Me.GridWeitere.Margin = New System.Windows.Forms.Padding(0, 1, 0, 1)
        Me.GridWeitere.MinColWidth = 50
        Me.GridWeitere.Name = "GridWeitere"
        Me.GridWeitere.OptimizeColWidth = CType(2, dalneVia.eOptimizeColWidth)
        Me.GridWeitere.OptimizeRowHeight = CType(0, dalneVia.eOptimizeRowHeight)
        Me.GridWeitere.Padding = New System.Windows.Forms.Padding(8)
        Me.GridWeitere.Scrollbar = CType(3, dalneVia.eScrollbar)
        Me.GridWeitere.ScrollbarVisible = CType(1, dalneVia.eScrollbarVisible)
        Me.GridWeitere.Size = New System.Drawing.Size(756, 292)
        Me.GridWeitere.SortMode = CType(0, dalneVia.eSortMode)
        Me.GridWeitere.SortVisual = CType(0, dalneVia.eSortVisual)
        Me.GridWeitere.StringAlignHorz = CType(2, dalneVia.eContentAlign)
        Me.GridWeitere.StringAlignVert = CType(1, dalneVia.eContentAlign)
        Me.GridWeitere.TabIndex = 9
        '
        'btnTBlöschen
        '
        Me.btnTBlöschen.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnTBlöschen.Image = CType(resources.GetObject("btnTBlöschen.Image"), System.Drawing.Image)
        Me.btnTBlöschen.Location = New System.Drawing.Point(354, 80)
        Me.btnTBlöschen.Name = "btnTBlöschen"
        Me.btnTBlöschen.Size = New System.Drawing.Size(27, 25)
        Me.btnTBlöschen.TabIndex = 5
        Me.ToolTip1.SetToolTip(Me.btnTBlöschen, "Kateogrie löschen")
        Me.btnTBlöschen.UseVisualStyleBackColor = True
        '
        'btnTBneu
        '
        Me.btnTBneu.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnTBneu.Image = CType(resources.GetObject("btnTBneu.Image"), System.Drawing.Image)
        Me.btnTBneu.Location = New System.Drawing.Point(330, 80)
        Me.btnTBneu.Name = "btnTBneu"
        Me.btnTBneu.Size = New System.Drawing.Size(27, 25)
        Me.btnTBneu.TabIndex = 4
        Me.ToolTip1.SetToolTip(Me.btnTBneu, "Neue Kategorie anlegen")
        Me.btnTBneu.UseVisualStyleBackColor = True
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.BackColor = System.Drawing.SystemColors.Control
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(193, 8)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(578, 30)
        Me.Label2.TabIndex = 53
        Me.Label2.Text = "- Tragen Sie hier allgemeine Bemerkungen, Tagesvorkommnisse, Mitteilungen etc. in" & _
    " die Zeile 'Text' ein." & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "- Wählen Sie bei Kategorie   >> Bemerkungen aus den Berichten" & _
    " <<   um nur diese zu laden." & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10)
        '
        'ComboBox1
        '
        Me.ComboBox1.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBox1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ComboBox1.FormattingEnabled = True
        Me.ComboBox1.Location = New System.Drawing.Point(103, 80)
        Me.ComboBox1.Name = "ComboBox1"
        Me.ComboBox1.Size = New System.Drawing.Size(227, 23)
        Me.ComboBox1.TabIndex = 3
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.BackColor = System.Drawing.Color.Gainsboro
        Me.Label5.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.Location = New System.Drawing.Point(18, 135)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(34, 15)
        Me.Label5.TabIndex = 50
        Me.Label5.Tag = ""
        Me.Label5.Text = "Text"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.BackColor = System.Drawing.Color.Gainsboro
        Me.Label4.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.Location = New System.Drawing.Point(17, 58)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(86, 15)
        Me.Label4.TabIndex = 2
        Me.Label4.Tag = ""
        Me.Label4.Text = "Datum/Uhrzeit"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.ForeColor = System.Drawing.Color.Blue
        Me.Label1.Location = New System.Drawing.Point(60, 14)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(78, 20)
        Me.Label1.TabIndex = 52
        Me.Label1.Text = "Logbuch"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.BackColor = System.Drawing.Color.Gainsboro
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(18, 83)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(60, 15)
        Me.Label3.TabIndex = 1
        Me.Label3.Tag = ""
        Me.Label3.Text = "Kategorie"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'DateTimePicker1
        '
        Me.DateTimePicker1.CustomFormat = "dddd   dd.MM.yyyy   HH:mm"
        Me.DateTimePicker1.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.DateTimePicker1.Location = New System.Drawing.Point(104, 56)
        Me.DateTimePicker1.Name = "DateTimePicker1"
        Me.DateTimePicker1.Size = New System.Drawing.Size(226, 20)
        Me.DateTimePicker1.TabIndex = 0
        '
        'btKatNeu
        '
        Me.btKatNeu.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btKatNeu.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btKatNeu.Image = CType(resources.GetObject("btKatNeu.Image"), System.Drawing.Image)
        Me.btKatNeu.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btKatNeu.Location = New System.Drawing.Point(598, 147)
        Me.btKatNeu.Name = "btKatNeu"
        Me.btKatNeu.Size = New System.Drawing.Size(98, 42)
        Me.btKatNeu.TabIndex = 8
        Me.btKatNeu.Text = "&Speichern"
        Me.btKatNeu.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.ToolTip1.SetToolTip(Me.btKatNeu, "Speichern  [ALT+ S]")
        Me.btKatNeu.UseVisualStyleBackColor = True
        '
        'Button5
        '
        Me.Button5.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Button5.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button5.Image = CType(resources.GetObject("Button5.Image"), System.Drawing.Image)
        Me.Button5.Location = New System.Drawing.Point(722, 165)
        Me.Button5.Name = "Button5"
        Me.Button5.Size = New System.Drawing.Size(27, 25)
        Me.Button5.TabIndex = 11
        Me.Button5.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.ToolTip1.SetToolTip(Me.Button5, "Eintrag löschen")
        Me.Button5.UseVisualStyleBackColor = True
        '
        'Button4
        '
        Me.Button4.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Button4.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button4.Image = CType(resources.GetObject("Button4.Image"), System.Drawing.Image)
        Me.Button4.Location = New System.Drawing.Point(697, 165)
        Me.Button4.Name = "Button4"
        Me.Button4.Size = New System.Drawing.Size(27, 25)
        Me.Button4.TabIndex = 10
        Me.Button4.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.ToolTip1.SetToolTip(Me.Button4, "Eintrag ändern")
        Me.Button4.UseVisualStyleBackColor = True
        '
        'Label168
        '
        Me.Label168.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label168.BackColor = System.Drawing.Color.Gainsboro
        Me.Label168.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label168.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label168.Location = New System.Drawing.Point(-1, 50)
        Me.Label168.Name = "Label168"
        Me.Label168.Size = New System.Drawing.Size(762, 163)
        Me.Label168.TabIndex = 97
        '
        'PanelPlaner
        '
        Me.PanelPlaner.BackColor = System.Drawing.Color.LightGray
        Me.PanelPlaner.Controls.Add(Me.cbErsteller)
        Me.PanelPlaner.Controls.Add(Me.txtPlanerSuchen)
        Me.PanelPlaner.Controls.Add(Me.Button40)
        Me.PanelPlaner.Controls.Add(Me.Label94)
        Me.PanelPlaner.Controls.Add(Me.GroupBox27)
        Me.PanelPlaner.Controls.Add(Me.Label105)
        Me.PanelPlaner.Controls.Add(Me.cbPlanerJahrFilter)
        Me.PanelPlaner.Controls.Add(Me.GroupBox22)
        Me.PanelPlaner.Controls.Add(Me.GridPlaner)
        Me.PanelPlaner.Controls.Add(Me.cbPlanerWhg)
        Me.PanelPlaner.Controls.Add(Me.NumericUpDown1)
        Me.PanelPlaner.Controls.Add(Me.lbPlanerWhgTage)
        Me.PanelPlaner.Controls.Add(Me.Label95)
        Me.PanelPlaner.Controls.Add(Me.Label88)
        Me.PanelPlaner.Controls.Add(Me.Label89)
        Me.PanelPlaner.Controls.Add(Me.txtTermin)
        Me.PanelPlaner.Controls.Add(Me.Button42)
        Me.PanelPlaner.Controls.Add(Me.Button44)
        Me.PanelPlaner.Controls.Add(Me.Button46)
        Me.PanelPlaner.Controls.Add(Me.Button48)
        Me.PanelPlaner.Controls.Add(Me.dtpPlanerTermin)
        Me.PanelPlaner.Controls.Add(Me.PictureBox5)
        Me.PanelPlaner.Controls.Add(Me.Label86)
        Me.PanelPlaner.Controls.Add(Me.Label87)
        Me.PanelPlaner.Location = New System.Drawing.Point(256, 55)
        Me.PanelPlaner.Name = "PanelPlaner"
        Me.PanelPlaner.Size = New System.Drawing.Size(913, 521)
        Me.PanelPlaner.TabIndex = 0
        Me.PanelPlaner.Visible = False
        '
        'cbErsteller
        '
        Me.cbErsteller.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cbErsteller.FormattingEnabled = True
        Me.cbErsteller.Location = New System.Drawing.Point(174, 110)
        Me.cbErsteller.Name = "cbErsteller"
        Me.cbErsteller.Size = New System.Drawing.Size(248, 23)
        Me.cbErsteller.TabIndex = 5
        '
        'txtPlanerSuchen
        '
        Me.txtPlanerSuchen.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtPlanerSuchen.Location = New System.Drawing.Point(803, 12)
        Me.txtPlanerSuchen.Name = "txtPlanerSuchen"
        Me.txtPlanerSuchen.Size = New System.Drawing.Size(81, 20)
        Me.txtPlanerSuchen.TabIndex = 18
        '
        'Button40
        '
        Me.Button40.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Button40.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button40.Location = New System.Drawing.Point(884, 12)
        Me.Button40.Name = "Button40"
        Me.Button40.Size = New System.Drawing.Size(21, 20)
        Me.Button40.TabIndex = 19
        Me.Button40.Text = "X"
        Me.ToolTip1.SetToolTip(Me.Button40, "Suchfeld löschen")
        Me.Button40.UseVisualStyleBackColor = True
        '
        'Label94
        '
        Me.Label94.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label94.AutoSize = True
        Me.Label94.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label94.Location = New System.Drawing.Point(751, 14)
        Me.Label94.Name = "Label94"
        Me.Label94.Size = New System.Drawing.Size(49, 15)
        Me.Label94.TabIndex = 72
        Me.Label94.Tag = ""
        Me.Label94.Text = "Suchen"
        '
        'GroupBox27
        '
        Me.GroupBox27.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox27.Controls.Add(Me.cbErledigtName)
        Me.GroupBox27.Controls.Add(Me.Label133)
        Me.GroupBox27.Controls.Add(Me.Label125)
        Me.GroupBox27.Controls.Add(Me.btnErledigt)
        Me.GroupBox27.Controls.Add(Me.txErledigtBemerkungen)
        Me.GroupBox27.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox27.Location = New System.Drawing.Point(638, 36)
        Me.GroupBox27.Name = "GroupBox27"
        Me.GroupBox27.Size = New System.Drawing.Size(269, 167)
        Me.GroupBox27.TabIndex = 12
        Me.GroupBox27.TabStop = False
        Me.GroupBox27.Text = "Aufgabe als 'Erledigt' kennzeichnen"
        '
        'cbErledigtName
        '
        Me.cbErledigtName.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cbErledigtName.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cbErledigtName.FormattingEnabled = True
        Me.cbErledigtName.Location = New System.Drawing.Point(93, 18)
        Me.cbErledigtName.Name = "cbErledigtName"
        Me.cbErledigtName.Size = New System.Drawing.Size(173, 23)
        Me.cbErledigtName.TabIndex = 16
        '
        'Label133
        '
        Me.Label133.AutoSize = True
        Me.Label133.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label133.Location = New System.Drawing.Point(49, 23)
        Me.Label133.Name = "Label133"
        Me.Label133.Size = New System.Drawing.Size(41, 15)
        Me.Label133.TabIndex = 91
        Me.Label133.Tag = ""
        Me.Label133.Text = "Name"
        '
        'Label125
        '
        Me.Label125.AutoSize = True
        Me.Label125.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label125.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Label125.Location = New System.Drawing.Point(19, 48)
        Me.Label125.Name = "Label125"
        Me.Label125.Size = New System.Drawing.Size(73, 13)
        Me.Label125.TabIndex = 89
        Me.Label125.Tag = ""
        Me.Label125.Text = "Bemerkungen"
        Me.Label125.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'btnErledigt
        '
        Me.btnErledigt.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnErledigt.Image = CType(resources.GetObject("btnErledigt.Image"), System.Drawing.Image)
        Me.btnErledigt.Location = New System.Drawing.Point(93, 135)
        Me.btnErledigt.Name = "btnErledigt"
        Me.btnErledigt.Size = New System.Drawing.Size(128, 30)
        Me.btnErledigt.TabIndex = 15
        Me.btnErledigt.Text = "Erledigt"
        Me.btnErledigt.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnErledigt.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.ToolTip1.SetToolTip(Me.btnErledigt, "Markierte Aufgabe als erledigt kennzeichnen")
        Me.btnErledigt.UseVisualStyleBackColor = True
        '
        'txErledigtBemerkungen
        '
        Me.txErledigtBemerkungen.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txErledigtBemerkungen.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txErledigtBemerkungen.Location = New System.Drawing.Point(93, 44)
        Me.txErledigtBemerkungen.Multiline = True
        Me.txErledigtBemerkungen.Name = "txErledigtBemerkungen"
        Me.txErledigtBemerkungen.ScrollBars = System.Windows.Forms.ScrollBars.Both
        Me.txErledigtBemerkungen.Size = New System.Drawing.Size(173, 90)
        Me.txErledigtBemerkungen.TabIndex = 17
        '
        'Label105
        '
        Me.Label105.AutoSize = True
        Me.Label105.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label105.Location = New System.Drawing.Point(92, 115)
        Me.Label105.Name = "Label105"
        Me.Label105.Size = New System.Drawing.Size(78, 15)
        Me.Label105.TabIndex = 87
        Me.Label105.Tag = ""
        Me.Label105.Text = "Erstellt von"
        Me.Label105.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'cbPlanerJahrFilter
        '
        Me.cbPlanerJahrFilter.AutoSize = True
        Me.cbPlanerJahrFilter.Location = New System.Drawing.Point(426, 66)
        Me.cbPlanerJahrFilter.Name = "cbPlanerJahrFilter"
        Me.cbPlanerJahrFilter.Size = New System.Drawing.Size(76, 17)
        Me.cbPlanerJahrFilter.TabIndex = 3
        Me.cbPlanerJahrFilter.Text = "Jahresfilter"
        Me.cbPlanerJahrFilter.UseVisualStyleBackColor = True
        '
        'GroupBox22
        '
        Me.GroupBox22.BackColor = System.Drawing.Color.LightGray
        Me.GroupBox22.Controls.Add(Me.Label139)
        Me.GroupBox22.Controls.Add(Me.cbPlanerAlleTerm)
        Me.GroupBox22.Controls.Add(Me.cbPlanerTermNurAbgel)
        Me.GroupBox22.Controls.Add(Me.cbPlanerNurTerm)
        Me.GroupBox22.Controls.Add(Me.cbPlanerErlTermAnz)
        Me.GroupBox22.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox22.Location = New System.Drawing.Point(523, 64)
        Me.GroupBox22.Name = "GroupBox22"
        Me.GroupBox22.Size = New System.Drawing.Size(98, 135)
        Me.GroupBox22.TabIndex = 11
        Me.GroupBox22.TabStop = False
        Me.GroupBox22.Text = "Aufgaben"
        '
        'Label139
        '
        Me.Label139.AutoSize = True
        Me.Label139.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label139.Location = New System.Drawing.Point(7, 14)
        Me.Label139.Name = "Label139"
        Me.Label139.Size = New System.Drawing.Size(58, 13)
        Me.Label139.TabIndex = 88
        Me.Label139.Tag = ""
        Me.Label139.Text = "anzeigen"
        Me.Label139.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'cbPlanerAlleTerm
        '
        Me.cbPlanerAlleTerm.AutoSize = True
        Me.cbPlanerAlleTerm.Checked = True
        Me.cbPlanerAlleTerm.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cbPlanerAlleTerm.Location = New System.Drawing.Point(7, 40)
        Me.cbPlanerAlleTerm.Name = "cbPlanerAlleTerm"
        Me.cbPlanerAlleTerm.Size = New System.Drawing.Size(49, 19)
        Me.cbPlanerAlleTerm.TabIndex = 12
        Me.cbPlanerAlleTerm.TabStop = True
        Me.cbPlanerAlleTerm.Text = "Alle"
        Me.cbPlanerAlleTerm.UseVisualStyleBackColor = True
        '
        'cbPlanerTermNurAbgel
        '
        Me.cbPlanerTermNurAbgel.AutoSize = True
        Me.cbPlanerTermNurAbgel.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cbPlanerTermNurAbgel.Location = New System.Drawing.Point(7, 86)
        Me.cbPlanerTermNurAbgel.Name = "cbPlanerTermNurAbgel"
        Me.cbPlanerTermNurAbgel.Size = New System.Drawing.Size(87, 19)
        Me.cbPlanerTermNurAbgel.TabIndex = 14
        Me.cbPlanerTermNurAbgel.TabStop = True
        Me.cbPlanerTermNurAbgel.Text = "Abgelaufen"
        Me.cbPlanerTermNurAbgel.UseVisualStyleBackColor = True
        '
        'cbPlanerNurTerm
        '
        Me.cbPlanerNurTerm.AutoSize = True
        Me.cbPlanerNurTerm.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cbPlanerNurTerm.Location = New System.Drawing.Point(7, 63)
        Me.cbPlanerNurTerm.Name = "cbPlanerNurTerm"
        Me.cbPlanerNurTerm.Size = New System.Drawing.Size(49, 19)
        Me.cbPlanerNurTerm.TabIndex = 13
        Me.cbPlanerNurTerm.TabStop = True
        Me.cbPlanerNurTerm.Text = "Aktiv"
        Me.cbPlanerNurTerm.UseVisualStyleBackColor = True
        '
        'cbPlanerErlTermAnz
        '
        Me.cbPlanerErlTermAnz.AutoSize = True
        Me.cbPlanerErlTermAnz.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cbPlanerErlTermAnz.Location = New System.Drawing.Point(7, 110)
        Me.cbPlanerErlTermAnz.Name = "cbPlanerErlTermAnz"
        Me.cbPlanerErlTermAnz.Size = New System.Drawing.Size(67, 19)
        Me.cbPlanerErlTermAnz.TabIndex = 15
        Me.cbPlanerErlTermAnz.TabStop = True
        Me.cbPlanerErlTermAnz.Text = "Erledigt"
        Me.cbPlanerErlTermAnz.UseVisualStyleBackColor = True
        '
        'GridPlaner
        '
        Me.GridPlaner.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.GridPlaner.AutoScroll = True
        Me.GridPlaner.CellFrameColor = System.Drawing.Color.Silver
        Me.GridPlaner.CellHomeVisible = True
        Me.GridPlaner.ContextMenuStrip = Me.ContextMenuStrip1
        Me.GridPlaner.FixedRowType = CType(0, dalneVia.eFixedRowType)
        Me.GridPlaner.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GridPlaner.HideSelection = CType(0, dalneVia.eHighlight)
        Me.GridPlaner.Location = New System.Drawing.Point(4, 204)
        Me.GridPlaner.Margin = New System.Windows.Forms.Padding(0, 1, 0, 1)
        Me.GridPlaner.MinColWidth = 50
        Me.GridPlaner.Name = "GridPlaner"
        Me.GridPlaner.OptimizeColWidth = CType(2, dalneVia.eOptimizeColWidth)
        Me.GridPlaner.OptimizeRowHeight = CType(0, dalneVia.eOptimizeRowHeight)
        Me.GridPlaner.Padding = New System.Windows.Forms.Padding(6)
        Me.GridPlaner.Scrollbar = CType(3, dalneVia.eScrollbar)
        Me.GridPlaner.ScrollbarVisible = CType(1, dalneVia.eScrollbarVisible)
        Me.GridPlaner.Size = New System.Drawing.Size(903, 312)
        Me.GridPlaner.SortMode = CType(0, dalneVia.eSortMode)
        Me.GridPlaner.SortVisual = CType(0, dalneVia.eSortVisual)
        Me.GridPlaner.StringAlignHorz = CType(2, dalneVia.eContentAlign)
        Me.GridPlaner.StringAlignVert = CType(1, dalneVia.eContentAlign)
        Me.GridPlaner.TabIndex = 8
        '
        'cbPlanerWhg
        '
        Me.cbPlanerWhg.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbPlanerWhg.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cbPlanerWhg.FormattingEnabled = True
        Me.cbPlanerWhg.Location = New System.Drawing.Point(174, 86)
        Me.cbPlanerWhg.Name = "cbPlanerWhg"
        Me.cbPlanerWhg.Size = New System.Drawing.Size(162, 23)
        Me.cbPlanerWhg.TabIndex = 4
        '
        'NumericUpDown1
        '
        Me.NumericUpDown1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.NumericUpDown1.Location = New System.Drawing.Point(371, 37)
        Me.NumericUpDown1.Name = "NumericUpDown1"
        Me.NumericUpDown1.Size = New System.Drawing.Size(39, 21)
        Me.NumericUpDown1.TabIndex = 81
        Me.NumericUpDown1.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.NumericUpDown1.Visible = False
        '
        'lbPlanerWhgTage
        '
        Me.lbPlanerWhgTage.AutoSize = True
        Me.lbPlanerWhgTage.Location = New System.Drawing.Point(416, 41)
        Me.lbPlanerWhgTage.Name = "lbPlanerWhgTage"
        Me.lbPlanerWhgTage.Size = New System.Drawing.Size(32, 13)
        Me.lbPlanerWhgTage.TabIndex = 80
        Me.lbPlanerWhgTage.Tag = ""
        Me.lbPlanerWhgTage.Text = "Tage"
        Me.lbPlanerWhgTage.Visible = False
        '
        'Label95
        '
        Me.Label95.AutoSize = True
        Me.Label95.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label95.Location = New System.Drawing.Point(31, 89)
        Me.Label95.Name = "Label95"
        Me.Label95.Size = New System.Drawing.Size(139, 15)
        Me.Label95.TabIndex = 78
        Me.Label95.Tag = ""
        Me.Label95.Text = "Terminwiederholung"
        Me.Label95.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label88
        '
        Me.Label88.AutoSize = True
        Me.Label88.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label88.Location = New System.Drawing.Point(6, 66)
        Me.Label88.Name = "Label88"
        Me.Label88.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label88.Size = New System.Drawing.Size(164, 15)
        Me.Label88.TabIndex = 63
        Me.Label88.Tag = ""
        Me.Label88.Text = "Termin am (Erledigt am)"
        Me.Label88.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label89
        '
        Me.Label89.AutoSize = True
        Me.Label89.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label89.Location = New System.Drawing.Point(83, 142)
        Me.Label89.Name = "Label89"
        Me.Label89.Size = New System.Drawing.Size(87, 13)
        Me.Label89.TabIndex = 70
        Me.Label89.Tag = ""
        Me.Label89.Text = "Aufgabe, Text"
        Me.Label89.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtTermin
        '
        Me.txtTermin.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtTermin.Location = New System.Drawing.Point(174, 135)
        Me.txtTermin.Multiline = True
        Me.txtTermin.Name = "txtTermin"
        Me.txtTermin.ScrollBars = System.Windows.Forms.ScrollBars.Both
        Me.txtTermin.Size = New System.Drawing.Size(248, 67)
        Me.txtTermin.TabIndex = 6
        '
        'Button42
        '
        Me.Button42.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button42.Image = CType(resources.GetObject("Button42.Image"), System.Drawing.Image)
        Me.Button42.Location = New System.Drawing.Point(424, 110)
        Me.Button42.Name = "Button42"
        Me.Button42.Size = New System.Drawing.Size(77, 56)
        Me.Button42.TabIndex = 7
        Me.Button42.Text = "Speichern"
        Me.Button42.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.Button42.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.ToolTip1.SetToolTip(Me.Button42, "Speichern")
        Me.Button42.UseVisualStyleBackColor = True
        '
        'Button44
        '
        Me.Button44.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button44.Image = CType(resources.GetObject("Button44.Image"), System.Drawing.Image)
        Me.Button44.Location = New System.Drawing.Point(433, 169)
        Me.Button44.Name = "Button44"
        Me.Button44.Size = New System.Drawing.Size(29, 31)
        Me.Button44.TabIndex = 10
        Me.Button44.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.ToolTip1.SetToolTip(Me.Button44, "Markierten Eintrag löschen")
        Me.Button44.UseVisualStyleBackColor = True
        '
        'Button46
        '
        Me.Button46.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button46.Image = CType(resources.GetObject("Button46.Image"), System.Drawing.Image)
        Me.Button46.Location = New System.Drawing.Point(401, 61)
        Me.Button46.Name = "Button46"
        Me.Button46.Size = New System.Drawing.Size(24, 24)
        Me.Button46.TabIndex = 2
        Me.Button46.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.ToolTip1.SetToolTip(Me.Button46, "Datum/Uhrzeit aktualisieren")
        Me.Button46.UseVisualStyleBackColor = True
        '
        'Button48
        '
        Me.Button48.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button48.Image = CType(resources.GetObject("Button48.Image"), System.Drawing.Image)
        Me.Button48.Location = New System.Drawing.Point(465, 169)
        Me.Button48.Name = "Button48"
        Me.Button48.Size = New System.Drawing.Size(29, 31)
        Me.Button48.TabIndex = 9
        Me.Button48.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.ToolTip1.SetToolTip(Me.Button48, "Markierten Eintrag ändern")
        Me.Button48.UseVisualStyleBackColor = True
        '
        'dtpPlanerTermin
        '
        Me.dtpPlanerTermin.CustomFormat = "dddd   dd.MM.yyyy   HH:mm"
        Me.dtpPlanerTermin.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.dtpPlanerTermin.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dtpPlanerTermin.Location = New System.Drawing.Point(174, 63)
        Me.dtpPlanerTermin.Name = "dtpPlanerTermin"
        Me.dtpPlanerTermin.Size = New System.Drawing.Size(226, 21)
        Me.dtpPlanerTermin.TabIndex = 1
        Me.dtpPlanerTermin.Value = New Date(2014, 4, 25, 16, 50, 0, 0)
        '
        'PictureBox5
        '
        Me.PictureBox5.Image = CType(resources.GetObject("PictureBox5.Image"), System.Drawing.Image)
        Me.PictureBox5.Location = New System.Drawing.Point(27, 16)
        Me.PictureBox5.Name = "PictureBox5"
        Me.PictureBox5.Size = New System.Drawing.Size(26, 28)

    End Sub

End Class
