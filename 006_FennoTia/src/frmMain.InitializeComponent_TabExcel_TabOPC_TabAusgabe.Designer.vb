Partial Class frmMain
    Inherits System.Windows.Forms.Form

    'Hinweis: Die folgende Prozedur ist für den Windows Form-Designer erforderlich.
    'Das Bearbeiten ist mit dem Windows Form-Designer möglich.
    'Das Bearbeiten mit dem Code-Editor ist nicht möglich.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponentPart3()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmMain))
        '
        'Label25
        '
        Me.Label25.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label25.BackColor = System.Drawing.Color.DimGray
        Me.Label25.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label25.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Label25.Location = New System.Drawing.Point(3, 3)
        Me.Label25.Name = "Label25"
        Me.Label25.Size = New System.Drawing.Size(788, 20)
        Me.Label25.TabIndex = 37
        Me.Label25.Text = "Parameter: "
        Me.Label25.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'TabExcel
        '
        Me.TabExcel.BackColor = System.Drawing.SystemColors.Control
        Me.TabExcel.Controls.Add(Me.GroupBox8)
        Me.TabExcel.Controls.Add(Me.GroupBox9)
        Me.TabExcel.Controls.Add(Me.txtQuellpfad_XLS)
        Me.TabExcel.Controls.Add(Me.Label49)
        Me.TabExcel.Controls.Add(Me.Button7)
        Me.TabExcel.Controls.Add(Me.Label41)
        Me.TabExcel.Controls.Add(Me.CBZielXLS)
        Me.TabExcel.Controls.Add(Me.Label42)
        Me.TabExcel.Controls.Add(Me.CBTypXLS)
        Me.TabExcel.Controls.Add(Me.Label26)
        Me.TabExcel.ImageIndex = 2
        Me.TabExcel.Location = New System.Drawing.Point(4, 24)
        Me.TabExcel.Name = "TabExcel"
        Me.TabExcel.Padding = New System.Windows.Forms.Padding(3)
        Me.TabExcel.Size = New System.Drawing.Size(751, 466)
        Me.TabExcel.TabIndex = 2
        Me.TabExcel.Text = "Excel"
        '
        'GroupBox8
        '
        Me.GroupBox8.Controls.Add(Me.lblErmittelterWertXLS)
        Me.GroupBox8.Controls.Add(Me.Label54)
        Me.GroupBox8.Controls.Add(Me.Button8)
        Me.GroupBox8.Controls.Add(Me.DateTimePickerXLS)
        Me.GroupBox8.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox8.Location = New System.Drawing.Point(10, 263)
        Me.GroupBox8.Name = "GroupBox8"
        Me.GroupBox8.Size = New System.Drawing.Size(533, 56)
        Me.GroupBox8.TabIndex = 49
        Me.GroupBox8.TabStop = False
        Me.GroupBox8.Text = "Funktion testen"
        '
        'lblErmittelterWertXLS
        '
        Me.lblErmittelterWertXLS.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblErmittelterWertXLS.Location = New System.Drawing.Point(396, 22)
        Me.lblErmittelterWertXLS.Name = "lblErmittelterWertXLS"
        Me.lblErmittelterWertXLS.Size = New System.Drawing.Size(129, 19)
        Me.lblErmittelterWertXLS.TabIndex = 26
        Me.lblErmittelterWertXLS.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label54
        '
        Me.Label54.AutoSize = True
        Me.Label54.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label54.Location = New System.Drawing.Point(295, 24)
        Me.Label54.Name = "Label54"
        Me.Label54.Size = New System.Drawing.Size(101, 15)
        Me.Label54.TabIndex = 23
        Me.Label54.Text = "Ermittelter Wert ="
        '
        'Button8
        '
        Me.Button8.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button8.Location = New System.Drawing.Point(220, 19)
        Me.Button8.Name = "Button8"
        Me.Button8.Size = New System.Drawing.Size(42, 23)
        Me.Button8.TabIndex = 25
        Me.Button8.Text = "Test"
        Me.Button8.UseVisualStyleBackColor = True
        '
        'DateTimePickerXLS
        '
        Me.DateTimePickerXLS.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.DateTimePickerXLS.Location = New System.Drawing.Point(9, 20)
        Me.DateTimePickerXLS.Name = "DateTimePickerXLS"
        Me.DateTimePickerXLS.Size = New System.Drawing.Size(208, 21)
        Me.DateTimePickerXLS.TabIndex = 24
        '
        'GroupBox9
        '
        Me.GroupBox9.Controls.Add(Me.txtXLSdatumZelle)
        Me.GroupBox9.Controls.Add(Me.txtXLSparameterZelle)
        Me.GroupBox9.Controls.Add(Me.txtXLSdatumSpalte)
        Me.GroupBox9.Controls.Add(Me.txtXLSparameterSpalte)
        Me.GroupBox9.Controls.Add(Me.txtXLStabelle)
        Me.GroupBox9.Controls.Add(Me.Label56)
        Me.GroupBox9.Controls.Add(Me.Label57)
        Me.GroupBox9.Controls.Add(Me.Label58)
        Me.GroupBox9.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox9.Location = New System.Drawing.Point(10, 129)
        Me.GroupBox9.Name = "GroupBox9"
        Me.GroupBox9.Size = New System.Drawing.Size(533, 118)
        Me.GroupBox9.TabIndex = 48
        Me.GroupBox9.TabStop = False
        Me.GroupBox9.Text = "Position des gesuchten Wertes innerhalb der Exceldatei"
        '
        'txtXLSdatumZelle
        '
        Me.txtXLSdatumZelle.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtXLSdatumZelle.Location = New System.Drawing.Point(279, 82)
        Me.txtXLSdatumZelle.Name = "txtXLSdatumZelle"
        Me.txtXLSdatumZelle.Size = New System.Drawing.Size(59, 21)
        Me.txtXLSdatumZelle.TabIndex = 23
        Me.txtXLSdatumZelle.Visible = False
        '
        'txtXLSparameterZelle
        '
        Me.txtXLSparameterZelle.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtXLSparameterZelle.Location = New System.Drawing.Point(279, 56)
        Me.txtXLSparameterZelle.Name = "txtXLSparameterZelle"
        Me.txtXLSparameterZelle.Size = New System.Drawing.Size(59, 21)
        Me.txtXLSparameterZelle.TabIndex = 22
        Me.txtXLSparameterZelle.Visible = False
        '
        'txtXLSdatumSpalte
        '
        Me.txtXLSdatumSpalte.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtXLSdatumSpalte.Location = New System.Drawing.Point(219, 82)
        Me.txtXLSdatumSpalte.Name = "txtXLSdatumSpalte"
        Me.txtXLSdatumSpalte.Size = New System.Drawing.Size(59, 21)
        Me.txtXLSdatumSpalte.TabIndex = 3
        '
        'txtXLSparameterSpalte
        '
        Me.txtXLSparameterSpalte.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtXLSparameterSpalte.Location = New System.Drawing.Point(219, 56)
        Me.txtXLSparameterSpalte.Name = "txtXLSparameterSpalte"
        Me.txtXLSparameterSpalte.Size = New System.Drawing.Size(59, 21)
        Me.txtXLSparameterSpalte.TabIndex = 1
        '
        'txtXLStabelle
        '
        Me.txtXLStabelle.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtXLStabelle.Location = New System.Drawing.Point(219, 30)
        Me.txtXLStabelle.Name = "txtXLStabelle"
        Me.txtXLStabelle.Size = New System.Drawing.Size(179, 21)
        Me.txtXLStabelle.TabIndex = 0
        '
        'Label56
        '
        Me.Label56.AutoSize = True
        Me.Label56.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label56.Location = New System.Drawing.Point(10, 85)
        Me.Label56.Name = "Label56"
        Me.Label56.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label56.Size = New System.Drawing.Size(172, 15)
        Me.Label56.TabIndex = 21
        Me.Label56.Text = "SpaltenNr. vom Datum (z.B. 1)"
        Me.Label56.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label57
        '
        Me.Label57.AutoSize = True
        Me.Label57.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label57.Location = New System.Drawing.Point(10, 60)
        Me.Label57.Name = "Label57"
        Me.Label57.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label57.Size = New System.Drawing.Size(200, 15)
        Me.Label57.TabIndex = 19
        Me.Label57.Text = "SpaltenNr. vom Parameter (z.B. 11)"
        Me.Label57.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label58
        '
        Me.Label58.AutoSize = True
        Me.Label58.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label58.Location = New System.Drawing.Point(10, 35)
        Me.Label58.Name = "Label58"
        Me.Label58.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label58.Size = New System.Drawing.Size(132, 15)
        Me.Label58.TabIndex = 18
        Me.Label58.Text = "Name der Exceltabelle"
        Me.Label58.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtQuellpfad_XLS
        '
        Me.txtQuellpfad_XLS.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtQuellpfad_XLS.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtQuellpfad_XLS.Location = New System.Drawing.Point(5, 92)
        Me.txtQuellpfad_XLS.Name = "txtQuellpfad_XLS"
        Me.txtQuellpfad_XLS.Size = New System.Drawing.Size(693, 20)
        Me.txtQuellpfad_XLS.TabIndex = 45
        '
        'Label49
        '
        Me.Label49.AutoSize = True
        Me.Label49.Location = New System.Drawing.Point(7, 75)
        Me.Label49.Name = "Label49"
        Me.Label49.Size = New System.Drawing.Size(257, 15)
        Me.Label49.TabIndex = 47
        Me.Label49.Text = "Dateipfad zur MS-Excel(c) Datei   (*.xls, *.xlsx)"
        '
        'Button7
        '
        Me.Button7.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Button7.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button7.Image = CType(resources.GetObject("Button7.Image"), System.Drawing.Image)
        Me.Button7.Location = New System.Drawing.Point(704, 92)
        Me.Button7.Name = "Button7"
        Me.Button7.Size = New System.Drawing.Size(29, 25)
        Me.Button7.TabIndex = 46
        Me.Button7.UseVisualStyleBackColor = True
        '
        'Label41
        '
        Me.Label41.AutoSize = True
        Me.Label41.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label41.Location = New System.Drawing.Point(201, 41)
        Me.Label41.Name = "Label41"
        Me.Label41.Size = New System.Drawing.Size(31, 15)
        Me.Label41.TabIndex = 41
        Me.Label41.Text = "Ziel"
        '
        'CBZielXLS
        '
        Me.CBZielXLS.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CBZielXLS.FormattingEnabled = True
        Me.CBZielXLS.Location = New System.Drawing.Point(256, 38)
        Me.CBZielXLS.Name = "CBZielXLS"
        Me.CBZielXLS.Size = New System.Drawing.Size(163, 23)
        Me.CBZielXLS.TabIndex = 40
        '
        'Label42
        '
        Me.Label42.AutoSize = True
        Me.Label42.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label42.Location = New System.Drawing.Point(17, 41)
        Me.Label42.Name = "Label42"
        Me.Label42.Size = New System.Drawing.Size(29, 15)
        Me.Label42.TabIndex = 39
        Me.Label42.Text = "Typ"
        '
        'CBTypXLS
        '
        Me.CBTypXLS.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CBTypXLS.FormattingEnabled = True
        Me.CBTypXLS.Location = New System.Drawing.Point(55, 38)
        Me.CBTypXLS.Name = "CBTypXLS"
        Me.CBTypXLS.Size = New System.Drawing.Size(105, 23)
        Me.CBTypXLS.TabIndex = 38
        '
        'Label26
        '
        Me.Label26.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label26.BackColor = System.Drawing.Color.DimGray
        Me.Label26.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label26.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Label26.Location = New System.Drawing.Point(-1, 3)
        Me.Label26.Name = "Label26"
        Me.Label26.Size = New System.Drawing.Size(749, 20)
        Me.Label26.TabIndex = 37
        Me.Label26.Text = "Parameter: "
        Me.Label26.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'TabOPC
        '
        Me.TabOPC.BackColor = System.Drawing.SystemColors.Control
        Me.TabOPC.Controls.Add(Me.btInfoZeigen)
        Me.TabOPC.Controls.Add(Me.cbOPCFehler)
        Me.TabOPC.Controls.Add(Me.lbOPCFehler)
        Me.TabOPC.Controls.Add(Me.Label34)
        Me.TabOPC.Controls.Add(Me.propertyValueTextBox)
        Me.TabOPC.Controls.Add(Me.txtUpdateRate)
        Me.TabOPC.Controls.Add(Me.Label66)
        Me.TabOPC.Controls.Add(Me.butOpcInfo)
        Me.TabOPC.Controls.Add(Me.propertyIdMaskedTextBox)
        Me.TabOPC.Controls.Add(Me.btOPCItemDialog)
        Me.TabOPC.Controls.Add(Me.txtItemName)
        Me.TabOPC.Controls.Add(Me.btOPCServerDialog)
        Me.TabOPC.Controls.Add(Me.gbOPCneu)
        Me.TabOPC.Controls.Add(Me.txtServerName)
        Me.TabOPC.Controls.Add(Me.Label44)
        Me.TabOPC.Controls.Add(Me.CBZielOPC)
        Me.TabOPC.Controls.Add(Me.CBTypOPC)
        Me.TabOPC.Controls.Add(Me.GroupBox11)
        Me.TabOPC.Controls.Add(Me.Label35)
        Me.TabOPC.Controls.Add(Me.lbInfo)
        Me.TabOPC.Controls.Add(Me.txtTime)
        Me.TabOPC.Controls.Add(Me.Label33)
        Me.TabOPC.Controls.Add(Me.Label37)
        Me.TabOPC.Controls.Add(Me.GroupBox4)
        Me.TabOPC.Controls.Add(Me.txtAusgabeWert)
        Me.TabOPC.Controls.Add(Me.Label45)
        Me.TabOPC.Controls.Add(Me.Label32)
        Me.TabOPC.Controls.Add(Me.txtValue)
        Me.TabOPC.Controls.Add(Me.Label36)
        Me.TabOPC.Controls.Add(Me.Label14)
        Me.TabOPC.Controls.Add(Me.Label27)
        Me.TabOPC.Controls.Add(Me.Label51)
        Me.TabOPC.Controls.Add(Me.Button9)
        Me.TabOPC.Controls.Add(Me.Label38)
        Me.TabOPC.Controls.Add(Me.txtErfassteItem)
        Me.TabOPC.ImageIndex = 2
        Me.TabOPC.Location = New System.Drawing.Point(4, 24)
        Me.TabOPC.Name = "TabOPC"
        Me.TabOPC.Padding = New System.Windows.Forms.Padding(3)
        Me.TabOPC.Size = New System.Drawing.Size(751, 466)
        Me.TabOPC.TabIndex = 3
        Me.TabOPC.Text = "OPC"
        '
        'btInfoZeigen
        '
        Me.btInfoZeigen.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btInfoZeigen.Location = New System.Drawing.Point(634, 122)
        Me.btInfoZeigen.Name = "btInfoZeigen"
        Me.btInfoZeigen.Size = New System.Drawing.Size(110, 23)
        Me.btInfoZeigen.TabIndex = 86
        Me.btInfoZeigen.Text = "Info Zugriffspfad"
        Me.btInfoZeigen.UseVisualStyleBackColor = True
        '
        'cbOPCFehler
        '
        Me.cbOPCFehler.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cbOPCFehler.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbOPCFehler.FormattingEnabled = True
        Me.cbOPCFehler.Location = New System.Drawing.Point(379, 122)
        Me.cbOPCFehler.Name = "cbOPCFehler"
        Me.cbOPCFehler.Size = New System.Drawing.Size(248, 23)
        Me.cbOPCFehler.TabIndex = 84
        Me.ToolTip1.SetToolTip(Me.cbOPCFehler, "Für alle Elemente in dieser Liste " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "ist kein Serveradressraum definiert " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "oder exist" & _
                "iert nicht mehr im Serveradressraum " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "oder der Zugriff auf das Element ist gesperrt. " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10))
        Me.cbOPCFehler.Visible = False
        '
        'lbOPCFehler
        '
        Me.lbOPCFehler.AutoSize = True
        Me.lbOPCFehler.ForeColor = System.Drawing.Color.OrangeRed
        Me.lbOPCFehler.Location = New System.Drawing.Point(307, 125)
        Me.lbOPCFehler.Name = "lbOPCFehler"
        Me.lbOPCFehler.Size = New System.Drawing.Size(72, 15)
        Me.lbOPCFehler.TabIndex = 85
        Me.lbOPCFehler.Text = "Bitte prüfen:"
        Me.lbOPCFehler.Visible = False
        '
        'Label34
        '
        Me.Label34.AutoSize = True
        Me.Label34.BackColor = System.Drawing.Color.SkyBlue
        Me.Label34.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label34.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label34.Location = New System.Drawing.Point(330, 29)
        Me.Label34.Name = "Label34"
        Me.Label34.Padding = New System.Windows.Forms.Padding(4)
        Me.Label34.Size = New System.Drawing.Size(131, 25)
        Me.Label34.TabIndex = 41
        Me.Label34.Text = "OPC(DA)  -  OPC(UA)"
        '
        'propertyValueTextBox
        '
        Me.propertyValueTextBox.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.propertyValueTextBox.Location = New System.Drawing.Point(586, 31)
        Me.propertyValueTextBox.Name = "propertyValueTextBox"
        Me.propertyValueTextBox.ReadOnly = True
        Me.propertyValueTextBox.Size = New System.Drawing.Size(148, 21)
        Me.propertyValueTextBox.TabIndex = 82
        Me.propertyValueTextBox.Visible = False
        '
        'txtUpdateRate
        '
        Me.txtUpdateRate.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtUpdateRate.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtUpdateRate.Location = New System.Drawing.Point(680, 163)
        Me.txtUpdateRate.Name = "txtUpdateRate"
        Me.txtUpdateRate.Size = New System.Drawing.Size(56, 21)
        Me.txtUpdateRate.TabIndex = 44
        Me.txtUpdateRate.Text = "1000"
        Me.txtUpdateRate.Visible = False
        '
        'Label66
        '
        Me.Label66.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label66.AutoSize = True
        Me.Label66.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label66.Location = New System.Drawing.Point(575, 166)
        Me.Label66.Name = "Label66"
        Me.Label66.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label66.Size = New System.Drawing.Size(96, 15)
        Me.Label66.TabIndex = 80
        Me.Label66.Text = "Updaterate (ms)"
        Me.Label66.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.Label66.Visible = False
        '
        'butOpcInfo
        '
        Me.butOpcInfo.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.butOpcInfo.Location = New System.Drawing.Point(490, 29)
        Me.butOpcInfo.Name = "butOpcInfo"
        Me.butOpcInfo.Size = New System.Drawing.Size(93, 23)
        Me.butOpcInfo.TabIndex = 80
        Me.butOpcInfo.Text = "OPC(DA) Info..."
        Me.butOpcInfo.UseVisualStyleBackColor = True
        Me.butOpcInfo.Visible = False
        '
        'propertyIdMaskedTextBox
        '
        Me.propertyIdMaskedTextBox.Location = New System.Drawing.Point(480, 25)
        Me.propertyIdMaskedTextBox.Mask = "0000000000"
        Me.propertyIdMaskedTextBox.Name = "propertyIdMaskedTextBox"
        Me.propertyIdMaskedTextBox.PromptChar = Global.Microsoft.VisualBasic.ChrW(32)
        Me.propertyIdMaskedTextBox.Size = New System.Drawing.Size(20, 21)
        Me.propertyIdMaskedTextBox.TabIndex = 81
        Me.propertyIdMaskedTextBox.Text = "1"
        Me.propertyIdMaskedTextBox.Visible = False
        '
        'btOPCItemDialog
        '
        Me.btOPCItemDialog.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btOPCItemDialog.Location = New System.Drawing.Point(634, 88)
        Me.btOPCItemDialog.Name = "btOPCItemDialog"
        Me.btOPCItemDialog.Size = New System.Drawing.Size(110, 23)
        Me.btOPCItemDialog.TabIndex = 78
        Me.btOPCItemDialog.Text = "Item Dialog ..."
        Me.btOPCItemDialog.UseVisualStyleBackColor = True
        '
        'txtItemName
        '
        Me.txtItemName.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtItemName.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtItemName.Location = New System.Drawing.Point(161, 89)
        Me.txtItemName.Name = "txtItemName"
        Me.txtItemName.Size = New System.Drawing.Size(466, 21)
        Me.txtItemName.TabIndex = 47
        '
        'btOPCServerDialog
        '
        Me.btOPCServerDialog.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btOPCServerDialog.Location = New System.Drawing.Point(634, 64)
        Me.btOPCServerDialog.Name = "btOPCServerDialog"
        Me.btOPCServerDialog.Size = New System.Drawing.Size(110, 23)
        Me.btOPCServerDialog.TabIndex = 77
        Me.btOPCServerDialog.Text = "Server Dialog ..."
        Me.btOPCServerDialog.UseVisualStyleBackColor = True
        '
        'gbOPCneu
        '
        Me.gbOPCneu.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.gbOPCneu.BackColor = System.Drawing.SystemColors.Control
        Me.gbOPCneu.Controls.Add(Me.btStartQuickOPC)
        Me.gbOPCneu.Location = New System.Drawing.Point(161, 108)
        Me.gbOPCneu.Name = "gbOPCneu"
        Me.gbOPCneu.Size = New System.Drawing.Size(288, 43)
        Me.gbOPCneu.TabIndex = 80
        Me.gbOPCneu.TabStop = False
        '
        'btStartQuickOPC
        '
        Me.btStartQuickOPC.Location = New System.Drawing.Point(0, 8)
        Me.btStartQuickOPC.Name = "btStartQuickOPC"
        Me.btStartQuickOPC.Size = New System.Drawing.Size(90, 32)
        Me.btStartQuickOPC.TabIndex = 79
        Me.btStartQuickOPC.Text = "Start"
        Me.btStartQuickOPC.UseVisualStyleBackColor = True
        '
        'txtServerName
        '
        Me.txtServerName.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtServerName.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtServerName.Location = New System.Drawing.Point(161, 65)
        Me.txtServerName.Name = "txtServerName"
        Me.txtServerName.Size = New System.Drawing.Size(466, 21)
        Me.txtServerName.TabIndex = 42
        '
        'Label44
        '
        Me.Label44.AutoSize = True
        Me.Label44.BackColor = System.Drawing.SystemColors.Control
        Me.Label44.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label44.Location = New System.Drawing.Point(16, 126)
        Me.Label44.Name = "Label44"
        Me.Label44.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label44.Size = New System.Drawing.Size(139, 15)
        Me.Label44.TabIndex = 57
        Me.Label44.Text = "Mit Server verbinden"
        Me.Label44.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'CBZielOPC
        '
        Me.CBZielOPC.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CBZielOPC.FormattingEnabled = True
        Me.CBZielOPC.Location = New System.Drawing.Point(180, 29)
        Me.CBZielOPC.Name = "CBZielOPC"
        Me.CBZielOPC.Size = New System.Drawing.Size(127, 23)
        Me.CBZielOPC.TabIndex = 40
        '
        'CBTypOPC
        '
        Me.CBTypOPC.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CBTypOPC.FormattingEnabled = True
        Me.CBTypOPC.Location = New System.Drawing.Point(45, 29)
        Me.CBTypOPC.Name = "CBTypOPC"
        Me.CBTypOPC.Size = New System.Drawing.Size(78, 23)
        Me.CBTypOPC.TabIndex = 38
        '
        'GroupBox11
        '
        Me.GroupBox11.Controls.Add(Me.Label43)
        Me.GroupBox11.Controls.Add(Me.txOffsetBh)
        Me.GroupBox11.Controls.Add(Me.Label65)
        Me.GroupBox11.Controls.Add(Me.txNegIstNull)
        Me.GroupBox11.Controls.Add(Me.txtOPCfaktor)
        Me.GroupBox11.Controls.Add(Me.ckNegIstNull)
        Me.GroupBox11.Controls.Add(Me.Label46)
        Me.GroupBox11.Location = New System.Drawing.Point(11, 284)
        Me.GroupBox11.Name = "GroupBox11"
        Me.GroupBox11.Size = New System.Drawing.Size(329, 106)
        Me.GroupBox11.TabIndex = 75
        Me.GroupBox11.TabStop = False
        Me.GroupBox11.Text = "Korrekturoptionen"
        '
        'Label43
        '
        Me.Label43.AutoSize = True
        Me.Label43.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label43.Location = New System.Drawing.Point(4, 47)
        Me.Label43.Name = "Label43"
        Me.Label43.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label43.Size = New System.Drawing.Size(147, 26)
        Me.Label43.TabIndex = 75
        Me.Label43.Text = "Gemeinsamer Faktor (Offset), " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "für Summe(Bh) (True/False)"
        Me.Label43.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.ToolTip1.SetToolTip(Me.Label43, "Gemeinsamer Korrekturfaktor, der für alle " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Bh-Parameter (True/False)" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "mit" & _
                " eingerechnet wird.  " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10))
        '
        'txOffsetBh
        '
        Me.txOffsetBh.Location = New System.Drawing.Point(169, 49)
        Me.txOffsetBh.Name = "txOffsetBh"
        Me.txOffsetBh.Size = New System.Drawing.Size(91, 21)
        Me.txOffsetBh.TabIndex = 74
        Me.txOffsetBh.Text = "1,010"
        Me.ToolTip1.SetToolTip(Me.txOffsetBh, "Gemeinsamer Korrekturfaktor, der für alle " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Bh-Parameter (True/False)" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "mit" & _
                " eingerechnet wird.  " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10))
        '
        'Label65
        '
        Me.Label65.AutoSize = True
        Me.Label65.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label65.Location = New System.Drawing.Point(266, 80)
        Me.Label65.Name = "Label65"
        Me.Label65.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label65.Size = New System.Drawing.Size(24, 15)
        Me.Label65.TabIndex = 73
        Me.Label65.Text = "= 0"
        Me.Label65.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'txNegIstNull
        '
        Me.txNegIstNull.Location = New System.Drawing.Point(169, 77)
        Me.txNegIstNull.Name = "txNegIstNull"
        Me.txNegIstNull.Size = New System.Drawing.Size(92, 21)
        Me.txNegIstNull.TabIndex = 72
        Me.txNegIstNull.Text = "0"
        '
        'txtOPCfaktor
        '
        Me.txtOPCfaktor.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtOPCfaktor.Location = New System.Drawing.Point(169, 19)
        Me.txtOPCfaktor.Name = "txtOPCfaktor"
        Me.txtOPCfaktor.Size = New System.Drawing.Size(92, 21)
        Me.txtOPCfaktor.TabIndex = 68
        Me.txtOPCfaktor.Text = "1"
        '
        'ckNegIstNull
        '
        Me.ckNegIstNull.AutoSize = True
        Me.ckNegIstNull.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ckNegIstNull.Location = New System.Drawing.Point(7, 81)
        Me.ckNegIstNull.Name = "ckNegIstNull"
        Me.ckNegIstNull.Size = New System.Drawing.Size(122, 17)
        Me.ckNegIstNull.TabIndex = 71
        Me.ckNegIstNull.Text = "Ausgabewert kleiner"
        Me.ToolTip1.SetToolTip(Me.ckNegIstNull, "Verhindert, dass der Ausgabewert negativ wird.  (z.B. bei Schleichmengen etc.) ")
        Me.ckNegIstNull.UseVisualStyleBackColor = True
        '
        'Label46
        '
        Me.Label46.AutoSize = True
        Me.Label46.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label46.Location = New System.Drawing.Point(5, 22)
        Me.Label46.Name = "Label46"
        Me.Label46.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label46.Size = New System.Drawing.Size(144, 15)
        Me.Label46.TabIndex = 69
        Me.Label46.Text = "Ausgabewert x Faktor"
        Me.Label46.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label35
        '
        Me.Label35.AutoSize = True
        Me.Label35.BackColor = System.Drawing.SystemColors.Control
        Me.Label35.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label35.Location = New System.Drawing.Point(15, 93)
        Me.Label35.Name = "Label35"
        Me.Label35.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label35.Size = New System.Drawing.Size(143, 15)
        Me.Label35.TabIndex = 48
        Me.Label35.Text = "Zugriffspfad (Item Name)"
        Me.Label35.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lbInfo
        '
        Me.lbInfo.AutoSize = True
        Me.lbInfo.Location = New System.Drawing.Point(414, 273)
        Me.lbInfo.Name = "lbInfo"
        Me.lbInfo.Size = New System.Drawing.Size(30, 15)
        Me.lbInfo.TabIndex = 74
        Me.lbInfo.Text = "Info:"
        '
        'txtTime
        '
        Me.txtTime.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtTime.Location = New System.Drawing.Point(976, 205)
        Me.txtTime.Name = "txtTime"
        Me.txtTime.Size = New System.Drawing.Size(70, 21)
        Me.txtTime.TabIndex = 51
        Me.txtTime.Visible = False
        '
        'Label33
        '
        Me.Label33.AutoSize = True
        Me.Label33.BackColor = System.Drawing.SystemColors.Control
        Me.Label33.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label33.Location = New System.Drawing.Point(15, 68)
        Me.Label33.Name = "Label33"
        Me.Label33.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label33.Size = New System.Drawing.Size(107, 15)
        Me.Label33.TabIndex = 43
        Me.Label33.Text = "OPC Server Name"
        Me.Label33.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label37
        '
        Me.Label37.AutoSize = True
        Me.Label37.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label37.Location = New System.Drawing.Point(906, 208)
        Me.Label37.Name = "Label37"
        Me.Label37.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label37.Size = New System.Drawing.Size(64, 15)
        Me.Label37.TabIndex = 52
        Me.Label37.Text = "Date/Time"
        Me.Label37.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.Label37.Visible = False
        '
        'GroupBox4
        '
        Me.GroupBox4.Controls.Add(Me.cbBoolinvert)
        Me.GroupBox4.Controls.Add(Me.cbOPCsummeEinheit)
        Me.GroupBox4.Controls.Add(Me.RBOPCsum)
        Me.GroupBox4.Controls.Add(Me.RBOPCmin)
        Me.GroupBox4.Controls.Add(Me.RBOPCmittel)
        Me.GroupBox4.Controls.Add(Me.RBOPCmomentan)
        Me.GroupBox4.Controls.Add(Me.RBOPCmax)
        Me.GroupBox4.Location = New System.Drawing.Point(11, 164)
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.Size = New System.Drawing.Size(367, 119)
        Me.GroupBox4.TabIndex = 70
        Me.GroupBox4.TabStop = False
        Me.GroupBox4.Text = "Ausgabeoptionen"
        '
        'cbBoolinvert
        '
        Me.cbBoolinvert.AutoSize = True
        Me.cbBoolinvert.Location = New System.Drawing.Point(263, 79)
        Me.cbBoolinvert.Name = "cbBoolinvert"
        Me.cbBoolinvert.Size = New System.Drawing.Size(87, 34)
        Me.cbBoolinvert.TabIndex = 71
        Me.cbBoolinvert.Text = "True/False " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "invertieren"
        Me.ToolTip1.SetToolTip(Me.cbBoolinvert, "Ein boolsches Signal" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "True/False, Ein/Aus, 1/0" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "wird invertiert." & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Ergebnis: " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "True = False" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Ein = Aus" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "1 = 0")
        Me.cbBoolinvert.UseVisualStyleBackColor = True
        '
        'cbOPCsummeEinheit
        '
        Me.cbOPCsummeEinheit.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbOPCsummeEinheit.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cbOPCsummeEinheit.FormattingEnabled = True
        Me.cbOPCsummeEinheit.Location = New System.Drawing.Point(92, 84)
        Me.cbOPCsummeEinheit.Name = "cbOPCsummeEinheit"
        Me.cbOPCsummeEinheit.Size = New System.Drawing.Size(165, 23)
        Me.cbOPCsummeEinheit.TabIndex = 70
        '
        'RBOPCsum
        '
        Me.RBOPCsum.AutoSize = True
        Me.RBOPCsum.Location = New System.Drawing.Point(12, 88)
        Me.RBOPCsum.Name = "RBOPCsum"
        Me.RBOPCsum.Size = New System.Drawing.Size(69, 19)
        Me.RBOPCsum.TabIndex = 66
        Me.RBOPCsum.Text = "Summe"
        Me.RBOPCsum.UseVisualStyleBackColor = True
        '
        'RBOPCmin
        '
        Me.RBOPCmin.AutoSize = True
        Me.RBOPCmin.Location = New System.Drawing.Point(12, 37)
        Me.RBOPCmin.Name = "RBOPCmin"
        Me.RBOPCmin.Size = New System.Drawing.Size(74, 19)
        Me.RBOPCmin.TabIndex = 63
        Me.RBOPCmin.Text = "Min Wert"
        Me.RBOPCmin.UseVisualStyleBackColor = True
        '
        'RBOPCmittel
        '
        Me.RBOPCmittel.AutoSize = True
        Me.RBOPCmittel.Checked = True
        Me.RBOPCmittel.Location = New System.Drawing.Point(12, 54)
        Me.RBOPCmittel.Name = "RBOPCmittel"
        Me.RBOPCmittel.Size = New System.Drawing.Size(78, 19)
        Me.RBOPCmittel.TabIndex = 64
        Me.RBOPCmittel.TabStop = True
        Me.RBOPCmittel.Text = "Mittelwert"
        Me.RBOPCmittel.UseVisualStyleBackColor = True
        '
        'RBOPCmomentan
        '
        Me.RBOPCmomentan.AutoSize = True
        Me.RBOPCmomentan.Location = New System.Drawing.Point(12, 20)
        Me.RBOPCmomentan.Name = "RBOPCmomentan"
        Me.RBOPCmomentan.Size = New System.Drawing.Size(108, 19)
        Me.RBOPCmomentan.TabIndex = 67
        Me.RBOPCmomentan.Text = "Momentanwert"
        Me.RBOPCmomentan.UseVisualStyleBackColor = True
        '
        'RBOPCmax
        '
        Me.RBOPCmax.AutoSize = True
        Me.RBOPCmax.Location = New System.Drawing.Point(12, 71)
        Me.RBOPCmax.Name = "RBOPCmax"
        Me.RBOPCmax.Size = New System.Drawing.Size(77, 19)
        Me.RBOPCmax.TabIndex = 65
        Me.RBOPCmax.Text = "Max Wert"
        Me.RBOPCmax.UseVisualStyleBackColor = True
        '
        'txtAusgabeWert
        '
        Me.txtAusgabeWert.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.txtAusgabeWert.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtAusgabeWert.Location = New System.Drawing.Point(413, 247)
        Me.txtAusgabeWert.Name = "txtAusgabeWert"
        Me.txtAusgabeWert.Size = New System.Drawing.Size(214, 21)
        Me.txtAusgabeWert.TabIndex = 58
        '
        'Label45
        '
        Me.Label45.AutoSize = True
        Me.Label45.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label45.Location = New System.Drawing.Point(414, 229)
        Me.Label45.Name = "Label45"
        Me.Label45.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label45.Size = New System.Drawing.Size(89, 15)
        Me.Label45.TabIndex = 59
        Me.Label45.Text = "Ausgabewert"
        Me.Label45.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label32
        '
        Me.Label32.AutoSize = True
        Me.Label32.BackColor = System.Drawing.SystemColors.Control
        Me.Label32.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label32.Location = New System.Drawing.Point(143, 33)
        Me.Label32.Name = "Label32"
        Me.Label32.Size = New System.Drawing.Size(31, 15)
        Me.Label32.TabIndex = 41
        Me.Label32.Text = "Ziel"
        '
        'txtValue
        '
        Me.txtValue.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtValue.Location = New System.Drawing.Point(412, 196)
        Me.txtValue.Name = "txtValue"
        Me.txtValue.Size = New System.Drawing.Size(215, 21)
        Me.txtValue.TabIndex = 49
        '
        'Label36
        '
        Me.Label36.AutoSize = True
        Me.Label36.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label36.Location = New System.Drawing.Point(412, 179)
        Me.Label36.Name = "Label36"
        Me.Label36.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label36.Size = New System.Drawing.Size(80, 15)
        Me.Label36.TabIndex = 50
        Me.Label36.Text = "Item Rohwert"
        Me.Label36.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.BackColor = System.Drawing.SystemColors.Control
        Me.Label14.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label14.Location = New System.Drawing.Point(12, 32)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(29, 15)
        Me.Label14.TabIndex = 39
        Me.Label14.Text = "Typ"
        '
        'Label27
        '
        Me.Label27.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label27.BackColor = System.Drawing.Color.DimGray
        Me.Label27.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label27.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Label27.Location = New System.Drawing.Point(-1, 3)
        Me.Label27.Name = "Label27"
        Me.Label27.Size = New System.Drawing.Size(752, 20)
        Me.Label27.TabIndex = 37
        Me.Label27.Text = "Parameter: "
        Me.Label27.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label51
        '
        Me.Label51.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label51.BackColor = System.Drawing.Color.DarkGray
        Me.Label51.Location = New System.Drawing.Point(0, 155)
        Me.Label51.Name = "Label51"
        Me.Label51.Size = New System.Drawing.Size(756, 5)
        Me.Label51.TabIndex = 83
        '
        'Button9
        '
        Me.Button9.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Button9.Location = New System.Drawing.Point(654, 393)
        Me.Button9.Name = "Button9"
        Me.Button9.Size = New System.Drawing.Size(91, 28)
        Me.Button9.TabIndex = 73
        Me.Button9.Text = "OPC Reset"
        Me.ToolTip1.SetToolTip(Me.Button9, resources.GetString("Button9.ToolTip"))
        Me.Button9.UseVisualStyleBackColor = True
        '
        'Label38
        '
        Me.Label38.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Label38.AutoSize = True
        Me.Label38.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label38.Location = New System.Drawing.Point(5, 421)
        Me.Label38.Name = "Label38"
        Me.Label38.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label38.Size = New System.Drawing.Size(162, 15)
        Me.Label38.TabIndex = 71
        Me.Label38.Text = "Erfasste OPC Item Rohwerte"
        Me.Label38.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.ToolTip1.SetToolTip(Me.Label38, "Alle aktuellen OPC-Item-Rohwerte werden, getrennt durch ein Semikolon, aufgelistet" & _
                ".")
        '
        'txtErfassteItem
        '
        Me.txtErfassteItem.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtErfassteItem.Location = New System.Drawing.Point(5, 440)
        Me.txtErfassteItem.Name = "txtErfassteItem"
        Me.txtErfassteItem.Size = New System.Drawing.Size(742, 21)
        Me.txtErfassteItem.TabIndex = 62
        '
        'TabAusgabe
        '
        Me.TabAusgabe.BackColor = System.Drawing.Color.Gainsboro
        Me.TabAusgabe.Controls.Add(Me.TabControl1)
        Me.TabAusgabe.Controls.Add(Me.Label28)
        Me.TabAusgabe.ImageIndex = 6
        Me.TabAusgabe.Location = New System.Drawing.Point(4, 24)
        Me.TabAusgabe.Name = "TabAusgabe"
        Me.TabAusgabe.Padding = New System.Windows.Forms.Padding(3)
        Me.TabAusgabe.Size = New System.Drawing.Size(751, 466)
        Me.TabAusgabe.TabIndex = 4
        Me.TabAusgabe.Text = "Ausgabe         "
        '
        'TabControl1
        '
        Me.TabControl1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TabControl1.Controls.Add(Me.TabPage1)
        Me.TabControl1.Controls.Add(Me.TabPage2)
        Me.TabControl1.Controls.Add(Me.TabPage3)
        Me.TabControl1.ImageList = Me.ImageList1
        Me.TabControl1.Location = New System.Drawing.Point(0, 9)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.Padding = New System.Drawing.Point(9, 3)
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(750, 443)
        Me.TabControl1.TabIndex = 42
        '
        'TabPage1
        '
        Me.TabPage1.BackColor = System.Drawing.SystemColors.Control
        Me.TabPage1.Controls.Add(Me.Panel3)
        Me.TabPage1.Controls.Add(Me.Panel5)
        Me.TabPage1.Controls.Add(Me.Label78)
        Me.TabPage1.Controls.Add(Me.Label29)
        Me.TabPage1.Controls.Add(Me.CBZeitsteuerung)
        Me.TabPage1.Controls.Add(Me.PictureBox1)
        Me.TabPage1.Controls.Add(Me.Panel4)
        Me.TabPage1.Controls.Add(Me.Panel2)
        Me.TabPage1.Controls.Add(Me.lbTimertickMB)
        Me.TabPage1.ImageIndex = 6
        Me.TabPage1.Location = New System.Drawing.Point(4, 24)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage1.Size = New System.Drawing.Size(742, 415)
        Me.TabPage1.TabIndex = 0
        Me.TabPage1.Text = "Zeitsteuerung Monatsbericht"
        '
        'Panel3
        '
        Me.Panel3.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Panel3.BackColor = System.Drawing.Color.Gainsboro
        Me.Panel3.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel3.Controls.Add(Me.DTPAbfrageDatum)
        Me.Panel3.Controls.Add(Me.ProgressBar2)
        Me.Panel3.Controls.Add(Me.CBAufVortag)
        Me.Panel3.Controls.Add(Me.Label61)
        Me.Panel3.Controls.Add(Me.cbAbDatumEinlesen)
        Me.Panel3.Controls.Add(Me.Button10)
        Me.Panel3.Location = New System.Drawing.Point(-1, 186)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(748, 74)
        Me.Panel3.TabIndex = 70
        '
        'DTPAbfrageDatum
        '
        Me.DTPAbfrageDatum.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.DTPAbfrageDatum.Location = New System.Drawing.Point(27, 22)
        Me.DTPAbfrageDatum.Name = "DTPAbfrageDatum"
        Me.DTPAbfrageDatum.Size = New System.Drawing.Size(260, 21)
        Me.DTPAbfrageDatum.TabIndex = 25
        '
        'ProgressBar2
        '
        Me.ProgressBar2.Location = New System.Drawing.Point(424, 47)
        Me.ProgressBar2.Name = "ProgressBar2"
        Me.ProgressBar2.Size = New System.Drawing.Size(132, 19)
        Me.ProgressBar2.Step = 1
        Me.ProgressBar2.TabIndex = 30
        Me.ProgressBar2.Visible = False
        '
        'CBAufVortag
        '
        Me.CBAufVortag.AutoSize = True
        Me.CBAufVortag.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CBAufVortag.Location = New System.Drawing.Point(296, 24)
        Me.CBAufVortag.Name = "CBAufVortag"
        Me.CBAufVortag.Size = New System.Drawing.Size(224, 19)
        Me.CBAufVortag.TabIndex = 27
        Me.CBAufVortag.Text = "Speicherdatum auf Vortag einstellen"
        Me.CBAufVortag.UseVisualStyleBackColor = True
        '
        'Label61
        '
        Me.Label61.AutoSize = True
        Me.Label61.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label61.Location = New System.Drawing.Point(3, 3)
        Me.Label61.Name = "Label61"
        Me.Label61.Size = New System.Drawing.Size(240, 15)
        Me.Label61.TabIndex = 69
        Me.Label61.Text = "Speicherdatum im Betriebstagebuch"
        '
        'cbAbDatumEinlesen
        '
        Me.cbAbDatumEinlesen.AutoSize = True
        Me.cbAbDatumEinlesen.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cbAbDatumEinlesen.Location = New System.Drawing.Point(42, 48)
        Me.cbAbDatumEinlesen.Name = "cbAbDatumEinlesen"
        Me.cbAbDatumEinlesen.Size = New System.Drawing.Size(313, 19)
        Me.cbAbDatumEinlesen.TabIndex = 28
        Me.cbAbDatumEinlesen.Text = "Datenimport von diesem Datum bis heute (Zeitraum)"
        Me.cbAbDatumEinlesen.UseVisualStyleBackColor = True
        '
        'Button10
        '
        Me.Button10.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button10.Location = New System.Drawing.Point(360, 44)
        Me.Button10.Name = "Button10"
        Me.Button10.Size = New System.Drawing.Size(56, 23)
        Me.Button10.TabIndex = 29
        Me.Button10.Text = "Stop"
        Me.Button10.UseVisualStyleBackColor = True
        Me.Button10.Visible = False
        '
        'Panel5
        '
        Me.Panel5.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Panel5.BackColor = System.Drawing.Color.Gainsboro
        Me.Panel5.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel5.Controls.Add(Me.Label68)
        Me.Panel5.Controls.Add(Me.CBEinParameter)
        Me.Panel5.Controls.Add(Me.RBAlleParameter)
        Me.Panel5.Controls.Add(Me.RBEinParameter)
        Me.Panel5.Location = New System.Drawing.Point(-1, 47)
        Me.Panel5.Name = "Panel5"
        Me.Panel5.Size = New System.Drawing.Size(744, 67)
        Me.Panel5.TabIndex = 72
        '
        'Label68
        '
        Me.Label68.AutoSize = True
        Me.Label68.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    End Sub

End Class
