Partial Class frmModule
    Inherits System.Windows.Forms.Form

    'Wichtig: Die folgende Prozedur ist für den Windows Form-Designer erforderlich.
    'Das Bearbeiten ist mit dem Windows Form-Designer möglich.  
    'Das Bearbeiten mit dem Code-Editor ist nicht möglich.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponentPart4()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmModule))
        '
        'Label40
        '
        Me.Label40.Size = New System.Drawing.Size(32, 13)
        Me.Label40.TabIndex = 17
        Me.Label40.Text = "Tage"
        '
        'TextBox22
        '
        Me.TextBox22.Location = New System.Drawing.Point(68, 79)
        Me.TextBox22.Name = "TextBox22"
        Me.TextBox22.Size = New System.Drawing.Size(52, 20)
        Me.TextBox22.TabIndex = 122
        Me.TextBox22.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'TextBox23
        '
        Me.TextBox23.Location = New System.Drawing.Point(11, 79)
        Me.TextBox23.Name = "TextBox23"
        Me.TextBox23.Size = New System.Drawing.Size(52, 20)
        Me.TextBox23.TabIndex = 121
        Me.TextBox23.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'TextBox18
        '
        Me.TextBox18.Location = New System.Drawing.Point(68, 57)
        Me.TextBox18.Name = "TextBox18"
        Me.TextBox18.Size = New System.Drawing.Size(52, 20)
        Me.TextBox18.TabIndex = 119
        Me.TextBox18.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'TextBox20
        '
        Me.TextBox20.Location = New System.Drawing.Point(11, 57)
        Me.TextBox20.Name = "TextBox20"
        Me.TextBox20.Size = New System.Drawing.Size(52, 20)
        Me.TextBox20.TabIndex = 118
        Me.TextBox20.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'TextBox16
        '
        Me.TextBox16.Location = New System.Drawing.Point(68, 35)
        Me.TextBox16.Name = "TextBox16"
        Me.TextBox16.Size = New System.Drawing.Size(52, 20)
        Me.TextBox16.TabIndex = 116
        Me.TextBox16.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'TextBox13
        '
        Me.TextBox13.Location = New System.Drawing.Point(11, 35)
        Me.TextBox13.Name = "TextBox13"
        Me.TextBox13.Size = New System.Drawing.Size(52, 20)
        Me.TextBox13.TabIndex = 115
        Me.TextBox13.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'TextBox10
        '
        Me.TextBox10.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TextBox10.Location = New System.Drawing.Point(41, 36)
        Me.TextBox10.Name = "TextBox10"
        Me.TextBox10.Size = New System.Drawing.Size(424, 20)
        Me.TextBox10.TabIndex = 114
        '
        'Label39
        '
        Me.Label39.AutoSize = True
        Me.Label39.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label39.Location = New System.Drawing.Point(7, 61)
        Me.Label39.Name = "Label39"
        Me.Label39.Size = New System.Drawing.Size(27, 13)
        Me.Label39.TabIndex = 16
        Me.Label39.Text = "Nr 2"
        '
        'TextBox21
        '
        Me.TextBox21.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TextBox21.Location = New System.Drawing.Point(41, 58)
        Me.TextBox21.Name = "TextBox21"
        Me.TextBox21.Size = New System.Drawing.Size(424, 20)
        Me.TextBox21.TabIndex = 117
        '
        'Label38
        '
        Me.Label38.AutoSize = True
        Me.Label38.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label38.Location = New System.Drawing.Point(7, 83)
        Me.Label38.Name = "Label38"
        Me.Label38.Size = New System.Drawing.Size(27, 13)
        Me.Label38.TabIndex = 15
        Me.Label38.Text = "Nr 3"
        '
        'TextBox24
        '
        Me.TextBox24.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TextBox24.Location = New System.Drawing.Point(41, 80)
        Me.TextBox24.Name = "TextBox24"
        Me.TextBox24.Size = New System.Drawing.Size(424, 20)
        Me.TextBox24.TabIndex = 120
        '
        'Label37
        '
        Me.Label37.AutoSize = True
        Me.Label37.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label37.Location = New System.Drawing.Point(7, 39)
        Me.Label37.Name = "Label37"
        Me.Label37.Size = New System.Drawing.Size(27, 13)
        Me.Label37.TabIndex = 14
        Me.Label37.Text = "Nr 1"
        '
        'RichTextBox2
        '
        Me.RichTextBox2.EnableAutoDragDrop = True
        Me.RichTextBox2.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.RichTextBox2.Location = New System.Drawing.Point(40, 120)
        Me.RichTextBox2.Name = "RichTextBox2"
        Me.RichTextBox2.Size = New System.Drawing.Size(425, 71)
        Me.RichTextBox2.TabIndex = 123
        Me.RichTextBox2.Text = ""
        '
        'Label36
        '
        Me.Label36.AutoSize = True
        Me.Label36.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label36.Location = New System.Drawing.Point(40, 105)
        Me.Label36.Name = "Label36"
        Me.Label36.Size = New System.Drawing.Size(209, 13)
        Me.Label36.TabIndex = 13
        Me.Label36.Text = "Typenschildangaben, Bemerkungen"
        '
        'TabPage3
        '
        Me.TabPage3.BackColor = System.Drawing.Color.Gainsboro
        Me.TabPage3.Controls.Add(Me.RichTextBox3)
        Me.TabPage3.Controls.Add(Me.Label7)
        Me.TabPage3.Location = New System.Drawing.Point(4, 24)
        Me.TabPage3.Name = "TabPage3"
        Me.TabPage3.Size = New System.Drawing.Size(795, 204)
        Me.TabPage3.TabIndex = 2
        Me.TabPage3.Text = "Herstellerdaten"
        '
        'RichTextBox3
        '
        Me.RichTextBox3.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.RichTextBox3.Location = New System.Drawing.Point(7, 26)
        Me.RichTextBox3.Name = "RichTextBox3"
        Me.RichTextBox3.Size = New System.Drawing.Size(577, 183)
        Me.RichTextBox3.TabIndex = 125
        Me.RichTextBox3.Text = ""
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label7.Location = New System.Drawing.Point(7, 9)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(277, 13)
        Me.Label7.TabIndex = 19
        Me.Label7.Text = "Hersteller Kontaktdaten, Monteure, Bestellnummern usw. "
        '
        'TabPage2
        '
        Me.TabPage2.BackColor = System.Drawing.Color.Gainsboro
        Me.TabPage2.Controls.Add(Me.Button6)
        Me.TabPage2.Controls.Add(Me.Label15)
        Me.TabPage2.Controls.Add(Me.Button20)
        Me.TabPage2.Controls.Add(Me.Button21)
        Me.TabPage2.Controls.Add(Me.ComboBox5)
        Me.TabPage2.Controls.Add(Me.Label14)
        Me.TabPage2.Controls.Add(Me.Button18)
        Me.TabPage2.Controls.Add(Me.Button19)
        Me.TabPage2.Controls.Add(Me.ComboBox4)
        Me.TabPage2.Controls.Add(Me.Label13)
        Me.TabPage2.Controls.Add(Me.Button15)
        Me.TabPage2.Controls.Add(Me.Button17)
        Me.TabPage2.Controls.Add(Me.ComboBox3)
        Me.TabPage2.Controls.Add(Me.Label8)
        Me.TabPage2.Controls.Add(Me.Button13)
        Me.TabPage2.Controls.Add(Me.Button14)
        Me.TabPage2.Controls.Add(Me.ComboBox2)
        Me.TabPage2.Controls.Add(Me.RichTextBox1)
        Me.TabPage2.Controls.Add(Me.Label12)
        Me.TabPage2.Location = New System.Drawing.Point(4, 24)
        Me.TabPage2.Name = "TabPage2"
        Me.TabPage2.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage2.Size = New System.Drawing.Size(795, 204)
        Me.TabPage2.TabIndex = 1
        Me.TabPage2.Text = "Arbeitsanweisung"
        '
        'Button6
        '
        Me.Button6.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button6.Location = New System.Drawing.Point(436, 185)
        Me.Button6.Name = "Button6"
        Me.Button6.Size = New System.Drawing.Size(104, 24)
        Me.Button6.TabIndex = 131
        Me.Button6.Text = "==========="
        Me.ToolTip1.SetToolTip(Me.Button6, "Trennlinie einfügen")
        Me.Button6.UseVisualStyleBackColor = True
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label15.Location = New System.Drawing.Point(436, 144)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(151, 13)
        Me.Label15.TabIndex = 81
        Me.Label15.Text = "Vorgabe Werkzeugbedarf"
        '
        'Button20
        '
        Me.Button20.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button20.Image = CType(resources.GetObject("Button20.Image"), System.Drawing.Image)
        Me.Button20.Location = New System.Drawing.Point(743, 157)
        Me.Button20.Name = "Button20"
        Me.Button20.Size = New System.Drawing.Size(24, 24)
        Me.Button20.TabIndex = 139
        Me.ToolTip1.SetToolTip(Me.Button20, "Eintrag löschen")
        Me.Button20.UseVisualStyleBackColor = True
        '
        'Button21
        '
        Me.Button21.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button21.Image = CType(resources.GetObject("Button21.Image"), System.Drawing.Image)
        Me.Button21.Location = New System.Drawing.Point(718, 157)
        Me.Button21.Name = "Button21"
        Me.Button21.Size = New System.Drawing.Size(24, 24)
        Me.Button21.TabIndex = 138
        Me.ToolTip1.SetToolTip(Me.Button21, "Neuen Eintrag anlegen")
        Me.Button21.UseVisualStyleBackColor = True
        '
        'ComboBox5
        '
        Me.ComboBox5.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBox5.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ComboBox5.FormattingEnabled = True
        Me.ComboBox5.Location = New System.Drawing.Point(436, 158)
        Me.ComboBox5.MaxDropDownItems = 12
        Me.ComboBox5.Name = "ComboBox5"
        Me.ComboBox5.Size = New System.Drawing.Size(279, 23)
        Me.ComboBox5.Sorted = True
        Me.ComboBox5.TabIndex = 130
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label14.Location = New System.Drawing.Point(436, 102)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(139, 13)
        Me.Label14.TabIndex = 77
        Me.Label14.Text = "Vorgabe Materialbedarf"
        '
        'Button18
        '
        Me.Button18.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button18.Image = CType(resources.GetObject("Button18.Image"), System.Drawing.Image)
        Me.Button18.Location = New System.Drawing.Point(743, 115)
        Me.Button18.Name = "Button18"
        Me.Button18.Size = New System.Drawing.Size(24, 24)
        Me.Button18.TabIndex = 137
        Me.ToolTip1.SetToolTip(Me.Button18, "Eintrag löschen")
        Me.Button18.UseVisualStyleBackColor = True
        '
        'Button19
        '
        Me.Button19.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button19.Image = CType(resources.GetObject("Button19.Image"), System.Drawing.Image)
        Me.Button19.Location = New System.Drawing.Point(718, 115)
        Me.Button19.Name = "Button19"
        Me.Button19.Size = New System.Drawing.Size(24, 24)
        Me.Button19.TabIndex = 136
        Me.ToolTip1.SetToolTip(Me.Button19, "Neuen Eintrag anlegen")
        Me.Button19.UseVisualStyleBackColor = True
        '
        'ComboBox4
        '
        Me.ComboBox4.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBox4.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ComboBox4.FormattingEnabled = True
        Me.ComboBox4.Location = New System.Drawing.Point(436, 116)
        Me.ComboBox4.MaxDropDownItems = 12
        Me.ComboBox4.Name = "ComboBox4"
        Me.ComboBox4.Size = New System.Drawing.Size(279, 23)
        Me.ComboBox4.Sorted = True
        Me.ComboBox4.TabIndex = 129
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label13.Location = New System.Drawing.Point(436, 60)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(167, 13)
        Me.Label13.TabIndex = 73
        Me.Label13.Text = "Vorgabe Aufgaben, Arbeiten"
        '
        'Button15
        '
        Me.Button15.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button15.Image = CType(resources.GetObject("Button15.Image"), System.Drawing.Image)
        Me.Button15.Location = New System.Drawing.Point(743, 73)
        Me.Button15.Name = "Button15"
        Me.Button15.Size = New System.Drawing.Size(24, 24)
        Me.Button15.TabIndex = 135
        Me.ToolTip1.SetToolTip(Me.Button15, "Eintrag löschen")
        Me.Button15.UseVisualStyleBackColor = True
        '
        'Button17
        '
        Me.Button17.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button17.Image = CType(resources.GetObject("Button17.Image"), System.Drawing.Image)
        Me.Button17.Location = New System.Drawing.Point(718, 73)
        Me.Button17.Name = "Button17"
        Me.Button17.Size = New System.Drawing.Size(24, 24)
        Me.Button17.TabIndex = 134
        Me.ToolTip1.SetToolTip(Me.Button17, "Neuen Eintrag anlegen")
        Me.Button17.UseVisualStyleBackColor = True
        '
        'ComboBox3
        '
        Me.ComboBox3.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBox3.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ComboBox3.FormattingEnabled = True
        Me.ComboBox3.Location = New System.Drawing.Point(436, 74)
        Me.ComboBox3.MaxDropDownItems = 12
        Me.ComboBox3.Name = "ComboBox3"
        Me.ComboBox3.Size = New System.Drawing.Size(279, 23)
        Me.ComboBox3.Sorted = True
        Me.ComboBox3.TabIndex = 128
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label8.Location = New System.Drawing.Point(436, 18)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(115, 13)
        Me.Label8.TabIndex = 69
        Me.Label8.Text = "Vorgabe Sicherheit"
        '
        'Button13
        '
        Me.Button13.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button13.Image = CType(resources.GetObject("Button13.Image"), System.Drawing.Image)
        Me.Button13.Location = New System.Drawing.Point(743, 31)
        Me.Button13.Name = "Button13"
        Me.Button13.Size = New System.Drawing.Size(24, 24)
        Me.Button13.TabIndex = 133
        Me.ToolTip1.SetToolTip(Me.Button13, "Eintrag löschen")
        Me.Button13.UseVisualStyleBackColor = True
        '
        'Button14
        '
        Me.Button14.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button14.Image = CType(resources.GetObject("Button14.Image"), System.Drawing.Image)
        Me.Button14.Location = New System.Drawing.Point(718, 31)
        Me.Button14.Name = "Button14"
        Me.Button14.Size = New System.Drawing.Size(24, 24)
        Me.Button14.TabIndex = 132
        Me.ToolTip1.SetToolTip(Me.Button14, "Neuen Eintrag anlegen")
        Me.Button14.UseVisualStyleBackColor = True
        '
        'ComboBox2
        '
        Me.ComboBox2.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBox2.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ComboBox2.FormattingEnabled = True
        Me.ComboBox2.Location = New System.Drawing.Point(436, 32)
        Me.ComboBox2.MaxDropDownItems = 12
        Me.ComboBox2.Name = "ComboBox2"
        Me.ComboBox2.Size = New System.Drawing.Size(279, 23)
        Me.ComboBox2.Sorted = True
        Me.ComboBox2.TabIndex = 127
        '
        'RichTextBox1
        '
        Me.RichTextBox1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.RichTextBox1.Location = New System.Drawing.Point(7, 26)
        Me.RichTextBox1.Name = "RichTextBox1"
        Me.RichTextBox1.Size = New System.Drawing.Size(418, 183)
        Me.RichTextBox1.TabIndex = 126
        Me.RichTextBox1.Text = ""
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label12.Location = New System.Drawing.Point(7, 10)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(209, 13)
        Me.Label12.TabIndex = 65
        Me.Label12.Text = "Arbeitsanweisung für die Wartungsarbeiten"
        '
        'TabPage12
        '
        Me.TabPage12.BackColor = System.Drawing.SystemColors.Control
        Me.TabPage12.Controls.Add(Me.btnMedienOrdner)
        Me.TabPage12.Controls.Add(Me.ListviewMedien)
        Me.TabPage12.Controls.Add(Me.btListboxMedienEintragDel)
        Me.TabPage12.Controls.Add(Me.Label129)
        Me.TabPage12.Location = New System.Drawing.Point(4, 24)
        Me.TabPage12.Name = "TabPage12"
        Me.TabPage12.Size = New System.Drawing.Size(795, 204)
        Me.TabPage12.TabIndex = 3
        Me.TabPage12.Text = "Medien, Dokumente"
        '
        'btnMedienOrdner
        '
        Me.btnMedienOrdner.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnMedienOrdner.BackColor = System.Drawing.SystemColors.Control
        Me.btnMedienOrdner.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnMedienOrdner.Image = CType(resources.GetObject("btnMedienOrdner.Image"), System.Drawing.Image)
        Me.btnMedienOrdner.Location = New System.Drawing.Point(615, 6)
        Me.btnMedienOrdner.Name = "btnMedienOrdner"
        Me.btnMedienOrdner.Size = New System.Drawing.Size(146, 25)
        Me.btnMedienOrdner.TabIndex = 132
        Me.btnMedienOrdner.Text = "Medienordner öffnen"
        Me.btnMedienOrdner.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.ToolTip1.SetToolTip(Me.btnMedienOrdner, resources.GetString("btnMedienOrdner.ToolTip"))
        Me.btnMedienOrdner.UseVisualStyleBackColor = True
        '
        'ListviewMedien
        '
        Me.ListviewMedien.AllowDrop = True
        Me.ListviewMedien.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ListviewMedien.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader5, Me.ColumnHeader6})
        Me.ListviewMedien.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ListviewMedien.FullRowSelect = True
        Me.ListviewMedien.GridLines = True
        Me.ListviewMedien.Location = New System.Drawing.Point(2, 37)
        Me.ListviewMedien.Name = "ListviewMedien"
        Me.ListviewMedien.ShowGroups = False
        Me.ListviewMedien.Size = New System.Drawing.Size(788, 176)
        Me.ListviewMedien.SmallImageList = Me.ImageListMedien
        Me.ListviewMedien.TabIndex = 131
        Me.ListviewMedien.UseCompatibleStateImageBehavior = False
        Me.ListviewMedien.View = System.Windows.Forms.View.Details
        '
        'ColumnHeader5
        '
        Me.ColumnHeader5.Text = "Datei"
        Me.ColumnHeader5.Width = 250
        '
        'ColumnHeader6
        '
        Me.ColumnHeader6.Text = "Dateipfad"
        Me.ColumnHeader6.Width = 600
        '
        'ImageListMedien
        '
        Me.ImageListMedien.ImageStream = CType(resources.GetObject("ImageListMedien.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageListMedien.TransparentColor = System.Drawing.Color.Transparent
        Me.ImageListMedien.Images.SetKeyName(0, "analayse2_32.png")
        Me.ImageListMedien.Images.SetKeyName(1, "Analyse32.png")
        Me.ImageListMedien.Images.SetKeyName(2, "arrowdown16.png")
        Me.ImageListMedien.Images.SetKeyName(3, "arrow-down-icon.png")
        Me.ImageListMedien.Images.SetKeyName(4, "Actions-application-exit-icon.png")
        '
        'btListboxMedienEintragDel
        '
        Me.btListboxMedienEintragDel.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btListboxMedienEintragDel.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btListboxMedienEintragDel.Image = CType(resources.GetObject("btListboxMedienEintragDel.Image"), System.Drawing.Image)
        Me.btListboxMedienEintragDel.Location = New System.Drawing.Point(763, 7)
        Me.btListboxMedienEintragDel.Name = "btListboxMedienEintragDel"
        Me.btListboxMedienEintragDel.Size = New System.Drawing.Size(25, 25)
        Me.btListboxMedienEintragDel.TabIndex = 130
        Me.btListboxMedienEintragDel.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.ToolTip1.SetToolTip(Me.btListboxMedienEintragDel, "Eintrag löschen")
        Me.btListboxMedienEintragDel.UseVisualStyleBackColor = True
        '
        'Label129
        '
        Me.Label129.AutoSize = True
        Me.Label129.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label129.Location = New System.Drawing.Point(1, 7)
        Me.Label129.Name = "Label129"
        Me.Label129.Size = New System.Drawing.Size(526, 26)
        Me.Label129.TabIndex = 128
        Me.Label129.Text = "Legen Sie hier Dateien, Dokumente, Bilder etc. zum Parameter ab.  Im Netzwerk sol" & _
            "lten alle " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Netzwerkcomputer  diese Dateien nur im speziellen " & _
            "'Medienordner' speichern. Speicherort =Datenbankordner. "
        '
        'SplitContainer6
        '
        Me.SplitContainer6.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.SplitContainer6.Location = New System.Drawing.Point(6, 39)
        Me.SplitContainer6.Name = "SplitContainer6"
        '
        'SplitContainer6.Panel1
        '
        Me.SplitContainer6.Panel1.Controls.Add(Me.ListView1)
        Me.SplitContainer6.Panel1.Controls.Add(Me.Button3)
        Me.SplitContainer6.Panel1.Controls.Add(Me.Label11)
        Me.SplitContainer6.Panel1MinSize = 220
        '
        'SplitContainer6.Panel2
        '
        Me.SplitContainer6.Panel2.Controls.Add(Me.Label16)
        Me.SplitContainer6.Panel2.Controls.Add(Me.Button9)
        Me.SplitContainer6.Panel2.Controls.Add(Me.Button8)
        Me.SplitContainer6.Panel2.Controls.Add(Me.ListView2)
        Me.SplitContainer6.Panel2.Controls.Add(Me.Button11)
        Me.SplitContainer6.Size = New System.Drawing.Size(805, 156)
        Me.SplitContainer6.SplitterDistance = 266
        Me.SplitContainer6.SplitterWidth = 12
        Me.SplitContainer6.TabIndex = 14
        '
        'ListView1
        '
        Me.ListView1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ListView1.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColHeader2_Kat, Me.ColHeader1_Par, Me.ColumnHeader3_DBNr})
        Me.ListView1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ListView1.FullRowSelect = True
        Me.ListView1.Location = New System.Drawing.Point(-2, 35)
        Me.ListView1.Name = "ListView1"
        Me.ListView1.Size = New System.Drawing.Size(270, 118)
        Me.ListView1.TabIndex = 107
        Me.ListView1.UseCompatibleStateImageBehavior = False
        Me.ListView1.View = System.Windows.Forms.View.Details
        '
        'ColHeader2_Kat
        '
        Me.ColHeader2_Kat.Text = "Kategorie"
        Me.ColHeader2_Kat.Width = 130
        '
        'ColHeader1_Par
        '
        Me.ColHeader1_Par.Text = "Parameter"
        Me.ColHeader1_Par.Width = 250
        '
        'ColumnHeader3_DBNr
        '
        Me.ColumnHeader3_DBNr.Text = "DBNr"
        Me.ColumnHeader3_DBNr.Width = 0
        '
        'Button3
        '
        Me.Button3.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Button3.Image = CType(resources.GetObject("Button3.Image"), System.Drawing.Image)
        Me.Button3.Location = New System.Drawing.Point(230, 3)
        Me.Button3.Name = "Button3"
        Me.Button3.Size = New System.Drawing.Size(33, 29)
        Me.Button3.TabIndex = 108
        Me.ToolTip1.SetToolTip(Me.Button3, "Parameter zur Wartungskartei hinzufügen")
        Me.Button3.UseVisualStyleBackColor = True
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label11.Location = New System.Drawing.Point(42, 12)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(102, 15)
        Me.Label11.TabIndex = 0
        Me.Label11.Text = "Alle Parameter"
        Me.Label11.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label16
        '
        Me.Label16.AutoSize = True
        Me.Label16.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label16.Location = New System.Drawing.Point(45, 12)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(130, 15)
        Me.Label16.TabIndex = 9
        Me.Label16.Text = "Wartungskarteiliste"
        Me.Label16.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Button9
        '
        Me.Button9.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Button9.Image = CType(resources.GetObject("Button9.Image"), System.Drawing.Image)
        Me.Button9.Location = New System.Drawing.Point(491, 3)
        Me.Button9.Name = "Button9"
        Me.Button9.Size = New System.Drawing.Size(30, 31)
        Me.Button9.TabIndex = 112
        Me.Button9.UseVisualStyleBackColor = True
        '
        'Button8
        '
        Me.Button8.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Button8.Image = CType(resources.GetObject("Button8.Image"), System.Drawing.Image)
        Me.Button8.Location = New System.Drawing.Point(460, 3)
        Me.Button8.Name = "Button8"
        Me.Button8.Size = New System.Drawing.Size(30, 31)
        Me.Button8.TabIndex = 111
        Me.Button8.UseVisualStyleBackColor = True
        '
        'ListView2
        '
        Me.ListView2.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ListView2.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader1, Me.ColumnHeader2, Me.ColumnHeader4})
        Me.ListView2.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ListView2.FullRowSelect = True
        Me.ListView2.GridLines = True
        Me.ListView2.Location = New System.Drawing.Point(2, 35)
        Me.ListView2.MultiSelect = False
        Me.ListView2.Name = "ListView2"
        Me.ListView2.ShowGroups = False
        Me.ListView2.Size = New System.Drawing.Size(524, 119)
        Me.ListView2.TabIndex = 109
        Me.ListView2.UseCompatibleStateImageBehavior = False
        Me.ListView2.View = System.Windows.Forms.View.Details
        '
        'ColumnHeader1
        '
        Me.ColumnHeader1.Text = "Kategorie"
        Me.ColumnHeader1.Width = 170
        '
        'ColumnHeader2
        '
        Me.ColumnHeader2.Text = "Parameter"
        Me.ColumnHeader2.Width = 250
        '
        'ColumnHeader4
        '
        Me.ColumnHeader4.Text = "DBNr"
        Me.ColumnHeader4.Width = 0
        '
        'Button11
        '
        Me.Button11.Image = CType(resources.GetObject("Button11.Image"), System.Drawing.Image)
        Me.Button11.Location = New System.Drawing.Point(6, 4)
        Me.Button11.Name = "Button11"
        Me.Button11.Size = New System.Drawing.Size(33, 29)
        Me.Button11.TabIndex = 110
        Me.ToolTip1.SetToolTip(Me.Button11, "Parameter aus der Wartungskartei löschen." & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Eingetragene Stammdaten bleiben" & _
                " erhalten.")
        Me.Button11.UseVisualStyleBackColor = True
        '
        'Button10
        '
        Me.Button10.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Button10.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button10.Image = CType(resources.GetObject("Button10.Image"), System.Drawing.Image)
        Me.Button10.Location = New System.Drawing.Point(20, 457)
        Me.Button10.Name = "Button10"
        Me.Button10.Size = New System.Drawing.Size(149, 40)
        Me.Button10.TabIndex = 124
        Me.Button10.Text = "Speichern"
        Me.Button10.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.Button10.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.Button10.UseVisualStyleBackColor = True
        '
        'Label32
        '
        Me.Label32.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label32.BackColor = System.Drawing.Color.Gray
        Me.Label32.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label32.ForeColor = System.Drawing.Color.White
        Me.Label32.Location = New System.Drawing.Point(5, 199)
        Me.Label32.Name = "Label32"
        Me.Label32.Size = New System.Drawing.Size(803, 23)
        Me.Label32.TabIndex = 16
        Me.Label32.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'StatusStrip1
        '
        Me.StatusStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripStatusLabel1, Me.ToolStripStatusLabel2})
        Me.StatusStrip1.Location = New System.Drawing.Point(0, 769)
        Me.StatusStrip1.Name = "StatusStrip1"
        Me.StatusStrip1.Size = New System.Drawing.Size(1263, 22)
        Me.StatusStrip1.TabIndex = 2
        Me.StatusStrip1.Text = "StatusStrip1"
        '
        'ToolStripStatusLabel1
        '
        Me.ToolStripStatusLabel1.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ToolStripStatusLabel1.Name = "ToolStripStatusLabel1"
        Me.ToolStripStatusLabel1.Size = New System.Drawing.Size(94, 17)
        Me.ToolStripStatusLabel1.Text = "Wartungskartei"
        '
        'ToolStripStatusLabel2
        '
        Me.ToolStripStatusLabel2.Name = "ToolStripStatusLabel2"
        Me.ToolStripStatusLabel2.Size = New System.Drawing.Size(1154, 17)
        Me.ToolStripStatusLabel2.Spring = True
        Me.ToolStripStatusLabel2.ToolTipText = "Typenschild"
        '
        'PanelIQK
        '
        Me.PanelIQK.Controls.Add(Me.Label100)
        Me.PanelIQK.Controls.Add(Me.Label99)
        Me.PanelIQK.Controls.Add(Me.Panel1)
        Me.PanelIQK.Controls.Add(Me.PictureBox6)
        Me.PanelIQK.Controls.Add(Me.Label96)
        Me.PanelIQK.Location = New System.Drawing.Point(403, 3)
        Me.PanelIQK.Name = "PanelIQK"
        Me.PanelIQK.Size = New System.Drawing.Size(728, 584)
        Me.PanelIQK.TabIndex = 6
        Me.PanelIQK.Visible = False
        '
        'Label100
        '
        Me.Label100.AutoSize = True
        Me.Label100.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label100.ForeColor = System.Drawing.Color.Blue
        Me.Label100.Location = New System.Drawing.Point(341, 14)
        Me.Label100.Name = "Label100"
        Me.Label100.Size = New System.Drawing.Size(94, 15)
        Me.Label100.TabIndex = 80
        Me.Label100.Text = "für MS-Excel (c)"
        '
        'Label99
        '
        Me.Label99.AutoSize = True
        Me.Label99.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label99.Location = New System.Drawing.Point(83, 57)
        Me.Label99.Name = "Label99"
        Me.Label99.Size = New System.Drawing.Size(595, 45)
        Me.Label99.TabIndex = 79
        Me.Label99.Text = resources.GetString("Label99.Text")
        '
        'Panel1
        '
        Me.Panel1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Panel1.BackColor = System.Drawing.Color.Gainsboro
        Me.Panel1.Controls.Add(Me.lbIQK_FS)
        Me.Panel1.Controls.Add(Me.Label98)
        Me.Panel1.Controls.Add(Me.Label97)
        Me.Panel1.Controls.Add(Me.Button64)
        Me.Panel1.Controls.Add(Me.PictureBox7)
        Me.Panel1.Controls.Add(Me.btIQK11)
        Me.Panel1.Controls.Add(Me.btIQK10)
        Me.Panel1.Controls.Add(Me.btIQK9)
        Me.Panel1.Controls.Add(Me.btIQK8)
        Me.Panel1.Controls.Add(Me.btIQK7)
        Me.Panel1.Controls.Add(Me.btIQK6)
        Me.Panel1.Controls.Add(Me.btIQK5)
        Me.Panel1.Controls.Add(Me.btIQK4)
        Me.Panel1.Controls.Add(Me.btIQK3)
        Me.Panel1.Controls.Add(Me.btIQK2)
        Me.Panel1.Controls.Add(Me.btIQK1)
        Me.Panel1.Location = New System.Drawing.Point(7, 108)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(715, 470)
        Me.Panel1.TabIndex = 74
        '
        'lbIQK_FS
        '
        Me.lbIQK_FS.AutoSize = True
        Me.lbIQK_FS.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbIQK_FS.ForeColor = System.Drawing.Color.Blue
        Me.lbIQK_FS.Location = New System.Drawing.Point(162, 395)
        Me.lbIQK_FS.Name = "lbIQK_FS"
        Me.lbIQK_FS.Size = New System.Drawing.Size(71, 15)
        Me.lbIQK_FS.TabIndex = 80
        Me.lbIQK_FS.Text = "IQK Modul: "
        '
        'Label98
        '
        Me.Label98.AutoSize = True
        Me.Label98.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label98.Location = New System.Drawing.Point(28, 432)
        Me.Label98.Name = "Label98"
        Me.Label98.Size = New System.Drawing.Size(121, 15)
        Me.Label98.TabIndex = 79
        Me.Label98.Text = "Grundeinstellung:"
        '
        'Label97
        '
        Me.Label97.AutoSize = True
        Me.Label97.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label97.Location = New System.Drawing.Point(159, 433)
        Me.Label97.Name = "Label97"
        Me.Label97.Size = New System.Drawing.Size(330, 15)
        Me.Label97.TabIndex = 78
        Me.Label97.Text = "Pfad zur IQK-Startdatei (IQK-Dokumentation.xls) festlegen   "
        '
        'Button64
        '
        Me.Button64.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button64.Image = CType(resources.GetObject("Button64.Image"), System.Drawing.Image)
        Me.Button64.Location = New System.Drawing.Point(488, 428)
        Me.Button64.Name = "Button64"
        Me.Button64.Size = New System.Drawing.Size(29, 25)
        Me.Button64.TabIndex = 105
        Me.ToolTip1.SetToolTip(Me.Button64, "Pfad zur 'IQK-Dokumentation.xls'  (Startdatei) festlegen.")
        Me.Button64.UseVisualStyleBackColor = True
        '
        'PictureBox7
        '
        Me.PictureBox7.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PictureBox7.Image = CType(resources.GetObject("PictureBox7.Image"), System.Drawing.Image)
        Me.PictureBox7.Location = New System.Drawing.Point(25, 13)
        Me.PictureBox7.Name = "PictureBox7"
        Me.PictureBox7.Size = New System.Drawing.Size(131, 373)
        Me.PictureBox7.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PictureBox7.TabIndex = 74
        Me.PictureBox7.TabStop = False
        '
        'btIQK11
        '
        Me.btIQK11.BackColor = System.Drawing.Color.Chocolate
        Me.btIQK11.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btIQK11.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btIQK11.ForeColor = System.Drawing.Color.White
        Me.btIQK11.Location = New System.Drawing.Point(159, 354)
        Me.btIQK11.Name = "btIQK11"
        Me.btIQK11.Padding = New System.Windows.Forms.Padding(20, 0, 0, 0)
        Me.btIQK11.Size = New System.Drawing.Size(437, 36)
        Me.btIQK11.TabIndex = 104
        Me.btIQK11.Text = "IQK-Karte 11 - Abweichungen und Maßnahmen"
        Me.btIQK11.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btIQK11.UseVisualStyleBackColor = False
        '
        'btIQK10
        '
        Me.btIQK10.BackColor = System.Drawing.Color.DarkOliveGreen
        Me.btIQK10.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btIQK10.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btIQK10.ForeColor = System.Drawing.Color.White
        Me.btIQK10.Location = New System.Drawing.Point(159, 321)
        Me.btIQK10.Name = "btIQK10"
        Me.btIQK10.Padding = New System.Windows.Forms.Padding(20, 0, 0, 0)
        Me.btIQK10.Size = New System.Drawing.Size(437, 36)
        Me.btIQK10.TabIndex = 103
        Me.btIQK10.Text = "IQK-Karte 10 - Personalbogen"
        Me.btIQK10.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btIQK10.UseVisualStyleBackColor = False
        '
        'btIQK9
        '
        Me.btIQK9.BackColor = System.Drawing.Color.OliveDrab
        Me.btIQK9.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btIQK9.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btIQK9.ForeColor = System.Drawing.Color.White
        Me.btIQK9.Location = New System.Drawing.Point(159, 287)
        Me.btIQK9.Name = "btIQK9"
        Me.btIQK9.Padding = New System.Windows.Forms.Padding(20, 0, 0, 0)
        Me.btIQK9.Size = New System.Drawing.Size(437, 36)
        Me.btIQK9.TabIndex = 102
        Me.btIQK9.Text = "IQK-Karte 9 - Prüfmittel "
        Me.btIQK9.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btIQK9.UseVisualStyleBackColor = False
        '
        'btIQK8
        '
        Me.btIQK8.BackColor = System.Drawing.Color.MediumSeaGreen
        Me.btIQK8.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btIQK8.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btIQK8.ForeColor = System.Drawing.Color.White
        Me.btIQK8.Location = New System.Drawing.Point(159, 253)
        Me.btIQK8.Name = "btIQK8"
        Me.btIQK8.Padding = New System.Windows.Forms.Padding(20, 0, 0, 0)
        Me.btIQK8.Size = New System.Drawing.Size(437, 36)
        Me.btIQK8.TabIndex = 101
        Me.btIQK8.Text = "IQK-Karte 8- Probenahme"
        Me.btIQK8.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btIQK8.UseVisualStyleBackColor = False
        '
        'btIQK7
        '
        Me.btIQK7.BackColor = System.Drawing.Color.MediumBlue
        Me.btIQK7.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btIQK7.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btIQK7.ForeColor = System.Drawing.Color.White
        Me.btIQK7.Location = New System.Drawing.Point(159, 219)
        Me.btIQK7.Name = "btIQK7"
        Me.btIQK7.Padding = New System.Windows.Forms.Padding(20, 0, 0, 0)
        Me.btIQK7.Size = New System.Drawing.Size(437, 36)
        Me.btIQK7.TabIndex = 100
        Me.btIQK7.Text = "IQK-Karte 7 - Parallelmessungen zum Referenzverfahren"
        Me.btIQK7.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btIQK7.UseVisualStyleBackColor = False
        '
        'btIQK6
        '
        Me.btIQK6.BackColor = System.Drawing.Color.CornflowerBlue
        Me.btIQK6.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btIQK6.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btIQK6.ForeColor = System.Drawing.Color.White
        Me.btIQK6.Location = New System.Drawing.Point(159, 185)
        Me.btIQK6.Name = "btIQK6"
        Me.btIQK6.Padding = New System.Windows.Forms.Padding(20, 0, 0, 0)
        Me.btIQK6.Size = New System.Drawing.Size(437, 36)
        Me.btIQK6.TabIndex = 99
        Me.btIQK6.Text = "IQK-Karte 6 - Vergleichsmessungen, Ringversuche"
        Me.btIQK6.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btIQK6.UseVisualStyleBackColor = False
        '
        'btIQK5
        '
        Me.btIQK5.BackColor = System.Drawing.Color.DeepSkyBlue
        Me.btIQK5.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btIQK5.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btIQK5.ForeColor = System.Drawing.Color.White
        Me.btIQK5.Location = New System.Drawing.Point(159, 150)
        Me.btIQK5.Name = "btIQK5"
        Me.btIQK5.Padding = New System.Windows.Forms.Padding(20, 0, 0, 0)
        Me.btIQK5.Size = New System.Drawing.Size(437, 36)
        Me.btIQK5.TabIndex = 98
        Me.btIQK5.Text = "IQK-Karte 5 - Plausibilitätsprüfung"
        Me.btIQK5.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btIQK5.UseVisualStyleBackColor = False
        '
        'btIQK4
        '
        Me.btIQK4.BackColor = System.Drawing.Color.DarkMagenta
        Me.btIQK4.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btIQK4.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btIQK4.ForeColor = System.Drawing.Color.White
        Me.btIQK4.Location = New System.Drawing.Point(159, 116)
        Me.btIQK4.Name = "btIQK4"
        Me.btIQK4.Padding = New System.Windows.Forms.Padding(20, 0, 0, 0)
        Me.btIQK4.Size = New System.Drawing.Size(437, 36)
        Me.btIQK4.TabIndex = 97
        Me.btIQK4.Text = "IQK-Karte 4 - Messung des Standards "
        Me.btIQK4.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btIQK4.UseVisualStyleBackColor = False
        '
        'btIQK3
        '
        Me.btIQK3.BackColor = System.Drawing.Color.OrangeRed
        Me.btIQK3.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btIQK3.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btIQK3.ForeColor = System.Drawing.Color.White
        Me.btIQK3.Location = New System.Drawing.Point(159, 81)
        Me.btIQK3.Name = "btIQK3"
        Me.btIQK3.Padding = New System.Windows.Forms.Padding(20, 0, 0, 0)
        Me.btIQK3.Size = New System.Drawing.Size(437, 36)
        Me.btIQK3.TabIndex = 96
        Me.btIQK3.Text = "IQK-Karte 3 - Mehrfachbestimmungen"
        Me.btIQK3.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btIQK3.UseVisualStyleBackColor = False
        '
        'btIQK2
        '
        Me.btIQK2.BackColor = System.Drawing.Color.Chocolate
        Me.btIQK2.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btIQK2.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btIQK2.ForeColor = System.Drawing.Color.White
        Me.btIQK2.Location = New System.Drawing.Point(159, 47)
        Me.btIQK2.Name = "btIQK2"
        Me.btIQK2.Padding = New System.Windows.Forms.Padding(20, 0, 0, 0)
        Me.btIQK2.Size = New System.Drawing.Size(437, 36)
        Me.btIQK2.TabIndex = 95
        Me.btIQK2.Text = "IQK-Karte 2 - Betriebliche Festlegungen"
        Me.btIQK2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btIQK2.UseVisualStyleBackColor = False
        '
        'btIQK1
        '
        Me.btIQK1.BackColor = System.Drawing.Color.Goldenrod
        Me.btIQK1.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btIQK1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btIQK1.ForeColor = System.Drawing.Color.White
        Me.btIQK1.Location = New System.Drawing.Point(159, 13)
        Me.btIQK1.Name = "btIQK1"
        Me.btIQK1.Padding = New System.Windows.Forms.Padding(20, 0, 0, 0)
        Me.btIQK1.Size = New System.Drawing.Size(437, 36)
        Me.btIQK1.TabIndex = 94
        Me.btIQK1.Text = "IQK-Karte 1 - Übersichtskarte"
        Me.btIQK1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btIQK1.UseVisualStyleBackColor = False
        '
        'PictureBox6
        '
        Me.PictureBox6.Image = CType(resources.GetObject("PictureBox6.Image"), System.Drawing.Image)
        Me.PictureBox6.Location = New System.Drawing.Point(32, 17)
        Me.PictureBox6.Name = "PictureBox6"
        Me.PictureBox6.Size = New System.Drawing.Size(32, 32)
        Me.PictureBox6.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PictureBox6.TabIndex = 62
        Me.PictureBox6.TabStop = False
        '
        'Label96
        '
        Me.Label96.AutoSize = True
        Me.Label96.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label96.ForeColor = System.Drawing.Color.Blue
        Me.Label96.Location = New System.Drawing.Point(79, 12)
        Me.Label96.Name = "Label96"
        Me.Label96.Size = New System.Drawing.Size(259, 40)
        Me.Label96.TabIndex = 61
        Me.Label96.Text = "IQK - Interne Qualitätskontrolle" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Dokumentation"
        '
        'PanelWWerk
        '
        Me.PanelWWerk.BackColor = System.Drawing.Color.Gainsboro
        Me.PanelWWerk.Controls.Add(Me.PicWasserwerk)
        Me.PanelWWerk.Controls.Add(Me.PicKunden)
        Me.PanelWWerk.Controls.Add(Me.Picfilter)
        Me.PanelWWerk.Controls.Add(Me.PicBrunnen)
        Me.PanelWWerk.Controls.Add(Me.PicAnalyse)
        Me.PanelWWerk.Controls.Add(Me.TabControl4)
        Me.PanelWWerk.Controls.Add(Me.Label50)
        Me.PanelWWerk.Location = New System.Drawing.Point(159, 119)
        Me.PanelWWerk.Name = "PanelWWerk"
        Me.PanelWWerk.Size = New System.Drawing.Size(965, 505)
        Me.PanelWWerk.TabIndex = 5
        Me.PanelWWerk.Visible = False
        '
        'PicWasserwerk
        '
        Me.PicWasserwerk.Image = CType(resources.GetObject("PicWasserwerk.Image"), System.Drawing.Image)
        Me.PicWasserwerk.Location = New System.Drawing.Point(19, 5)
        Me.PicWasserwerk.Name = "PicWasserwerk"
        Me.PicWasserwerk.Size = New System.Drawing.Size(32, 32)
        Me.PicWasserwerk.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PicWasserwerk.TabIndex = 68
        Me.PicWasserwerk.TabStop = False
        '
        'PicKunden
        '
        Me.PicKunden.Image = CType(resources.GetObject("PicKunden.Image"), System.Drawing.Image)
        Me.PicKunden.Location = New System.Drawing.Point(921, 16)
        Me.PicKunden.Name = "PicKunden"

    End Sub
End Class
