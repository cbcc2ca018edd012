Partial Class frmErstellen
    Inherits System.Windows.Forms.Form

    'Hinweis: Die folgenden Prozeduren sind für den Windows Form-Designer erforderlich.
    'Das Bearbeiten ist mit dem Windows Form-Designer möglich.
    'Das Bearbeiten mit dem Code-Editor ist nicht möglich.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponentPart5()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmErstellen))
        Label104.Size = New System.Drawing.Size(69, 15)
        Label104.TabIndex = 10
        Label104.Text = "AQS Labor "
        TextBox68.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        TextBox68.Location = New System.Drawing.Point(281, 38)
        TextBox68.Name = "TextBox68"
        TextBox68.Size = New System.Drawing.Size(507, 20)
        TextBox68.TabIndex = 11
        TabPage5.BackColor = System.Drawing.Color.Silver
        TabPage5.Controls.Add(Me.TabControl6)
        TabPage5.Controls.Add(Me.Label127)
        TabPage5.Location = New System.Drawing.Point(4, 29)
        TabPage5.Name = "TabPage5"
        TabPage5.Size = New System.Drawing.Size(1009, 610)
        TabPage5.TabIndex = 4
        TabPage5.Text = "Lizenzierung"
        Me.TabControl6.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TabControl6.Controls.Add(Me.TabPageLizenzierung)
        Me.TabControl6.Controls.Add(Me.TabPagePflegeNr)
        Me.TabControl6.Controls.Add(Me.TabLizenzBackup)
        Me.TabControl6.Controls.Add(Me.TabPage9)
        Me.TabControl6.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TabControl6.ImageList = Me.ImageList1
        Me.TabControl6.ItemSize = New System.Drawing.Size(120, 25)
        Me.TabControl6.Location = New System.Drawing.Point(-3, 13)
        Me.TabControl6.Name = "TabControl6"
        Me.TabControl6.Padding = New System.Drawing.Point(15, 3)
        Me.TabControl6.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.TabControl6.SelectedIndex = 0
        Me.TabControl6.Size = New System.Drawing.Size(1009, 597)
        Me.TabControl6.TabIndex = 19
        Me.TabPageLizenzierung.BackColor = System.Drawing.Color.WhiteSmoke
        Me.TabPageLizenzierung.Controls.Add(Me.GroupBox5)
        Me.TabPageLizenzierung.Controls.Add(Me.GroupBox12)
        Me.TabPageLizenzierung.Controls.Add(Me.Panel1)
        Me.TabPageLizenzierung.Controls.Add(Me.lbWarnHinweis)
        Me.TabPageLizenzierung.ImageIndex = 0
        Me.TabPageLizenzierung.Location = New System.Drawing.Point(4, 29)
        Me.TabPageLizenzierung.Name = "TabPageLizenzierung"
        Me.TabPageLizenzierung.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPageLizenzierung.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.TabPageLizenzierung.Size = New System.Drawing.Size(1001, 564)
        Me.TabPageLizenzierung.TabIndex = 0
        Me.TabPageLizenzierung.Text = "  Lizenzierung"
        Me.GroupBox5.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox5.BackColor = System.Drawing.Color.WhiteSmoke
        Me.GroupBox5.Controls.Add(Me.BtnDBVerbinden)
        Me.GroupBox5.Controls.Add(Me.Label59)
        Me.GroupBox5.Controls.Add(Me.txtPfadZurDB)
        Me.GroupBox5.Controls.Add(Me.Label43)
        Me.GroupBox5.Controls.Add(Me.Button13)
        Me.GroupBox5.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox5.ForeColor = System.Drawing.SystemColors.ControlText
        Me.GroupBox5.Location = New System.Drawing.Point(1, 317)
        Me.GroupBox5.Name = "GroupBox5"
        Me.GroupBox5.Size = New System.Drawing.Size(1000, 219)
        Me.GroupBox5.TabIndex = 15
        Me.GroupBox5.TabStop = False
        Me.GroupBox5.Text = "4. Betriebstagebuch mit Datenbank verbinden"
        Me.BtnDBVerbinden.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.BtnDBVerbinden.ForeColor = System.Drawing.SystemColors.ControlText
        Me.BtnDBVerbinden.Image = CType(resources.GetObject("BtnDBVerbinden.Image"), System.Drawing.Image)
        Me.BtnDBVerbinden.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.BtnDBVerbinden.Location = New System.Drawing.Point(27, 79)
        Me.BtnDBVerbinden.Name = "BtnDBVerbinden"
        Me.BtnDBVerbinden.Size = New System.Drawing.Size(215, 55)
        Me.BtnDBVerbinden.TabIndex = 44
        Me.BtnDBVerbinden.Text = "5. Betriebstagebuch mit Datenbank verbinden"
        Me.BtnDBVerbinden.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.BtnDBVerbinden.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.BtnDBVerbinden.UseVisualStyleBackColor = True
        Me.Label59.AutoSize = True
        Me.Label59.BackColor = System.Drawing.Color.Transparent
        Me.Label59.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label59.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label59.Location = New System.Drawing.Point(294, 79)
        Me.Label59.Name = "Label59"
        Me.Label59.Padding = New System.Windows.Forms.Padding(2)
        Me.Label59.Size = New System.Drawing.Size(553, 109)
        Me.Label59.TabIndex = 44
        Me.Label59.Text = resources.GetString("Label59.Text")
        Me.txtPfadZurDB.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtPfadZurDB.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtPfadZurDB.Location = New System.Drawing.Point(27, 43)
        Me.txtPfadZurDB.Name = "txtPfadZurDB"
        Me.txtPfadZurDB.Size = New System.Drawing.Size(826, 21)
        Me.txtPfadZurDB.TabIndex = 0
        Me.Label43.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label43.AutoSize = True
        Me.Label43.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label43.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label43.Location = New System.Drawing.Point(28, 26)
        Me.Label43.Name = "Label43"
        Me.Label43.Size = New System.Drawing.Size(434, 15)
        Me.Label43.TabIndex = 1
        Me.Label43.Text = "Dateipfad zur Datenbank dieses Betriebtagebuchs bzw. der Anlage"
        Me.Button13.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Button13.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button13.Image = CType(resources.GetObject("Button13.Image"), System.Drawing.Image)
        Me.Button13.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Button13.Location = New System.Drawing.Point(863, 40)
        Me.Button13.Name = "Button13"
        Me.Button13.Size = New System.Drawing.Size(129, 27)
        Me.Button13.TabIndex = 12
        Me.Button13.Text = "Pfad zur Datenbank"
        Me.Button13.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ToolTip1.SetToolTip(Me.Button13, "Pfad zur Datenbank auswählen")
        Me.Button13.UseVisualStyleBackColor = True
        Me.GroupBox12.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox12.BackColor = System.Drawing.Color.WhiteSmoke
        Me.GroupBox12.Controls.Add(Me.Button26)
        Me.GroupBox12.Controls.Add(Me.Label35)
        Me.GroupBox12.Controls.Add(Me.Button14)
        Me.GroupBox12.Controls.Add(Me.Label48)
        Me.GroupBox12.Controls.Add(Me.Label58)
        Me.GroupBox12.Controls.Add(Me.Button17)
        Me.GroupBox12.Controls.Add(Me.Label47)
        Me.GroupBox12.Controls.Add(Me.Button16)
        Me.GroupBox12.Controls.Add(Me.ComboBox8)
        Me.GroupBox12.Controls.Add(Me.Label46)
        Me.GroupBox12.Controls.Add(Me.txtLizenzNr)
        Me.GroupBox12.Controls.Add(Me.Label45)
        Me.GroupBox12.Controls.Add(Me.Label44)
        Me.GroupBox12.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox12.ForeColor = System.Drawing.SystemColors.ControlText
        Me.GroupBox12.Location = New System.Drawing.Point(1, 74)
        Me.GroupBox12.Name = "GroupBox12"
        Me.GroupBox12.Size = New System.Drawing.Size(1000, 223)
        Me.GroupBox12.TabIndex = 10
        Me.GroupBox12.TabStop = False
        Me.GroupBox12.Text = "Lizenzierung"
        Me.Button26.Cursor = System.Windows.Forms.Cursors.Hand
        Me.Button26.Location = New System.Drawing.Point(460, 35)
        Me.Button26.Name = "Button26"
        Me.Button26.Size = New System.Drawing.Size(14, 17)
        Me.Button26.TabIndex = 45
        Me.Button26.Text = "..."
        Me.ToolTip1.SetToolTip(Me.Button26, "Seriennummer kopieren")
        Me.Button26.UseVisualStyleBackColor = True
        Me.Label35.AutoSize = True
        Me.Label35.BackColor = System.Drawing.Color.PaleTurquoise
        Me.Label35.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label35.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label35.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label35.Location = New System.Drawing.Point(490, 13)
        Me.Label35.Name = "Label35"
        Me.Label35.Padding = New System.Windows.Forms.Padding(2)
        Me.Label35.Size = New System.Drawing.Size(315, 51)
        Me.Label35.TabIndex = 44
        Me.Label35.Text = "Bitte übermitteln Sie diese Seriennummer an die GARRAVAN  " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "EMail: info@vertrieb.example  oder  T" & _
            "el: 01234 567-890" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Sie erhalten dann umgehend Ihre Freischaltnummer."
        Me.Button14.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button14.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Button14.Image = CType(resources.GetObject("Button14.Image"), System.Drawing.Image)
        Me.Button14.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.Button14.Location = New System.Drawing.Point(15, 170)
        Me.Button14.Name = "Button14"
        Me.Button14.Size = New System.Drawing.Size(215, 43)
        Me.Button14.TabIndex = 10
        Me.Button14.Text = "3. Lizenz aktivieren"
        Me.Button14.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.Button14.UseVisualStyleBackColor = True
        Me.Label48.BackColor = System.Drawing.Color.PaleTurquoise
        Me.Label48.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label48.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label48.ForeColor = System.Drawing.Color.Blue
        Me.Label48.Location = New System.Drawing.Point(203, 25)
        Me.Label48.Name = "Label48"
        Me.Label48.Padding = New System.Windows.Forms.Padding(1)
        Me.Label48.Size = New System.Drawing.Size(279, 35)
        Me.Label48.TabIndex = 14
        Me.Label48.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.Label58.AutoSize = True
        Me.Label58.BackColor = System.Drawing.Color.Transparent
        Me.Label58.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label58.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label58.Location = New System.Drawing.Point(436, 80)
        Me.Label58.Name = "Label58"
        Me.Label58.Padding = New System.Windows.Forms.Padding(2)
        Me.Label58.Size = New System.Drawing.Size(520, 94)
        Me.Label58.TabIndex = 43
        Me.Label58.Text = resources.GetString("Label58.Text")
        Me.Button17.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button17.Image = CType(resources.GetObject("Button17.Image"), System.Drawing.Image)
        Me.Button17.Location = New System.Drawing.Point(378, 78)
        Me.Button17.Name = "Button17"
        Me.Button17.Size = New System.Drawing.Size(38, 46)
        Me.Button17.TabIndex = 41
        Me.Button17.Text = "  "
        Me.ToolTip1.SetToolTip(Me.Button17, "Betriebstagebuch Lizenz löschen")
        Me.Button17.UseVisualStyleBackColor = True
        Me.Label47.AutoSize = True
        Me.Label47.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label47.ForeColor = System.Drawing.Color.Blue
        Me.Label47.Location = New System.Drawing.Point(16, 26)
        Me.Label47.Name = "Label47"
        Me.Label47.Size = New System.Drawing.Size(162, 20)
        Me.Label47.TabIndex = 13
        Me.Label47.Text = "Ihre Seriennummer"
        Me.Button16.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button16.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Button16.Image = CType(resources.GetObject("Button16.Image"), System.Drawing.Image)
        Me.Button16.Location = New System.Drawing.Point(338, 78)
        Me.Button16.Name = "Button16"
        Me.Button16.Size = New System.Drawing.Size(40, 46)
        Me.Button16.TabIndex = 39
        Me.Button16.Text = "Neu"
        Me.Button16.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.ToolTip1.SetToolTip(Me.Button16, "Neue Lizenz für ein Betriebstagebuch hinzufügen")
        Me.Button16.UseVisualStyleBackColor = True
        Me.ComboBox8.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBox8.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ComboBox8.FormattingEnabled = True
        Me.ComboBox8.Location = New System.Drawing.Point(15, 98)
        Me.ComboBox8.Name = "ComboBox8"
        Me.ComboBox8.Size = New System.Drawing.Size(318, 24)
        Me.ComboBox8.TabIndex = 11
        Me.Label46.AutoSize = True
        Me.Label46.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label46.ForeColor = System.Drawing.Color.Blue
        Me.Label46.Location = New System.Drawing.Point(17, 46)
        Me.Label46.Name = "Label46"
        Me.Label46.Size = New System.Drawing.Size(182, 15)
        Me.Label46.TabIndex = 8
        Me.Label46.Text = "(Gültig nur für diesen Computer)"
        Me.txtLizenzNr.BackColor = System.Drawing.SystemColors.Window
        Me.txtLizenzNr.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtLizenzNr.Location = New System.Drawing.Point(15, 143)
        Me.txtLizenzNr.Name = "txtLizenzNr"
        Me.txtLizenzNr.Size = New System.Drawing.Size(404, 22)
        Me.txtLizenzNr.TabIndex = 7
        Me.Label45.AutoSize = True
        Me.Label45.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label45.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label45.Location = New System.Drawing.Point(15, 127)
        Me.Label45.Name = "Label45"
        Me.Label45.Size = New System.Drawing.Size(378, 15)
        Me.Label45.TabIndex = 6
        Me.Label45.Text = "2. Freischaltnummer für dieses Betriebstagebuch (Lizenz)"
        Me.Label44.AutoSize = True
        Me.Label44.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label44.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label44.Location = New System.Drawing.Point(15, 81)
        Me.Label44.Name = "Label44"
        Me.Label44.Size = New System.Drawing.Size(317, 15)
        Me.Label44.TabIndex = 4
        Me.Label44.Text = "1. Name des Betriebstagebuchs bzw. der Anlage"
        Me.Panel1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Panel1.BackColor = System.Drawing.Color.White
        Me.Panel1.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Panel1.Controls.Add(Me.lbLizenzierungsQuelle)
        Me.Panel1.Controls.Add(Me.Label39)
        Me.Panel1.Controls.Add(Me.PictureBox2)
        Me.Panel1.Controls.Add(Me.lbLaufzeit)
        Me.Panel1.Controls.Add(Me.lbVersion)
        Me.Panel1.Location = New System.Drawing.Point(-1, -2)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(1003, 73)
        Me.Panel1.TabIndex = 17
        Me.lbLizenzierungsQuelle.AutoSize = True
        Me.lbLizenzierungsQuelle.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbLizenzierungsQuelle.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lbLizenzierungsQuelle.Location = New System.Drawing.Point(181, 47)
        Me.lbLizenzierungsQuelle.Name = "lbLizenzierungsQuelle"
        Me.lbLizenzierungsQuelle.Size = New System.Drawing.Size(214, 16)
        Me.lbLizenzierungsQuelle.TabIndex = 47
        Me.lbLizenzierungsQuelle.Text = "Lizenzdatei:  Keine (Standard)"
        Me.Label39.AutoSize = True
        Me.Label39.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label39.ForeColor = System.Drawing.Color.Blue
        Me.Label39.Location = New System.Drawing.Point(65, 12)
        Me.Label39.Name = "Label39"
        Me.Label39.Size = New System.Drawing.Size(70, 24)
        Me.Label39.TabIndex = 46
        Me.Label39.Text = "Lizenz"
        Me.PictureBox2.Image = CType(resources.GetObject("PictureBox2.Image"), System.Drawing.Image)
        Me.PictureBox2.Location = New System.Drawing.Point(24, 12)
        Me.PictureBox2.Name = "PictureBox2"
        Me.PictureBox2.Size = New System.Drawing.Size(32, 32)
        Me.PictureBox2.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PictureBox2.TabIndex = 45
        Me.PictureBox2.TabStop = False
        Me.lbLaufzeit.AutoSize = True
        Me.lbLaufzeit.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbLaufzeit.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lbLaufzeit.Location = New System.Drawing.Point(181, 27)
        Me.lbLaufzeit.Name = "lbLaufzeit"
        Me.lbLaufzeit.Size = New System.Drawing.Size(69, 16)
        Me.lbLaufzeit.TabIndex = 17
        Me.lbLaufzeit.Text = "Laufzeit: "
        Me.lbVersion.AutoSize = True
        Me.lbVersion.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbVersion.ForeColor = System.Drawing.Color.Black
        Me.lbVersion.Location = New System.Drawing.Point(180, 5)
        Me.lbVersion.Name = "lbVersion"
        Me.lbVersion.Size = New System.Drawing.Size(80, 20)
        Me.lbVersion.TabIndex = 16
        Me.lbVersion.Text = "Version: "
        Me.lbWarnHinweis.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.lbWarnHinweis.AutoSize = True
        Me.lbWarnHinweis.ForeColor = System.Drawing.Color.Blue
        Me.lbWarnHinweis.Location = New System.Drawing.Point(8, 542)
        Me.lbWarnHinweis.Name = "lbWarnHinweis"
        Me.lbWarnHinweis.Size = New System.Drawing.Size(620, 15)
        Me.lbWarnHinweis.TabIndex = 18
        Me.lbWarnHinweis.Text = "Bitte warten. Dieser Vorgang kann, je nach Datenbankgröße oder Rechenleistung lan" & _
            "ge dauern."
        Me.lbWarnHinweis.Visible = False
        Me.TabPagePflegeNr.BackColor = System.Drawing.Color.WhiteSmoke
        Me.TabPagePflegeNr.Controls.Add(Me.Button32)
        Me.TabPagePflegeNr.Controls.Add(Me.btPflegeNrFreischalten)
        Me.TabPagePflegeNr.Controls.Add(Me.lbStatusOK)
        Me.TabPagePflegeNr.Controls.Add(Me.Label126)
        Me.TabPagePflegeNr.Controls.Add(Me.lbPflegeStatus)
        Me.TabPagePflegeNr.Controls.Add(Me.lbStatusAbgelaufen)
        Me.TabPagePflegeNr.Controls.Add(Me.txPW)
        Me.TabPagePflegeNr.Controls.Add(Me.lbPflegenummer)
        Me.TabPagePflegeNr.Controls.Add(Me.lbInfoPflege)
        Me.TabPagePflegeNr.Controls.Add(Me.Label123)
        Me.TabPagePflegeNr.Controls.Add(Me.Label125)
        Me.TabPagePflegeNr.ImageIndex = 0
        Me.TabPagePflegeNr.Location = New System.Drawing.Point(4, 29)
        Me.TabPagePflegeNr.Name = "TabPagePflegeNr"
        Me.TabPagePflegeNr.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPagePflegeNr.Size = New System.Drawing.Size(1001, 564)
        Me.TabPagePflegeNr.TabIndex = 1
        Me.TabPagePflegeNr.Text = "Pflege-Nr."
        Me.Button32.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button32.Location = New System.Drawing.Point(629, 55)
        Me.Button32.Name = "Button32"
        Me.Button32.Size = New System.Drawing.Size(140, 48)
        Me.Button32.TabIndex = 67
        Me.Button32.Text = "Pflegevertrag" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "(PDF-Dokument)"
        Me.Button32.UseVisualStyleBackColor = True
        Me.btPflegeNrFreischalten.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btPflegeNrFreischalten.Image = CType(resources.GetObject("btPflegeNrFreischalten.Image"), System.Drawing.Image)
        Me.btPflegeNrFreischalten.Location = New System.Drawing.Point(352, 301)
        Me.btPflegeNrFreischalten.Name = "btPflegeNrFreischalten"
        Me.btPflegeNrFreischalten.Size = New System.Drawing.Size(71, 27)
        Me.btPflegeNrFreischalten.TabIndex = 66
        Me.btPflegeNrFreischalten.Text = "&OK"
        Me.btPflegeNrFreischalten.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btPflegeNrFreischalten.UseVisualStyleBackColor = True
        Me.lbStatusOK.AutoSize = True
        Me.lbStatusOK.BackColor = System.Drawing.Color.WhiteSmoke
        Me.lbStatusOK.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbStatusOK.Location = New System.Drawing.Point(118, 87)
        Me.lbStatusOK.Name = "lbStatusOK"
        Me.lbStatusOK.Size = New System.Drawing.Size(55, 16)
        Me.lbStatusOK.TabIndex = 57
        Me.lbStatusOK.Text = "Aktuell"
        Me.lbStatusOK.Visible = False
        Me.Label126.AutoSize = True
        Me.Label126.BackColor = System.Drawing.Color.WhiteSmoke
        Me.Label126.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label126.Location = New System.Drawing.Point(57, 288)
        Me.Label126.Name = "Label126"
        Me.Label126.Size = New System.Drawing.Size(130, 15)
        Me.Label126.TabIndex = 65
        Me.Label126.Text = "Ihre Pflegenummer"
        Me.lbPflegeStatus.AutoSize = True
        Me.lbPflegeStatus.BackColor = System.Drawing.Color.WhiteSmoke
        Me.lbPflegeStatus.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbPflegeStatus.Location = New System.Drawing.Point(53, 87)
        Me.lbPflegeStatus.Name = "lbPflegeStatus"
        Me.lbPflegeStatus.Size = New System.Drawing.Size(59, 16)
        Me.lbPflegeStatus.TabIndex = 55
        Me.lbPflegeStatus.Text = "Status: "
        Me.lbStatusAbgelaufen.AutoSize = True
        Me.lbStatusAbgelaufen.BackColor = System.Drawing.Color.WhiteSmoke
        Me.lbStatusAbgelaufen.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbStatusAbgelaufen.ForeColor = System.Drawing.Color.Red
        Me.lbStatusAbgelaufen.Location = New System.Drawing.Point(136, 87)
        Me.lbStatusAbgelaufen.Name = "lbStatusAbgelaufen"
        Me.lbStatusAbgelaufen.Size = New System.Drawing.Size(87, 16)
        Me.lbStatusAbgelaufen.TabIndex = 58
        Me.lbStatusAbgelaufen.Text = "Abgelaufen"
        Me.lbStatusAbgelaufen.Visible = False
        Me.txPW.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txPW.Location = New System.Drawing.Point(59, 306)
        Me.txPW.Name = "txPW"
        Me.txPW.Size = New System.Drawing.Size(289, 21)
        Me.txPW.TabIndex = 63
        Me.lbPflegenummer.AutoSize = True
        Me.lbPflegenummer.BackColor = System.Drawing.Color.WhiteSmoke
        Me.lbPflegenummer.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbPflegenummer.Location = New System.Drawing.Point(53, 55)
        Me.lbPflegenummer.Name = "lbPflegenummer"
        Me.lbPflegenummer.Size = New System.Drawing.Size(252, 20)
        Me.lbPflegenummer.TabIndex = 54
        Me.lbPflegenummer.Text = "Ihre Programm Pflegenummer:"
        Me.lbInfoPflege.BackColor = System.Drawing.Color.WhiteSmoke
        Me.lbInfoPflege.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbInfoPflege.Location = New System.Drawing.Point(57, 119)
        Me.lbInfoPflege.Name = "lbInfoPflege"
        Me.lbInfoPflege.Size = New System.Drawing.Size(679, 143)
        Me.lbInfoPflege.TabIndex = 60
        Me.lbInfoPflege.Text = resources.GetString("lbInfoPflege.Text")
        Me.Label123.BackColor = System.Drawing.Color.Orange
        Me.Label123.Location = New System.Drawing.Point(31, 272)
        Me.Label123.Name = "Label123"
        Me.Label123.Size = New System.Drawing.Size(739, 4)
        Me.Label123.TabIndex = 62
        Me.Label125.BackColor = System.Drawing.Color.WhiteSmoke
        Me.Label125.Location = New System.Drawing.Point(28, 26)
        Me.Label125.Name = "Label125"
        Me.Label125.Size = New System.Drawing.Size(741, 330)
        Me.Label125.TabIndex = 59
        Me.TabLizenzBackup.BackColor = System.Drawing.Color.WhiteSmoke
        Me.TabLizenzBackup.Controls.Add(Me.btnLizenzBackupIniLöschen)
        Me.TabLizenzBackup.Controls.Add(Me.Label138)
        Me.TabLizenzBackup.Controls.Add(Me.btnLizenzBackupIniErstellen)
        Me.TabLizenzBackup.ImageIndex = 0
        Me.TabLizenzBackup.Location = New System.Drawing.Point(4, 29)
        Me.TabLizenzBackup.Name = "TabLizenzBackup"
        Me.TabLizenzBackup.Size = New System.Drawing.Size(1001, 564)
        Me.TabLizenzBackup.TabIndex = 2
        Me.TabLizenzBackup.Text = "Lizenz Backup"
        Me.btnLizenzBackupIniLöschen.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnLizenzBackupIniLöschen.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnLizenzBackupIniLöschen.Image = CType(resources.GetObject("btnLizenzBackupIniLöschen.Image"), System.Drawing.Image)
        Me.btnLizenzBackupIniLöschen.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnLizenzBackupIniLöschen.Location = New System.Drawing.Point(89, 116)
        Me.btnLizenzBackupIniLöschen.Name = "btnLizenzBackupIniLöschen"
        Me.btnLizenzBackupIniLöschen.Size = New System.Drawing.Size(155, 41)
        Me.btnLizenzBackupIniLöschen.TabIndex = 46
        Me.btnLizenzBackupIniLöschen.Text = "Lizenz Backup-Datei " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "löschen"
        Me.btnLizenzBackupIniLöschen.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnLizenzBackupIniLöschen.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btnLizenzBackupIniLöschen.UseVisualStyleBackColor = True
        Me.Label138.AutoSize = True
        Me.Label138.BackColor = System.Drawing.Color.Transparent
        Me.Label138.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label138.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label138.Location = New System.Drawing.Point(253, 40)
        Me.Label138.Name = "Label138"
        Me.Label138.Padding = New System.Windows.Forms.Padding(2)
        Me.Label138.Size = New System.Drawing.Size(491, 169)
        Me.Label138.TabIndex = 45
        Me.Label138.Text = resources.GetString("Label138.Text")
        Me.btnLizenzBackupIniErstellen.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnLizenzBackupIniErstellen.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnLizenzBackupIniErstellen.Image = CType(resources.GetObject("btnLizenzBackupIniErstellen.Image"), System.Drawing.Image)
        Me.btnLizenzBackupIniErstellen.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnLizenzBackupIniErstellen.Location = New System.Drawing.Point(19, 39)
        Me.btnLizenzBackupIniErstellen.Name = "btnLizenzBackupIniErstellen"
        Me.btnLizenzBackupIniErstellen.Size = New System.Drawing.Size(225, 69)
        Me.btnLizenzBackupIniErstellen.TabIndex = 11
        Me.btnLizenzBackupIniErstellen.Text = "Lizenz Backup-Datei " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "erstellen"
        Me.btnLizenzBackupIniErstellen.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnLizenzBackupIniErstellen.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btnLizenzBackupIniErstellen.UseVisualStyleBackColor = True
        Me.TabPage9.BackColor = System.Drawing.Color.White
        Me.TabPage9.Controls.Add(Me.Label145)
        Me.TabPage9.Controls.Add(Me.TabControl8)
        Me.TabPage9.Controls.Add(Me.Label131)
        Me.TabPage9.Controls.Add(Me.Label130)
        Me.TabPage9.ImageIndex = 6
        Me.TabPage9.Location = New System.Drawing.Point(4, 29)
        Me.TabPage9.Name = "TabPage9"
        Me.TabPage9.Size = New System.Drawing.Size(1001, 564)
        Me.TabPage9.TabIndex = 3
        Me.TabPage9.Text = "Lizenz-Umzug auf einen neuen PC"
        Me.Label145.AutoSize = True
        Me.Label145.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label145.ForeColor = System.Drawing.Color.Blue
        Me.Label145.Location = New System.Drawing.Point(41, 31)
        Me.Label145.Name = "Label145"
        Me.Label145.Size = New System.Drawing.Size(499, 16)
        Me.Label145.TabIndex = 28
        Me.Label145.Text = "Hinweis: Auf beiden Computern (alt und neu) muss mind. Version V25 installiert se" & _
            "in." & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10)
        Me.TabControl8.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TabControl8.Appearance = System.Windows.Forms.TabAppearance.FlatButtons
        Me.TabControl8.Controls.Add(Me.UmzugVorbereiten)
        Me.TabControl8.Controls.Add(Me.UmzugÜbernahme)
        Me.TabControl8.ImageList = Me.ImageList1
        Me.TabControl8.ItemSize = New System.Drawing.Size(225, 28)
        Me.TabControl8.Location = New System.Drawing.Point(-1, 215)
        Me.TabControl8.Name = "TabControl8"
        Me.TabControl8.Padding = New System.Drawing.Point(24, 3)
        Me.TabControl8.SelectedIndex = 0
        Me.TabControl8.Size = New System.Drawing.Size(1008, 347)
        Me.TabControl8.TabIndex = 26
        Me.UmzugVorbereiten.BackColor = System.Drawing.Color.WhiteSmoke
        Me.UmzugVorbereiten.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.UmzugVorbereiten.Controls.Add(Me.Label147)
        Me.UmzugVorbereiten.Controls.Add(Me.btNeuinstallation)
        Me.UmzugVorbereiten.Controls.Add(Me.Label146)
        Me.UmzugVorbereiten.ImageIndex = 6
        Me.UmzugVorbereiten.Location = New System.Drawing.Point(4, 32)
        Me.UmzugVorbereiten.Name = "UmzugVorbereiten"
        Me.UmzugVorbereiten.Padding = New System.Windows.Forms.Padding(3)
        Me.UmzugVorbereiten.Size = New System.Drawing.Size(1000, 311)
        Me.UmzugVorbereiten.TabIndex = 0
        Me.UmzugVorbereiten.Text = "1. Lizenz-Umzug vorbereiten (vom alten PC)"
        Me.Label147.AutoSize = True
        Me.Label147.BackColor = System.Drawing.Color.Transparent
        Me.Label147.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label147.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label147.Location = New System.Drawing.Point(17, 12)
        Me.Label147.Name = "Label147"
        Me.Label147.Padding = New System.Windows.Forms.Padding(2)
        Me.Label147.Size = New System.Drawing.Size(214, 20)
        Me.Label147.TabIndex = 51
        Me.Label147.Text = "1. Lizenz - Umzug vorbereiten"
        Me.btNeuinstallation.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btNeuinstallation.Image = CType(resources.GetObject("btNeuinstallation.Image"), System.Drawing.Image)
        Me.btNeuinstallation.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.btNeuinstallation.Location = New System.Drawing.Point(41, 164)
        Me.btNeuinstallation.Name = "btNeuinstallation"
        Me.btNeuinstallation.Padding = New System.Windows.Forms.Padding(1, 6, 1, 1)
        Me.btNeuinstallation.Size = New System.Drawing.Size(176, 67)
        Me.btNeuinstallation.TabIndex = 27
        Me.btNeuinstallation.Text = "Umzug vorbereiten"
        Me.btNeuinstallation.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.ToolTip1.SetToolTip(Me.btNeuinstallation, "Umzugsprozess wird gestartet")
        Me.btNeuinstallation.UseVisualStyleBackColor = True
        Me.Label146.AutoSize = True
        Me.Label146.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label146.Location = New System.Drawing.Point(38, 35)
        Me.Label146.Name = "Label146"
        Me.Label146.Size = New System.Drawing.Size(742, 112)
        Me.Label146.TabIndex = 25
        Me.Label146.Text = resources.GetString("Label146.Text")
        Me.UmzugÜbernahme.BackColor = System.Drawing.Color.WhiteSmoke
        Me.UmzugÜbernahme.Controls.Add(Me.btnUmzugAbschließen)
        Me.UmzugÜbernahme.Controls.Add(Me.btnPfadZurDatenbankUmzug)
        Me.UmzugÜbernahme.Controls.Add(Me.txtPfadZurDBUmzug)
        Me.UmzugÜbernahme.Controls.Add(Me.Label129)
        Me.UmzugÜbernahme.Controls.Add(Me.Label144)
        Me.UmzugÜbernahme.Controls.Add(Me.Label143)
        Me.UmzugÜbernahme.ImageIndex = 6
        Me.UmzugÜbernahme.Location = New System.Drawing.Point(4, 32)
        Me.UmzugÜbernahme.Name = "UmzugÜbernahme"
        Me.UmzugÜbernahme.Padding = New System.Windows.Forms.Padding(3)
        Me.UmzugÜbernahme.Size = New System.Drawing.Size(1000, 311)
        Me.UmzugÜbernahme.TabIndex = 1
        Me.UmzugÜbernahme.Text = "2. Lizenzübergabe (auf neuen PC)"
        Me.btnUmzugAbschließen.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnUmzugAbschließen.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnUmzugAbschließen.Image = CType(resources.GetObject("btnUmzugAbschließen.Image"), System.Drawing.Image)
        Me.btnUmzugAbschließen.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnUmzugAbschließen.Location = New System.Drawing.Point(29, 179)
        Me.btnUmzugAbschließen.Name = "btnUmzugAbschließen"
        Me.btnUmzugAbschließen.Size = New System.Drawing.Size(239, 55)
        Me.btnUmzugAbschließen.TabIndex = 55
        Me.btnUmzugAbschließen.Text = "Lizenz- Umzug fertigstellen"
        Me.btnUmzugAbschließen.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnUmzugAbschließen.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.ToolTip1.SetToolTip(Me.btnUmzugAbschließen, "Umzug auf neuen PC fertigstellen")
        Me.btnUmzugAbschließen.UseVisualStyleBackColor = True
        Me.btnPfadZurDatenbankUmzug.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnPfadZurDatenbankUmzug.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnPfadZurDatenbankUmzug.Image = CType(resources.GetObject("btnPfadZurDatenbankUmzug.Image"), System.Drawing.Image)
        Me.btnPfadZurDatenbankUmzug.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnPfadZurDatenbankUmzug.Location = New System.Drawing.Point(866, 150)
        Me.btnPfadZurDatenbankUmzug.Name = "btnPfadZurDatenbankUmzug"
        Me.btnPfadZurDatenbankUmzug.Size = New System.Drawing.Size(129, 27)
        Me.btnPfadZurDatenbankUmzug.TabIndex = 54
        Me.btnPfadZurDatenbankUmzug.Text = "Pfad zur Datenbank"
        Me.btnPfadZurDatenbankUmzug.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ToolTip1.SetToolTip(Me.btnPfadZurDatenbankUmzug, "Pfad zur Datenbank auswählen")
        Me.btnPfadZurDatenbankUmzug.UseVisualStyleBackColor = True
        Me.txtPfadZurDBUmzug.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtPfadZurDBUmzug.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtPfadZurDBUmzug.Location = New System.Drawing.Point(20, 152)
        Me.txtPfadZurDBUmzug.Name = "txtPfadZurDBUmzug"
        Me.txtPfadZurDBUmzug.Size = New System.Drawing.Size(838, 21)
        Me.txtPfadZurDBUmzug.TabIndex = 53
        Me.Label129.AutoSize = True
        Me.Label129.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label129.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label129.Location = New System.Drawing.Point(17, 134)
        Me.Label129.Name = "Label129"
        Me.Label129.Size = New System.Drawing.Size(415, 15)
        Me.Label129.TabIndex = 52
        Me.Label129.Text = "Dateipfad zur Datenbank des Betriebtagebuchs bzw. der Anlage"
        Me.Label144.AutoSize = True
        Me.Label144.BackColor = System.Drawing.Color.Transparent
        Me.Label144.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label144.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label144.Location = New System.Drawing.Point(17, 12)
        Me.Label144.Name = "Label144"
        Me.Label144.Padding = New System.Windows.Forms.Padding(2)
        Me.Label144.Size = New System.Drawing.Size(465, 20)
        Me.Label144.TabIndex = 50
        Me.Label144.Text = "2. Lizenz und Daten vom alten PC auf diesen Computer übertragen"
        Me.Label143.AutoSize = True
        Me.Label143.BackColor = System.Drawing.Color.Transparent
        Me.Label143.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label143.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label143.Location = New System.Drawing.Point(38, 35)
        Me.Label143.Name = "Label143"
        Me.Label143.Padding = New System.Windows.Forms.Padding(2)
        Me.Label143.Size = New System.Drawing.Size(754, 68)
        Me.Label143.TabIndex = 49
        Me.Label143.Text = resources.GetString("Label143.Text")
        Me.Label131.AutoSize = True
        Me.Label131.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label131.Location = New System.Drawing.Point(41, 50)
        Me.Label131.Name = "Label131"
        Me.Label131.Size = New System.Drawing.Size(696, 144)
        Me.Label131.TabIndex = 24
        Me.Label131.Text = resources.GetString("Label131.Text")
        Me.Label130.AutoSize = True
        Me.Label130.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label130.Location = New System.Drawing.Point(20, 11)
        Me.Label130.Name = "Label130"
        Me.Label130.Size = New System.Drawing.Size(388, 18)
        Me.Label130.TabIndex = 23
        Me.Label130.Text = "Umzug des Betriebstagebuchs auf einen neuen PC"
        Me.Label127.AutoSize = True
        Me.Label127.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label127.Location = New System.Drawing.Point(1267, 67)
        Me.Label127.Name = "Label127"
        Me.Label127.Size = New System.Drawing.Size(0, 16)
        Me.Label127.TabIndex = 27
        TabPage3.BackColor = System.Drawing.Color.WhiteSmoke
        TabPage3.Controls.Add(Me.txBackupOrdner)
        TabPage3.Controls.Add(Me.Button29)
        TabPage3.Controls.Add(Me.Button28)
        TabPage3.Controls.Add(Me.Button34)
        TabPage3.Controls.Add(Me.Label136)
        TabPage3.Controls.Add(Me.Label37)
        TabPage3.Controls.Add(Me.Button21)
        TabPage3.Controls.Add(Me.Label135)
        TabPage3.Controls.Add(Me.Button27)
        TabPage3.Controls.Add(Me.Label5)
        TabPage3.Controls.Add(Me.GroupBox28)
        TabPage3.Controls.Add(Me.Label62)
        TabPage3.Controls.Add(Me.Button23)
        TabPage3.Controls.Add(Me.Label61)
        TabPage3.Controls.Add(Me.Button11)
        TabPage3.Controls.Add(Me.Label60)
        TabPage3.Controls.Add(Me.btDBreparieren)
        TabPage3.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        TabPage3.Location = New System.Drawing.Point(4, 29)
        TabPage3.Name = "TabPage3"
        TabPage3.Padding = New System.Windows.Forms.Padding(3)
        TabPage3.Size = New System.Drawing.Size(1009, 610)
        TabPage3.TabIndex = 5
        TabPage3.Text = "Datenbank Service"
        Me.ToolTip1.SetToolTip(TabPage3, "Öffnet der Dateiexplorer zur aktuellen Datenbank")
        Me.txBackupOrdner.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txBackupOrdner.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txBackupOrdner.Location = New System.Drawing.Point(229, 363)
        Me.txBackupOrdner.Name = "txBackupOrdner"
        Me.txBackupOrdner.Size = New System.Drawing.Size(658, 21)
        Me.txBackupOrdner.TabIndex = 13
        Me.ToolTip1.SetToolTip(Me.txBackupOrdner, "" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10))
        Me.Button29.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button29.ForeColor = System.Drawing.Color.Blue
        Me.Button29.Location = New System.Drawing.Point(813, 331)
        Me.Button29.Name = "Button29"
        Me.Button29.Size = New System.Drawing.Size(68, 27)
        Me.Button29.TabIndex = 16
        Me.Button29.Text = "Tipp !"
        Me.Button29.UseVisualStyleBackColor = True
        Me.Button28.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Button28.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button28.Image = CType(resources.GetObject("Button28.Image"), System.Drawing.Image)
        Me.Button28.Location = New System.Drawing.Point(889, 360)
        Me.Button28.Name = "Button28"
        Me.Button28.Size = New System.Drawing.Size(37, 25)
        Me.Button28.TabIndex = 15
        Me.ToolTip1.SetToolTip(Me.Button28, "Sicherungsordner (Pfad) auswählen")
        Me.Button28.UseVisualStyleBackColor = True
        Me.Button34.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button34.Location = New System.Drawing.Point(21, 181)
        Me.Button34.Name = "Button34"
        Me.Button34.Size = New System.Drawing.Size(193, 45)
        Me.Button34.TabIndex = 19
        Me.Button34.Text = "Pfad zur Datenbank"
        Me.Button34.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ToolTip1.SetToolTip(Me.Button34, "Öffnet der Dateiexplorer zur aktuellen Datenbank" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10))
        Me.Button34.UseVisualStyleBackColor = True
        Me.Label136.AutoSize = True
        Me.Label136.BackColor = System.Drawing.Color.Transparent
        Me.Label136.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label136.Location = New System.Drawing.Point(227, 191)
        Me.Label136.Name = "Label136"
        Me.Label136.Size = New System.Drawing.Size(256, 15)
        Me.Label136.TabIndex = 20
        Me.Label136.Text = "Öffnet den Datenbankordner im Dateiexplorer" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10)
        Me.Label37.AutoSize = True
        Me.Label37.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label37.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label37.Location = New System.Drawing.Point(227, 328)
        Me.Label37.Name = "Label37"
        Me.Label37.Size = New System.Drawing.Size(532, 30)
        Me.Label37.TabIndex = 14
        Me.Label37.Text = "Alternativ geben Sie hier den Dateipfad zum gewünschten Backup-Ordner ein." & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Die Eingabezeile leer" & _
            " lassen wenn autom. der Standard-Ordner [Backup] verwendet werden soll."
        Me.Button21.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button21.Location = New System.Drawing.Point(21, 234)
        Me.Button21.Name = "Button21"
        Me.Button21.Size = New System.Drawing.Size(193, 45)
        Me.Button21.TabIndex = 17
        Me.Button21.Text = "Pfad zum Betriebstagebuch"
        Me.Button21.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ToolTip1.SetToolTip(Me.Button21, "Öffnet den Arbeitsordner des Betriebstagebuchs" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10))
        Me.Button21.UseVisualStyleBackColor = True
        Me.Label135.AutoSize = True
        Me.Label135.BackColor = System.Drawing.Color.Transparent
        Me.Label135.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label135.Location = New System.Drawing.Point(227, 244)
        Me.Label135.Name = "Label135"
        Me.Label135.Size = New System.Drawing.Size(387, 15)
        Me.Label135.TabIndex = 18
        Me.Label135.Text = "Öffnet den Programmordner bzw. Installationsordner im Dateiexplorer"
        Me.Button27.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button27.Location = New System.Drawing.Point(21, 289)
    End Sub

End Class
