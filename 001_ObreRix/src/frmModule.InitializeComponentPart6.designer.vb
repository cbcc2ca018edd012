Partial Class frmModule
    Inherits System.Windows.Forms.Form

    'Hinweis: Die folgende Prozedur ist für den Windows Form-Designer erforderlich.

    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponentPart6()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmModule))
        '
        'DTPBQbis
        '
        Me.DTPBQbis.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.DTPBQbis.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.DTPBQbis.Location = New System.Drawing.Point(244, 47)
        Me.DTPBQbis.Name = "DTPBQbis"
        Me.DTPBQbis.Size = New System.Drawing.Size(103, 21)
        Me.DTPBQbis.TabIndex = 45
        '
        'DTPBQvon
        '
        Me.DTPBQvon.CustomFormat = ""
        Me.DTPBQvon.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.DTPBQvon.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.DTPBQvon.Location = New System.Drawing.Point(104, 47)
        Me.DTPBQvon.Name = "DTPBQvon"
        Me.DTPBQvon.Size = New System.Drawing.Size(103, 21)
        Me.DTPBQvon.TabIndex = 44
        '
        'DTPBQmonat
        '
        Me.DTPBQmonat.CustomFormat = "MMMM yyy"
        Me.DTPBQmonat.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.DTPBQmonat.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.DTPBQmonat.Location = New System.Drawing.Point(102, 22)
        Me.DTPBQmonat.Name = "DTPBQmonat"
        Me.DTPBQmonat.Size = New System.Drawing.Size(243, 21)
        Me.DTPBQmonat.TabIndex = 42
        '
        'rbBQ_Zeitraum
        '
        Me.rbBQ_Zeitraum.AutoSize = True
        Me.rbBQ_Zeitraum.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rbBQ_Zeitraum.Location = New System.Drawing.Point(16, 48)
        Me.rbBQ_Zeitraum.Name = "rbBQ_Zeitraum"
        Me.rbBQ_Zeitraum.Size = New System.Drawing.Size(82, 19)
        Me.rbBQ_Zeitraum.TabIndex = 43
        Me.rbBQ_Zeitraum.Text = "Zeitraum"
        Me.rbBQ_Zeitraum.UseVisualStyleBackColor = True
        '
        'rbBQ_Monat
        '
        Me.rbBQ_Monat.AutoSize = True
        Me.rbBQ_Monat.Checked = True
        Me.rbBQ_Monat.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rbBQ_Monat.Location = New System.Drawing.Point(16, 24)
        Me.rbBQ_Monat.Name = "rbBQ_Monat"
        Me.rbBQ_Monat.Size = New System.Drawing.Size(65, 19)
        Me.rbBQ_Monat.TabIndex = 41
        Me.rbBQ_Monat.TabStop = True
        Me.rbBQ_Monat.Text = "Monat"
        Me.rbBQ_Monat.UseVisualStyleBackColor = True
        '
        'Button50
        '
        Me.Button50.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button50.Location = New System.Drawing.Point(237, 73)
        Me.Button50.Name = "Button50"
        Me.Button50.Size = New System.Drawing.Size(49, 23)
        Me.Button50.TabIndex = 50
        Me.Button50.Text = "Jahr"
        Me.ToolTip1.SetToolTip(Me.Button50, "Jahr")
        Me.Button50.UseVisualStyleBackColor = True
        '
        'Button51
        '
        Me.Button51.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button51.Location = New System.Drawing.Point(102, 73)
        Me.Button51.Name = "Button51"
        Me.Button51.Size = New System.Drawing.Size(32, 23)
        Me.Button51.TabIndex = 46
        Me.Button51.Text = "Q1"
        Me.ToolTip1.SetToolTip(Me.Button51, "Quartal 1")
        Me.Button51.UseVisualStyleBackColor = True
        '
        'Button52
        '
        Me.Button52.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button52.Location = New System.Drawing.Point(136, 73)
        Me.Button52.Name = "Button52"
        Me.Button52.Size = New System.Drawing.Size(32, 23)
        Me.Button52.TabIndex = 47
        Me.Button52.Text = "Q2"
        Me.ToolTip1.SetToolTip(Me.Button52, "Quartal 2")
        Me.Button52.UseVisualStyleBackColor = True
        '
        'Button53
        '
        Me.Button53.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button53.Location = New System.Drawing.Point(203, 73)
        Me.Button53.Name = "Button53"
        Me.Button53.Size = New System.Drawing.Size(32, 23)
        Me.Button53.TabIndex = 49
        Me.Button53.Text = "Q4"
        Me.ToolTip1.SetToolTip(Me.Button53, "Quartal 4")
        Me.Button53.UseVisualStyleBackColor = True
        '
        'Button54
        '
        Me.Button54.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button54.Location = New System.Drawing.Point(169, 73)
        Me.Button54.Name = "Button54"
        Me.Button54.Size = New System.Drawing.Size(32, 23)
        Me.Button54.TabIndex = 48
        Me.Button54.Text = "Q3"
        Me.ToolTip1.SetToolTip(Me.Button54, "Quartal 3")
        Me.Button54.UseVisualStyleBackColor = True
        '
        'rbBQ_TagWerte
        '
        Me.rbBQ_TagWerte.AutoSize = True
        Me.rbBQ_TagWerte.Checked = True
        Me.rbBQ_TagWerte.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rbBQ_TagWerte.Location = New System.Drawing.Point(9, 74)
        Me.rbBQ_TagWerte.Name = "rbBQ_TagWerte"
        Me.rbBQ_TagWerte.Size = New System.Drawing.Size(99, 19)
        Me.rbBQ_TagWerte.TabIndex = 39
        Me.rbBQ_TagWerte.TabStop = True
        Me.rbBQ_TagWerte.Text = "Tageswerte"
        Me.rbBQ_TagWerte.UseVisualStyleBackColor = True
        '
        'Label63
        '
        Me.Label63.AutoSize = True
        Me.Label63.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label63.Location = New System.Drawing.Point(7, 22)
        Me.Label63.Name = "Label63"
        Me.Label63.Size = New System.Drawing.Size(215, 15)
        Me.Label63.TabIndex = 15
        Me.Label63.Text = "Bezeichnung Brunnen / Quelle / Pegel"
        '
        'GroupBox11
        '
        Me.GroupBox11.Controls.Add(Me.butBQ_ExportDatei)
        Me.GroupBox11.Controls.Add(Me.butBQ_ExportSebam)
        Me.GroupBox11.Location = New System.Drawing.Point(637, 15)
        Me.GroupBox11.Name = "GroupBox11"
        Me.GroupBox11.Size = New System.Drawing.Size(107, 97)
        Me.GroupBox11.TabIndex = 2
        Me.GroupBox11.TabStop = False
        Me.GroupBox11.Text = "Export"
        '
        'butBQ_ExportDatei
        '
        Me.butBQ_ExportDatei.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.butBQ_ExportDatei.Location = New System.Drawing.Point(7, 56)
        Me.butBQ_ExportDatei.Name = "butBQ_ExportDatei"
        Me.butBQ_ExportDatei.Size = New System.Drawing.Size(93, 34)
        Me.butBQ_ExportDatei.TabIndex = 52
        Me.butBQ_ExportDatei.Text = "In Datei"
        Me.butBQ_ExportDatei.UseVisualStyleBackColor = True
        '
        'butBQ_ExportSebam
        '
        Me.butBQ_ExportSebam.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.butBQ_ExportSebam.Location = New System.Drawing.Point(7, 20)
        Me.butBQ_ExportSebam.Name = "butBQ_ExportSebam"
        Me.butBQ_ExportSebam.Size = New System.Drawing.Size(93, 34)
        Me.butBQ_ExportSebam.TabIndex = 51
        Me.butBQ_ExportSebam.Text = "Nach SEBAM"
        Me.butBQ_ExportSebam.UseVisualStyleBackColor = True
        '
        'TabBrunnenSetup
        '
        Me.TabBrunnenSetup.BackColor = System.Drawing.SystemColors.Control
        Me.TabBrunnenSetup.Controls.Add(Me.GroupBox12)
        Me.TabBrunnenSetup.Location = New System.Drawing.Point(4, 4)
        Me.TabBrunnenSetup.Name = "TabBrunnenSetup"
        Me.TabBrunnenSetup.Padding = New System.Windows.Forms.Padding(3)
        Me.TabBrunnenSetup.Size = New System.Drawing.Size(941, 374)
        Me.TabBrunnenSetup.TabIndex = 1
        Me.TabBrunnenSetup.Text = "Einstellungen"
        '
        'GroupBox12
        '
        Me.GroupBox12.Controls.Add(Me.butBQE_Speichern)
        Me.GroupBox12.Controls.Add(Me.butBQE_Löschen)
        Me.GroupBox12.Controls.Add(Me.Label65)
        Me.GroupBox12.Controls.Add(Me.GroupBox13)
        Me.GroupBox12.Controls.Add(Me.cbBQE_BQKennzahl)
        Me.GroupBox12.Controls.Add(Me.Label66)
        Me.GroupBox12.Controls.Add(Me.cbBQE_BQBez)
        Me.GroupBox12.Location = New System.Drawing.Point(11, 19)
        Me.GroupBox12.Name = "GroupBox12"
        Me.GroupBox12.Size = New System.Drawing.Size(772, 325)
        Me.GroupBox12.TabIndex = 0
        Me.GroupBox12.TabStop = False
        Me.GroupBox12.Text = "Messstelle, Wasserfassung"
        '
        'butBQE_Speichern
        '
        Me.butBQE_Speichern.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.butBQE_Speichern.Image = CType(resources.GetObject("butBQE_Speichern.Image"), System.Drawing.Image)
        Me.butBQE_Speichern.Location = New System.Drawing.Point(583, 259)
        Me.butBQE_Speichern.Name = "butBQE_Speichern"
        Me.butBQE_Speichern.Size = New System.Drawing.Size(98, 44)
        Me.butBQE_Speichern.TabIndex = 62
        Me.butBQE_Speichern.Text = "&Speichern"
        Me.butBQE_Speichern.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.butBQE_Speichern.UseVisualStyleBackColor = True
        '
        'butBQE_Löschen
        '
        Me.butBQE_Löschen.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.butBQE_Löschen.Image = CType(resources.GetObject("butBQE_Löschen.Image"), System.Drawing.Image)
        Me.butBQE_Löschen.Location = New System.Drawing.Point(687, 277)
        Me.butBQE_Löschen.Name = "butBQE_Löschen"
        Me.butBQE_Löschen.Size = New System.Drawing.Size(24, 25)
        Me.butBQE_Löschen.TabIndex = 63
        Me.butBQE_Löschen.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.ToolTip1.SetToolTip(Me.butBQE_Löschen, "Eintrag löschen")
        Me.butBQE_Löschen.UseVisualStyleBackColor = True
        '
        'Label65
        '
        Me.Label65.AutoSize = True
        Me.Label65.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label65.Location = New System.Drawing.Point(11, 29)
        Me.Label65.Name = "Label65"
        Me.Label65.Size = New System.Drawing.Size(202, 15)
        Me.Label65.TabIndex = 16
        Me.Label65.Text = "Bezeichnung Brunnen / Quelle"
        '
        'GroupBox13
        '
        Me.GroupBox13.Controls.Add(Me.txBQE_Bem)
        Me.GroupBox13.Controls.Add(Me.Label72)
        Me.GroupBox13.Controls.Add(Me.cbBQE_ls)
        Me.GroupBox13.Controls.Add(Me.Label71)
        Me.GroupBox13.Controls.Add(Me.cbBQE_Wasserstand)
        Me.GroupBox13.Controls.Add(Me.Label70)
        Me.GroupBox13.Controls.Add(Me.cbBQE_Temp)
        Me.GroupBox13.Controls.Add(Me.Label69)
        Me.GroupBox13.Controls.Add(Me.cbBQE_Schüttung)
        Me.GroupBox13.Controls.Add(Me.Label68)
        Me.GroupBox13.Controls.Add(Me.cbBQE_Entnahme)
        Me.GroupBox13.Controls.Add(Me.Label67)
        Me.GroupBox13.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox13.Location = New System.Drawing.Point(6, 77)
        Me.GroupBox13.Name = "GroupBox13"
        Me.GroupBox13.Size = New System.Drawing.Size(560, 227)
        Me.GroupBox13.TabIndex = 1
        Me.GroupBox13.TabStop = False
        Me.GroupBox13.Text = "Datenübernahme von einem Parameter (Spalte) aus dem Monatsbericht"
        '
        'txBQE_Bem
        '
        Me.txBQE_Bem.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txBQE_Bem.Location = New System.Drawing.Point(222, 189)
        Me.txBQE_Bem.Name = "txBQE_Bem"
        Me.txBQE_Bem.Size = New System.Drawing.Size(311, 21)
        Me.txBQE_Bem.TabIndex = 15
        Me.txBQE_Bem.Text = "61"
        '
        'Label72
        '
        Me.Label72.AutoSize = True
        Me.Label72.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label72.Location = New System.Drawing.Point(15, 192)
        Me.Label72.Name = "Label72"
        Me.Label72.Size = New System.Drawing.Size(85, 15)
        Me.Label72.TabIndex = 14
        Me.Label72.Text = "Bemerkungen"
        '
        'cbBQE_ls
        '
        Me.cbBQE_ls.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cbBQE_ls.FormattingEnabled = True
        Me.cbBQE_ls.Location = New System.Drawing.Point(221, 143)
        Me.cbBQE_ls.Name = "cbBQE_ls"
        Me.cbBQE_ls.Size = New System.Drawing.Size(312, 23)
        Me.cbBQE_ls.TabIndex = 60
        '
        'Label71
        '
        Me.Label71.AutoSize = True
        Me.Label71.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label71.Location = New System.Drawing.Point(15, 146)
        Me.Label71.Name = "Label71"
        Me.Label71.Size = New System.Drawing.Size(95, 15)
        Me.Label71.TabIndex = 12
        Me.Label71.Text = "Förderstrom [l/s]"
        '
        'cbBQE_Wasserstand
        '
        Me.cbBQE_Wasserstand.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cbBQE_Wasserstand.FormattingEnabled = True
        Me.cbBQE_Wasserstand.Location = New System.Drawing.Point(221, 114)
        Me.cbBQE_Wasserstand.Name = "cbBQE_Wasserstand"
        Me.cbBQE_Wasserstand.Size = New System.Drawing.Size(312, 23)
        Me.cbBQE_Wasserstand.TabIndex = 59
        '
        'Label70
        '
        Me.Label70.AutoSize = True
        Me.Label70.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label70.Location = New System.Drawing.Point(15, 118)
        Me.Label70.Name = "Label70"
        Me.Label70.Size = New System.Drawing.Size(196, 15)
        Me.Label70.TabIndex = 10
        Me.Label70.Text = "Wasserstand abgesenkt [m u. MP.]"
        '
        'cbBQE_Temp
        '
        Me.cbBQE_Temp.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cbBQE_Temp.FormattingEnabled = True
        Me.cbBQE_Temp.Location = New System.Drawing.Point(221, 85)
        Me.cbBQE_Temp.Name = "cbBQE_Temp"
        Me.cbBQE_Temp.Size = New System.Drawing.Size(312, 23)
        Me.cbBQE_Temp.TabIndex = 58
        '
        'Label69
        '
        Me.Label69.AutoSize = True
        Me.Label69.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label69.Location = New System.Drawing.Point(15, 88)
        Me.Label69.Name = "Label69"
        Me.Label69.Size = New System.Drawing.Size(130, 15)
        Me.Label69.TabIndex = 8
        Me.Label69.Text = "Wassertemperatur [C°]"
        '
        'cbBQE_Schüttung
        '
        Me.cbBQE_Schüttung.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cbBQE_Schüttung.FormattingEnabled = True
        Me.cbBQE_Schüttung.Location = New System.Drawing.Point(221, 56)
        Me.cbBQE_Schüttung.Name = "cbBQE_Schüttung"
        Me.cbBQE_Schüttung.Size = New System.Drawing.Size(312, 23)
        Me.cbBQE_Schüttung.TabIndex = 57
        '
        'Label68
        '
        Me.Label68.AutoSize = True
        Me.Label68.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label68.Location = New System.Drawing.Point(15, 59)
        Me.Label68.Name = "Label68"
        Me.Label68.Size = New System.Drawing.Size(83, 15)
        Me.Label68.TabIndex = 6
        Me.Label68.Text = "Schüttung [l/s]"
        '
        'cbBQE_Entnahme
        '
        Me.cbBQE_Entnahme.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cbBQE_Entnahme.FormattingEnabled = True
        Me.cbBQE_Entnahme.Location = New System.Drawing.Point(221, 27)
        Me.cbBQE_Entnahme.Name = "cbBQE_Entnahme"
        Me.cbBQE_Entnahme.Size = New System.Drawing.Size(312, 23)
        Me.cbBQE_Entnahme.TabIndex = 56
        '
        'Label67
        '
        Me.Label67.AutoSize = True
        Me.Label67.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label67.Location = New System.Drawing.Point(15, 30)
        Me.Label67.Name = "Label67"
        Me.Label67.Size = New System.Drawing.Size(148, 15)
        Me.Label67.TabIndex = 4
        Me.Label67.Text = "Ableitung / Entnahme [m³]"
        '
        'cbBQE_BQKennzahl
        '
        Me.cbBQE_BQKennzahl.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cbBQE_BQKennzahl.FormattingEnabled = True
        Me.cbBQE_BQKennzahl.Location = New System.Drawing.Point(580, 24)
        Me.cbBQE_BQKennzahl.Name = "cbBQE_BQKennzahl"
        Me.cbBQE_BQKennzahl.Size = New System.Drawing.Size(184, 23)
        Me.cbBQE_BQKennzahl.TabIndex = 55
        '
        'Label66
        '
        Me.Label66.AutoSize = True
        Me.Label66.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label66.Location = New System.Drawing.Point(444, 29)
        Me.Label66.Name = "Label66"
        Me.Label66.Size = New System.Drawing.Size(103, 15)
        Me.Label66.TabIndex = 6
        Me.Label66.Text = "Kennzahl (Typ)"
        '
        'cbBQE_BQBez
        '
        Me.cbBQE_BQBez.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cbBQE_BQBez.FormattingEnabled = True
        Me.cbBQE_BQBez.Location = New System.Drawing.Point(217, 24)
        Me.cbBQE_BQBez.Name = "cbBQE_BQBez"
        Me.cbBQE_BQBez.Size = New System.Drawing.Size(209, 23)
        Me.cbBQE_BQBez.TabIndex = 54
        '
        'TabWWFilter
        '
        Me.TabWWFilter.BackColor = System.Drawing.SystemColors.Control
        Me.TabWWFilter.Controls.Add(Me.TabControl7)
        Me.TabWWFilter.Location = New System.Drawing.Point(4, 28)
        Me.TabWWFilter.Name = "TabWWFilter"
        Me.TabWWFilter.Size = New System.Drawing.Size(955, 431)
        Me.TabWWFilter.TabIndex = 3
        Me.TabWWFilter.Text = "Filter"
        '
        'TabControl7
        '
        Me.TabControl7.Alignment = System.Windows.Forms.TabAlignment.Bottom
        Me.TabControl7.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TabControl7.Controls.Add(Me.TabWWFilterErfassung)
        Me.TabControl7.Controls.Add(Me.TabWWFilterAuswertung)
        Me.TabControl7.Controls.Add(Me.TabWWFilterSetup)
        Me.TabControl7.Location = New System.Drawing.Point(0, 0)
        Me.TabControl7.Name = "TabControl7"
        Me.TabControl7.Padding = New System.Drawing.Point(12, 5)
        Me.TabControl7.SelectedIndex = 0
        Me.TabControl7.Size = New System.Drawing.Size(955, 410)
        Me.TabControl7.TabIndex = 1
        '
        'TabWWFilterErfassung
        '
        Me.TabWWFilterErfassung.BackColor = System.Drawing.SystemColors.Control
        Me.TabWWFilterErfassung.Controls.Add(Me.lvFilter)
        Me.TabWWFilterErfassung.Controls.Add(Me.GroupBox14)
        Me.TabWWFilterErfassung.Location = New System.Drawing.Point(4, 4)
        Me.TabWWFilterErfassung.Name = "TabWWFilterErfassung"
        Me.TabWWFilterErfassung.Padding = New System.Windows.Forms.Padding(3)
        Me.TabWWFilterErfassung.Size = New System.Drawing.Size(947, 378)
        Me.TabWWFilterErfassung.TabIndex = 0
        Me.TabWWFilterErfassung.Text = "Erfassung der Filterspülungen"
        '
        'lvFilter
        '
        Me.lvFilter.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lvFilter.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.cDatumUhrzeit, Me.cFilterbezeichnung, Me.cTruebung, Me.cLaufzeit, Me.cFilterwiderstand, Me.cSpuelung, Me.cBemerkungen, Me.cLeer, Me.DatumID, Me.DatumWert})
        Me.lvFilter.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lvFilter.FullRowSelect = True
        Me.lvFilter.GridLines = True
        Me.lvFilter.Location = New System.Drawing.Point(1, 161)
        Me.lvFilter.Name = "lvFilter"
        Me.lvFilter.ShowGroups = False
        Me.lvFilter.Size = New System.Drawing.Size(945, 210)
        Me.lvFilter.TabIndex = 75
        Me.lvFilter.UseCompatibleStateImageBehavior = False
        Me.lvFilter.View = System.Windows.Forms.View.Details
        '
        'cDatumUhrzeit
        '
        Me.cDatumUhrzeit.Text = "Datum / Uhrzeit"
        Me.cDatumUhrzeit.Width = 140
        '
        'cFilterbezeichnung
        '
        Me.cFilterbezeichnung.Text = "Filterbezeichnung"
        Me.cFilterbezeichnung.Width = 180
        '
        'cTruebung
        '
        Me.cTruebung.Text = "Trübung"
        Me.cTruebung.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.cTruebung.Width = 70
        '
        'cLaufzeit
        '
        Me.cLaufzeit.Text = "Laufzeit"
        Me.cLaufzeit.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.cLaufzeit.Width = 70
        '
        'cFilterwiderstand
        '
        Me.cFilterwiderstand.Text = "Filterwiderstand"
        Me.cFilterwiderstand.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.cFilterwiderstand.Width = 110
        '
        'cSpuelung
        '
        Me.cSpuelung.Text = "Spülung"
        Me.cSpuelung.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.cSpuelung.Width = 90
        '
        'cBemerkungen
        '
        Me.cBemerkungen.Text = "Bemerkungen"
        Me.cBemerkungen.Width = 2000
        '
        'cLeer
        '
        Me.cLeer.Text = "-"
        Me.cLeer.Width = 0
        '
        'DatumID
        '
        Me.DatumID.Text = "ID"
        Me.DatumID.Width = 30
        '
        'DatumWert
        '
        Me.DatumWert.Text = "DatumWert"
        Me.DatumWert.Width = 30
        '
        'GroupBox14
        '
        Me.GroupBox14.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox14.Controls.Add(Me.Button38)
        Me.GroupBox14.Controls.Add(Me.GroupBox21)
        Me.GroupBox14.Controls.Add(Me.Label93)
        Me.GroupBox14.Controls.Add(Me.Label92)
        Me.GroupBox14.Controls.Add(Me.Label91)
        Me.GroupBox14.Controls.Add(Me.txF_Widerstand)
        Me.GroupBox14.Controls.Add(Me.Label78)
        Me.GroupBox14.Controls.Add(Me.txF_Laufzeit)
        Me.GroupBox14.Controls.Add(Me.Label77)
        Me.GroupBox14.Controls.Add(Me.txF_Trübung)
        Me.GroupBox14.Controls.Add(Me.Label76)
        Me.GroupBox14.Controls.Add(Me.txF_Bem)
        Me.GroupBox14.Controls.Add(Me.Label73)
        Me.GroupBox14.Controls.Add(Me.butF_Speichern)
        Me.GroupBox14.Controls.Add(Me.butF_Löschen)
        Me.GroupBox14.Controls.Add(Me.butF_Ändern)
        Me.GroupBox14.Controls.Add(Me.Label75)
        Me.GroupBox14.Controls.Add(Me.cbF_Filter)
        Me.GroupBox14.Controls.Add(Me.DTPFilter)
        Me.GroupBox14.Controls.Add(Me.Label74)
        Me.GroupBox14.Location = New System.Drawing.Point(9, 9)
        Me.GroupBox14.Name = "GroupBox14"
        Me.GroupBox14.Size = New System.Drawing.Size(929, 149)
        Me.GroupBox14.TabIndex = 43
        Me.GroupBox14.TabStop = False
        Me.GroupBox14.Text = "Datenerfassung"
        '
        'Button38
        '
        Me.Button38.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button38.Image = CType(resources.GetObject("Button38.Image"), System.Drawing.Image)
        Me.Button38.Location = New System.Drawing.Point(275, 46)
        Me.Button38.Name = "Button38"
        Me.Button38.Size = New System.Drawing.Size(24, 24)
        Me.Button38.TabIndex = 66
        Me.Button38.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.ToolTip1.SetToolTip(Me.Button38, "Datum/Uhrzeit aktualisieren")
        Me.Button38.UseVisualStyleBackColor = True
        '
        'GroupBox21
        '
        Me.GroupBox21.Controls.Add(Me.rbF_KeineSpül)
        Me.GroupBox21.Controls.Add(Me.rbF_RekoSpül)
        Me.GroupBox21.Controls.Add(Me.rbF_NormSpül)
        Me.GroupBox21.Location = New System.Drawing.Point(270, 102)
        Me.GroupBox21.Name = "GroupBox21"
        Me.GroupBox21.Size = New System.Drawing.Size(317, 39)
        Me.GroupBox21.TabIndex = 86
        Me.GroupBox21.TabStop = False
        '
        'rbF_KeineSpül
        '
        Me.rbF_KeineSpül.AutoSize = True
        Me.rbF_KeineSpül.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rbF_KeineSpül.Location = New System.Drawing.Point(238, 13)
        Me.rbF_KeineSpül.Name = "rbF_KeineSpül"
        Me.rbF_KeineSpül.Size = New System.Drawing.Size(57, 19)
        Me.rbF_KeineSpül.TabIndex = 73
        Me.rbF_KeineSpül.Text = "Keine"
        Me.rbF_KeineSpül.UseVisualStyleBackColor = True
        '
        'rbF_RekoSpül
        '
        Me.rbF_RekoSpül.AutoSize = True
        Me.rbF_RekoSpül.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rbF_RekoSpül.ForeColor = System.Drawing.SystemColors.ControlText
        Me.rbF_RekoSpül.Location = New System.Drawing.Point(128, 13)
        Me.rbF_RekoSpül.Name = "rbF_RekoSpül"
        Me.rbF_RekoSpül.Size = New System.Drawing.Size(98, 19)
        Me.rbF_RekoSpül.TabIndex = 72
        Me.rbF_RekoSpül.Text = "Rekospülung"
        Me.rbF_RekoSpül.UseVisualStyleBackColor = True
        '
        'rbF_NormSpül
        '
        Me.rbF_NormSpül.AutoSize = True
        Me.rbF_NormSpül.Checked = True
        Me.rbF_NormSpül.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rbF_NormSpül.ForeColor = System.Drawing.SystemColors.ControlText
        Me.rbF_NormSpül.Location = New System.Drawing.Point(7, 13)
        Me.rbF_NormSpül.Name = "rbF_NormSpül"
        Me.rbF_NormSpül.Size = New System.Drawing.Size(110, 19)
        Me.rbF_NormSpül.TabIndex = 71
        Me.rbF_NormSpül.TabStop = True
        Me.rbF_NormSpül.Text = "Normalspülung"
        Me.rbF_NormSpül.UseVisualStyleBackColor = True
        '
        'Label93
        '
        Me.Label93.AutoSize = True
        Me.Label93.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label93.Location = New System.Drawing.Point(223, 124)
        Me.Label93.Name = "Label93"
        Me.Label93.Size = New System.Drawing.Size(16, 15)
        Me.Label93.TabIndex = 85
        Me.Label93.Text = "R"
        '
        'Label92
        '
        Me.Label92.AutoSize = True
        Me.Label92.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label92.Location = New System.Drawing.Point(223, 102)
        Me.Label92.Name = "Label92"
        Me.Label92.Size = New System.Drawing.Size(14, 15)
        Me.Label92.TabIndex = 84
        Me.Label92.Text = "h"
        '
        'Label91
        '
        Me.Label91.AutoSize = True
        Me.Label91.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label91.Location = New System.Drawing.Point(223, 79)
        Me.Label91.Name = "Label91"
        Me.Label91.Size = New System.Drawing.Size(24, 15)
        Me.Label91.TabIndex = 83
        Me.Label91.Text = "cm"
        '
        'txF_Widerstand
        '
        Me.txF_Widerstand.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txF_Widerstand.Location = New System.Drawing.Point(118, 120)
        Me.txF_Widerstand.Name = "txF_Widerstand"
        Me.txF_Widerstand.Size = New System.Drawing.Size(103, 21)
        Me.txF_Widerstand.TabIndex = 70
        '
        'Label78
        '
        Me.Label78.AutoSize = True
        Me.Label78.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label78.Location = New System.Drawing.Point(9, 126)
        Me.Label78.Name = "Label78"
        Me.Label78.Size = New System.Drawing.Size(94, 15)
        Me.Label78.TabIndex = 81
        Me.Label78.Text = "Filterwiderstand"
        '
        'txF_Laufzeit
        '
        Me.txF_Laufzeit.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txF_Laufzeit.Location = New System.Drawing.Point(118, 97)
        Me.txF_Laufzeit.Name = "txF_Laufzeit"
        Me.txF_Laufzeit.Size = New System.Drawing.Size(103, 21)
        Me.txF_Laufzeit.TabIndex = 69
        '
        'Label77
        '
        Me.Label77.AutoSize = True
        Me.Label77.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label77.Location = New System.Drawing.Point(9, 103)
        Me.Label77.Name = "Label77"
        Me.Label77.Size = New System.Drawing.Size(50, 15)
        Me.Label77.TabIndex = 79
        Me.Label77.Text = "Laufzeit"
        '
        'txF_Trübung
        '
        Me.txF_Trübung.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txF_Trübung.Location = New System.Drawing.Point(118, 74)
        Me.txF_Trübung.Name = "txF_Trübung"
        Me.txF_Trübung.Size = New System.Drawing.Size(103, 21)
        Me.txF_Trübung.TabIndex = 68
        '
        'Label76
        '
        Me.Label76.AutoSize = True
        Me.Label76.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label76.Location = New System.Drawing.Point(9, 80)
        Me.Label76.Name = "Label76"
        Me.Label76.Size = New System.Drawing.Size(53, 15)
        Me.Label76.TabIndex = 77
        Me.Label76.Text = "Trübung"
        '
        'txF_Bem
        '
        Me.txF_Bem.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txF_Bem.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txF_Bem.Location = New System.Drawing.Point(400, 48)
        Me.txF_Bem.Name = "txF_Bem"
        Me.txF_Bem.Size = New System.Drawing.Size(512, 21)
        Me.txF_Bem.TabIndex = 67
        '
        'Label73
        '
        Me.Label73.AutoSize = True
        Me.Label73.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label73.Location = New System.Drawing.Point(311, 51)
        Me.Label73.Name = "Label73"
        Me.Label73.Size = New System.Drawing.Size(85, 15)
        Me.Label73.TabIndex = 75
        Me.Label73.Text = "Bemerkungen"
        '
        'butF_Speichern
        '
        Me.butF_Speichern.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.butF_Speichern.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.butF_Speichern.Image = CType(resources.GetObject("butF_Speichern.Image"), System.Drawing.Image)
        Me.butF_Speichern.Location = New System.Drawing.Point(780, 103)
        Me.butF_Speichern.Name = "butF_Speichern"
        Me.butF_Speichern.Size = New System.Drawing.Size(75, 39)
        Me.butF_Speichern.TabIndex = 74
        Me.butF_Speichern.Text = "&Speichern"
        Me.butF_Speichern.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.ToolTip1.SetToolTip(Me.butF_Speichern, "Speichern")
        Me.butF_Speichern.UseVisualStyleBackColor = True
        '
        'butF_Löschen
        '
        Me.butF_Löschen.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.butF_Löschen.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.butF_Löschen.Image = CType(resources.GetObject("butF_Löschen.Image"), System.Drawing.Image)
        Me.butF_Löschen.Location = New System.Drawing.Point(890, 117)
        Me.butF_Löschen.Name = "butF_Löschen"
        Me.butF_Löschen.Size = New System.Drawing.Size(22, 25)
        Me.butF_Löschen.TabIndex = 77
        Me.butF_Löschen.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.ToolTip1.SetToolTip(Me.butF_Löschen, "Eintrag löschen")
        Me.butF_Löschen.UseVisualStyleBackColor = True
        '
        'butF_Ändern
        '
        Me.butF_Ändern.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.butF_Ändern.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.butF_Ändern.Image = CType(resources.GetObject("butF_Ändern.Image"), System.Drawing.Image)
        Me.butF_Ändern.Location = New System.Drawing.Point(858, 117)
        Me.butF_Ändern.Name = "butF_Ändern"
        Me.butF_Ändern.Size = New System.Drawing.Size(27, 25)
        Me.butF_Ändern.TabIndex = 76
        Me.butF_Ändern.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.ToolTip1.SetToolTip(Me.butF_Ändern, "Eintrag ändern")
        Me.butF_Ändern.UseVisualStyleBackColor = True
        '
        'Label75
        '
        Me.Label75.AutoSize = True
        Me.Label75.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label75.Location = New System.Drawing.Point(8, 52)
        Me.Label75.Name = "Label75"
        Me.Label75.Size = New System.Drawing.Size(86, 15)
        Me.Label75.TabIndex = 71
        Me.Label75.Text = "Datum Uhrzeit"
        '
        'cbF_Filter
        '
        Me.cbF_Filter.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbF_Filter.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cbF_Filter.FormattingEnabled = True
        Me.cbF_Filter.Location = New System.Drawing.Point(118, 19)
        Me.cbF_Filter.Name = "cbF_Filter"
        Me.cbF_Filter.Size = New System.Drawing.Size(237, 23)
        Me.cbF_Filter.TabIndex = 64
        '
        'DTPFilter
        '
        Me.DTPFilter.CustomFormat = "dd.MM.yyy  HH:mm"
        Me.DTPFilter.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.DTPFilter.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.DTPFilter.Location = New System.Drawing.Point(118, 48)
        Me.DTPFilter.Name = "DTPFilter"
        Me.DTPFilter.Size = New System.Drawing.Size(155, 21)
        Me.DTPFilter.TabIndex = 65
        '
        'Label74
        '
        Me.Label74.AutoSize = True
        Me.Label74.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label74.Location = New System.Drawing.Point(8, 24)
        Me.Label74.Name = "Label74"
        Me.Label74.Size = New System.Drawing.Size(105, 15)
        Me.Label74.TabIndex = 15
        Me.Label74.Text = "Filterbezeichnung"
        '
        'TabWWFilterAuswertung
        '
        Me.TabWWFilterAuswertung.BackColor = System.Drawing.SystemColors.Control
        Me.TabWWFilterAuswertung.Controls.Add(Me.lvFilterA)
        Me.TabWWFilterAuswertung.Controls.Add(Me.Label81)
        Me.TabWWFilterAuswertung.Controls.Add(Me.GridFilterA)
        Me.TabWWFilterAuswertung.Controls.Add(Me.cbFA_Filter)
        Me.TabWWFilterAuswertung.Controls.Add(Me.Label80)
        Me.TabWWFilterAuswertung.Controls.Add(Me.GroupBox15)
        Me.TabWWFilterAuswertung.Location = New System.Drawing.Point(4, 4)
        Me.TabWWFilterAuswertung.Name = "TabWWFilterAuswertung"
        Me.TabWWFilterAuswertung.Size = New System.Drawing.Size(947, 378)
        Me.TabWWFilterAuswertung.TabIndex = 2
        Me.TabWWFilterAuswertung.Text = "Auswertung"
        '
        'lvFilterA
        '
        Me.lvFilterA.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lvFilterA.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.cADatum, Me.cAFilter, Me.cATrübung, Me.cALaufzeit, Me.cAWiderstand, Me.cASpuelung, Me.cABemekrungen, Me.cALeer, Me.cAID, Me.cADatumwert})
        Me.lvFilterA.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lvFilterA.FullRowSelect = True
        Me.lvFilterA.GridLines = True
        Me.lvFilterA.Location = New System.Drawing.Point(2, 146)
        Me.lvFilterA.Name = "lvFilterA"
        Me.lvFilterA.ShowGroups = False
        Me.lvFilterA.Size = New System.Drawing.Size(942, 798)
        Me.lvFilterA.TabIndex = 86
        Me.lvFilterA.UseCompatibleStateImageBehavior = False
        Me.lvFilterA.View = System.Windows.Forms.View.Details
        '
        'cADatum
        '
        Me.cADatum.Text = "Datum / Uhrzeit"
        Me.cADatum.Width = 140
        '
        'cAFilter
        '
        Me.cAFilter.Text = "Filterbezeichnung"
        Me.cAFilter.Width = 180
        '
        'cATrübung
        '
        Me.cATrübung.Text = "Trübung"
        Me.cATrübung.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.cATrübung.Width = 70
        '
        'cALaufzeit
        '
        Me.cALaufzeit.Text = "Laufzeit"
        Me.cALaufzeit.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.cALaufzeit.Width = 70
        '
        'cAWiderstand
        '
        Me.cAWiderstand.Text = "Filterwiderstand"
        Me.cAWiderstand.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.cAWiderstand.Width = 110
        '
        'cASpuelung
        '
        Me.cASpuelung.Text = "Spülung"
        Me.cASpuelung.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.cASpuelung.Width = 90
        '
        'cABemekrungen
        '
        Me.cABemekrungen.Text = "Bemerkungen"
        Me.cABemekrungen.Width = 2000
        '
        'cALeer
        '
        Me.cALeer.Text = "-"
        Me.cALeer.Width = 0
        '
        'cAID
        '
        Me.cAID.Text = "ID"
        Me.cAID.Width = 30
        '
        'cADatumwert
        '
        Me.cADatumwert.Text = "DatumWert"
        Me.cADatumwert.Width = 30
        '
        'Label81
        '
        Me.Label81.AutoSize = True
        Me.Label81.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label81.Location = New System.Drawing.Point(374, 3)
        Me.Label81.Name = "Label81"
        Me.Label81.Size = New System.Drawing.Size(237, 15)
        Me.Label81.TabIndex = 75
        Me.Label81.Text = "Datenauswertung und Zusammenfassung"
        '
        'GridFilterA
        '
        Me.GridFilterA.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GridFilterA.AutoScroll = True
        Me.GridFilterA.BackColorApp = System.Drawing.Color.DarkGray
        Me.GridFilterA.CellFrameColor = System.Drawing.Color.Silver
        Me.GridFilterA.CellHomeVisible = True
        Me.GridFilterA.FixedRowType = dalneVia.eFixedRowType.None
        Me.GridFilterA.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GridFilterA.HideSelection = dalneVia.eHighlight.None
        Me.GridFilterA.Location = New System.Drawing.Point(375, 21)
        Me.GridFilterA.Margin = New System.Windows.Forms.Padding(0, 1, 0, 1)
        Me.GridFilterA.MinColWidth = 100
        Me.GridFilterA.Name = "GridFilterA"
        Me.GridFilterA.OptimizeColWidth = dalneVia.eOptimizeColWidth.CalcByAllCells
        Me.GridFilterA.OptimizeRowHeight = dalneVia.eOptimizeRowHeight.None
        Me.GridFilterA.Scrollbar = dalneVia.eScrollbar.Both
        Me.GridFilterA.ScrollbarVisible = dalneVia.eScrollbarVisible.Required
        Me.GridFilterA.Size = New System.Drawing.Size(559, 122)
        Me.GridFilterA.SortMode = dalneVia.eSortMode.None
        Me.GridFilterA.SortVisual = dalneVia.eSortVisual.None
        Me.GridFilterA.StringAlignHorz = dalneVia.eContentAlign.Center
        Me.GridFilterA.StringAlignVert = dalneVia.eContentAlign.Center
        Me.GridFilterA.TabIndex = 74
        '
        'cbFA_Filter
        '
        Me.cbFA_Filter.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbFA_Filter.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cbFA_Filter.FormattingEnabled = True
        Me.cbFA_Filter.Location = New System.Drawing.Point(135, 10)
        Me.cbFA_Filter.Name = "cbFA_Filter"
        Me.cbFA_Filter.Size = New System.Drawing.Size(227, 23)
        Me.cbFA_Filter.TabIndex = 78
        '
        'Label80
        '
        Me.Label80.AutoSize = True
        Me.Label80.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label80.Location = New System.Drawing.Point(12, 14)
        Me.Label80.Name = "Label80"
        Me.Label80.Size = New System.Drawing.Size(122, 15)
        Me.Label80.TabIndex = 71
        Me.Label80.Text = "Filterbezeichnung"
        '
        'GroupBox15
        '
        Me.GroupBox15.Controls.Add(Me.DTPFA_Jahr)
        Me.GroupBox15.Controls.Add(Me.rbFA_Jahr)
        Me.GroupBox15.Controls.Add(Me.Label79)
        Me.GroupBox15.Controls.Add(Me.DTPFA_Bis)
        Me.GroupBox15.Controls.Add(Me.DTPFA_Von)
        Me.GroupBox15.Controls.Add(Me.DTPFilterA_Monat)
        Me.GroupBox15.Controls.Add(Me.rbFA_Zeitraum)
        Me.GroupBox15.Controls.Add(Me.rbFA_Monat)
        Me.GroupBox15.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox15.Location = New System.Drawing.Point(8, 42)
        Me.GroupBox15.Name = "GroupBox15"
        Me.GroupBox15.Size = New System.Drawing.Size(354, 100)
        Me.GroupBox15.TabIndex = 70
        Me.GroupBox15.TabStop = False
        Me.GroupBox15.Text = "Auswertungszeitraum"
        '
        'DTPFA_Jahr
        '
        Me.DTPFA_Jahr.CustomFormat = "yyy"
        Me.DTPFA_Jahr.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.DTPFA_Jahr.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.DTPFA_Jahr.Location = New System.Drawing.Point(102, 72)
        Me.DTPFA_Jahr.Name = "DTPFA_Jahr"
        Me.DTPFA_Jahr.Size = New System.Drawing.Size(105, 21)
        Me.DTPFA_Jahr.TabIndex = 85
        '
        'rbFA_Jahr
        '
        Me.rbFA_Jahr.AutoSize = True
        Me.rbFA_Jahr.Checked = True
        Me.rbFA_Jahr.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rbFA_Jahr.Location = New System.Drawing.Point(17, 73)
        Me.rbFA_Jahr.Name = "rbFA_Jahr"
        Me.rbFA_Jahr.Size = New System.Drawing.Size(49, 19)
        Me.rbFA_Jahr.TabIndex = 84
        Me.rbFA_Jahr.TabStop = True
        Me.rbFA_Jahr.Text = "Jahr"
        Me.rbFA_Jahr.UseVisualStyleBackColor = True
        '
        'Label79
        '
        Me.Label79.AutoSize = True
        Me.Label79.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label79.Location = New System.Drawing.Point(214, 50)
        Me.Label79.Name = "Label79"
        Me.Label79.Size = New System.Drawing.Size(23, 15)
        Me.Label79.TabIndex = 72
        Me.Label79.Text = "bis"
        '
        'DTPFA_Bis
        '
        Me.DTPFA_Bis.CustomFormat = ""
        Me.DTPFA_Bis.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.DTPFA_Bis.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.DTPFA_Bis.Location = New System.Drawing.Point(244, 47)
        Me.DTPFA_Bis.Name = "DTPFA_Bis"
        Me.DTPFA_Bis.Size = New System.Drawing.Size(103, 21)
        Me.DTPFA_Bis.TabIndex = 83
        '
        'DTPFA_Von
        '
        Me.DTPFA_Von.CustomFormat = ""
        Me.DTPFA_Von.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.DTPFA_Von.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.DTPFA_Von.Location = New System.Drawing.Point(102, 47)
        Me.DTPFA_Von.Name = "DTPFA_Von"
        Me.DTPFA_Von.Size = New System.Drawing.Size(105, 21)
        Me.DTPFA_Von.TabIndex = 82
        '
        'DTPFilterA_Monat
        '
        Me.DTPFilterA_Monat.CustomFormat = "MMMM yyy"
        Me.DTPFilterA_Monat.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.DTPFilterA_Monat.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.DTPFilterA_Monat.Location = New System.Drawing.Point(102, 22)
        Me.DTPFilterA_Monat.Name = "DTPFilterA_Monat"
        Me.DTPFilterA_Monat.Size = New System.Drawing.Size(243, 21)
        Me.DTPFilterA_Monat.TabIndex = 80
        '
        'rbFA_Zeitraum
        '
        Me.rbFA_Zeitraum.AutoSize = True
        Me.rbFA_Zeitraum.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rbFA_Zeitraum.Location = New System.Drawing.Point(16, 48)
        Me.rbFA_Zeitraum.Name = "rbFA_Zeitraum"
        Me.rbFA_Zeitraum.Size = New System.Drawing.Size(74, 19)
        Me.rbFA_Zeitraum.TabIndex = 81
        Me.rbFA_Zeitraum.Text = "Zeitraum"
        Me.rbFA_Zeitraum.UseVisualStyleBackColor = True
        '
        'rbFA_Monat
        '
        Me.rbFA_Monat.AutoSize = True
        Me.rbFA_Monat.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rbFA_Monat.Location = New System.Drawing.Point(16, 24)
        Me.rbFA_Monat.Name = "rbFA_Monat"
        Me.rbFA_Monat.Size = New System.Drawing.Size(60, 19)
        Me.rbFA_Monat.TabIndex = 79
        Me.rbFA_Monat.Text = "Monat"
        Me.rbFA_Monat.UseVisualStyleBackColor = True
        '
        'TabWWFilterSetup
        '
        Me.TabWWFilterSetup.BackColor = System.Drawing.SystemColors.Control
        Me.TabWWFilterSetup.Controls.Add(Me.GroupBox17)
        Me.TabWWFilterSetup.Controls.Add(Me.GroupBox16)
        Me.TabWWFilterSetup.Location = New System.Drawing.Point(4, 4)
        Me.TabWWFilterSetup.Name = "TabWWFilterSetup"
        Me.TabWWFilterSetup.Padding = New System.Windows.Forms.Padding(3)
        Me.TabWWFilterSetup.Size = New System.Drawing.Size(947, 378)
        Me.TabWWFilterSetup.TabIndex = 1
        Me.TabWWFilterSetup.Text = "Einstellungen"
        '
        'GroupBox17
        '
        Me.GroupBox17.Controls.Add(Me.txFE_Trübung)
        Me.GroupBox17.Controls.Add(Me.Label85)
        Me.GroupBox17.Controls.Add(Me.butFE_EinheitSpeichern)
        Me.GroupBox17.Controls.Add(Me.txFE_Widerstand)
        Me.GroupBox17.Controls.Add(Me.Label82)
        Me.GroupBox17.Controls.Add(Me.txFE_Laufzeit)
        Me.GroupBox17.Controls.Add(Me.Label84)
        Me.GroupBox17.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))

    End Sub

End Class
