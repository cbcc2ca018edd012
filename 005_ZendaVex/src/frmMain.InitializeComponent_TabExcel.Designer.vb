Partial Class frmMain
    Inherits System.Windows.Forms.Form

    'HINWEIS: Die folgende Prozedur ist für den Windows Form-Designer erforderlich.
    'Das Bearbeiten ist mit dem Windows Form-Designer möglich.  
    'Das Bearbeiten mit dem Code-Editor ist nicht möglich.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponentPart4()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmMain))
        Me.Label25.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label25.BackColor = System.Drawing.Color.OliveDrab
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
        Me.TabExcel.Controls.Add(Me.Label49)
        Me.TabExcel.Controls.Add(Me.Label41)
        Me.TabExcel.Controls.Add(Me.CBZielXLS)
        Me.TabExcel.Controls.Add(Me.Label42)
        Me.TabExcel.Controls.Add(Me.CBTypXLS)
        Me.TabExcel.Controls.Add(Me.txtQuellpfad_XLS)
        Me.TabExcel.Controls.Add(Me.Button7)
        Me.TabExcel.Controls.Add(Me.Label160)
        Me.TabExcel.Controls.Add(Me.GroupBox9)
        Me.TabExcel.Controls.Add(Me.Label26)
        Me.TabExcel.ImageIndex = 2
        Me.TabExcel.Location = New System.Drawing.Point(4, 24)
        Me.TabExcel.Name = "TabExcel"
        Me.TabExcel.Padding = New System.Windows.Forms.Padding(3, 3, 3, 3)
        Me.TabExcel.Size = New System.Drawing.Size(751, 514)
        Me.TabExcel.TabIndex = 2
        Me.TabExcel.Text = "Excel"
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
        'Label41
        '
        Me.Label41.AutoSize = True
        Me.Label41.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label41.Location = New System.Drawing.Point(217, 41)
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
        Me.Label42.Location = New System.Drawing.Point(20, 41)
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
        'txtQuellpfad_XLS
        '
        Me.txtQuellpfad_XLS.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtQuellpfad_XLS.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtQuellpfad_XLS.Location = New System.Drawing.Point(5, 92)
        Me.txtQuellpfad_XLS.Name = "txtQuellpfad_XLS"
        Me.txtQuellpfad_XLS.Size = New System.Drawing.Size(680, 20)
        Me.txtQuellpfad_XLS.TabIndex = 45
        '
        'Button7
        '
        Me.Button7.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Button7.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button7.Image = CType(resources.GetObject("Button7.Image"), System.Drawing.Image)
        Me.Button7.Location = New System.Drawing.Point(691, 72)
        Me.Button7.Name = "Button7"
        Me.Button7.Size = New System.Drawing.Size(52, 42)
        Me.Button7.TabIndex = 46
        Me.ToolTip1.SetToolTip(Me.Button7, "MS-Excel - Datei " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "oder Datenordner suchen")
        Me.Button7.UseVisualStyleBackColor = True
        '
        'Label160
        '
        Me.Label160.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label160.AutoSize = True
        Me.Label160.Location = New System.Drawing.Point(430, 24)
        Me.Label160.Name = "Label160"
        Me.Label160.Size = New System.Drawing.Size(319, 45)
        Me.Label160.TabIndex = 49
        Me.Label160.Text = "Wichtiger Hinweis!" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Zum Anbinden einer MS-Exceldatei benötigen Si" & _
            "e einen " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Datenbanktreiber  -> Download von 'driver-portal.example'"
        '
        'GroupBox9
        '
        Me.GroupBox9.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox9.BackColor = System.Drawing.SystemColors.Control
        Me.GroupBox9.Controls.Add(Me.GroupBox8)
        Me.GroupBox9.Controls.Add(Me.TabControl4)
        Me.GroupBox9.Controls.Add(Me.txtXLStabelle)
        Me.GroupBox9.Controls.Add(Me.Label58)
        Me.GroupBox9.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox9.Location = New System.Drawing.Point(4, 118)
        Me.GroupBox9.Name = "GroupBox9"
        Me.GroupBox9.Size = New System.Drawing.Size(746, 392)
        Me.GroupBox9.TabIndex = 48
        Me.GroupBox9.TabStop = False
        Me.GroupBox9.Text = "Position des gesuchten Wertes innerhalb der Exceldatei"
        '
        'GroupBox8
        '
        Me.GroupBox8.Controls.Add(Me.lblErmittelterWertXLS)
        Me.GroupBox8.Controls.Add(Me.Label54)
        Me.GroupBox8.Controls.Add(Me.Button8)
        Me.GroupBox8.Controls.Add(Me.DateTimePickerXLS)
        Me.GroupBox8.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox8.Location = New System.Drawing.Point(13, 265)
        Me.GroupBox8.Name = "GroupBox8"
        Me.GroupBox8.Size = New System.Drawing.Size(586, 66)
        Me.GroupBox8.TabIndex = 49
        Me.GroupBox8.TabStop = False
        Me.GroupBox8.Text = "Funktion testen"
        '
        'lblErmittelterWertXLS
        '
        Me.lblErmittelterWertXLS.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblErmittelterWertXLS.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblErmittelterWertXLS.Location = New System.Drawing.Point(396, 22)
        Me.lblErmittelterWertXLS.Name = "lblErmittelterWertXLS"
        Me.lblErmittelterWertXLS.Size = New System.Drawing.Size(181, 19)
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
        Me.Button8.TabIndex = 87
        Me.Button8.Text = "Test"
        Me.Button8.UseVisualStyleBackColor = True
        '
        'DateTimePickerXLS
        '
        Me.DateTimePickerXLS.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.DateTimePickerXLS.Location = New System.Drawing.Point(9, 20)
        Me.DateTimePickerXLS.Name = "DateTimePickerXLS"
        Me.DateTimePickerXLS.Size = New System.Drawing.Size(208, 21)
        Me.DateTimePickerXLS.TabIndex = 86
        '
        'TabControl4
        '
        Me.TabControl4.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TabControl4.Controls.Add(Me.TabPage7)
        Me.TabControl4.Controls.Add(Me.TabPage8)
        Me.TabControl4.Controls.Add(Me.TabPage9)
        Me.TabControl4.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TabControl4.ImageList = Me.ImageList1
        Me.TabControl4.Location = New System.Drawing.Point(4, 44)
        Me.TabControl4.Name = "TabControl4"
        Me.TabControl4.Padding = New System.Drawing.Point(8, 3)
        Me.TabControl4.SelectedIndex = 0
        Me.TabControl4.Size = New System.Drawing.Size(742, 219)
        Me.TabControl4.TabIndex = 39
        '
        'TabPage7
        '
        Me.TabPage7.BackColor = System.Drawing.SystemColors.Control
        Me.TabPage7.Controls.Add(Me.GroupBox6)
        Me.TabPage7.ImageIndex = 1
        Me.TabPage7.Location = New System.Drawing.Point(4, 24)
        Me.TabPage7.Name = "TabPage7"
        Me.TabPage7.Padding = New System.Windows.Forms.Padding(5, 5, 5, 5)
        Me.TabPage7.Size = New System.Drawing.Size(734, 191)
        Me.TabPage7.TabIndex = 0
        Me.TabPage7.Text = "XLS"
        '
        'GroupBox6
        '
        Me.GroupBox6.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox6.Controls.Add(Me.Label57)
        Me.GroupBox6.Controls.Add(Me.txtXLSdatumZelle)
        Me.GroupBox6.Controls.Add(Me.Label56)
        Me.GroupBox6.Controls.Add(Me.txtXLSparameterZelle)
        Me.GroupBox6.Controls.Add(Me.txtXLSparameterSpalte)
        Me.GroupBox6.Controls.Add(Me.txtXLSdatumSpalte)
        Me.GroupBox6.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox6.Location = New System.Drawing.Point(7, 8)
        Me.GroupBox6.Name = "GroupBox6"
        Me.GroupBox6.Size = New System.Drawing.Size(719, 89)
        Me.GroupBox6.TabIndex = 28
        Me.GroupBox6.TabStop = False
        Me.GroupBox6.Text = "Position des gesuchten Wertes innerhalb der Quelldatei"
        '
        'Label57
        '
        Me.Label57.AutoSize = True
        Me.Label57.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label57.Location = New System.Drawing.Point(24, 29)
        Me.Label57.Name = "Label57"
        Me.Label57.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label57.Size = New System.Drawing.Size(200, 15)
        Me.Label57.TabIndex = 19
        Me.Label57.Text = "SpaltenNr. vom Parameter (z.B. 11)"
        Me.Label57.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtXLSdatumZelle
        '
        Me.txtXLSdatumZelle.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtXLSdatumZelle.Location = New System.Drawing.Point(293, 51)
        Me.txtXLSdatumZelle.Name = "txtXLSdatumZelle"
        Me.txtXLSdatumZelle.Size = New System.Drawing.Size(59, 21)
        Me.txtXLSdatumZelle.TabIndex = 23
        Me.txtXLSdatumZelle.Visible = False
        '
        'Label56
        '
        Me.Label56.AutoSize = True
        Me.Label56.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label56.Location = New System.Drawing.Point(24, 54)
        Me.Label56.Name = "Label56"
        Me.Label56.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label56.Size = New System.Drawing.Size(172, 15)
        Me.Label56.TabIndex = 21
        Me.Label56.Text = "SpaltenNr. vom Datum (z.B. 1)"
        Me.Label56.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtXLSparameterZelle
        '
        Me.txtXLSparameterZelle.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtXLSparameterZelle.Location = New System.Drawing.Point(293, 25)
        Me.txtXLSparameterZelle.Name = "txtXLSparameterZelle"
        Me.txtXLSparameterZelle.Size = New System.Drawing.Size(59, 21)
        Me.txtXLSparameterZelle.TabIndex = 22
        Me.txtXLSparameterZelle.Visible = False
        '
        'txtXLSparameterSpalte
        '
        Me.txtXLSparameterSpalte.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtXLSparameterSpalte.Location = New System.Drawing.Point(233, 25)
        Me.txtXLSparameterSpalte.Name = "txtXLSparameterSpalte"
        Me.txtXLSparameterSpalte.Size = New System.Drawing.Size(59, 21)
        Me.txtXLSparameterSpalte.TabIndex = 1
        '
        'txtXLSdatumSpalte
        '
        Me.txtXLSdatumSpalte.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtXLSdatumSpalte.Location = New System.Drawing.Point(233, 51)
        Me.txtXLSdatumSpalte.Name = "txtXLSdatumSpalte"
        Me.txtXLSdatumSpalte.Size = New System.Drawing.Size(59, 21)
        Me.txtXLSdatumSpalte.TabIndex = 3
        '
        'TabPage8
        '
        Me.TabPage8.BackColor = System.Drawing.SystemColors.Control
        Me.TabPage8.Controls.Add(Me.txXLSBÜDauer)
        Me.TabPage8.Controls.Add(Me.Label108)
        Me.TabPage8.Controls.Add(Me.Label112)
        Me.TabPage8.Controls.Add(Me.txXLSBÜm3)
        Me.TabPage8.Controls.Add(Me.txXLSBÜBeginn)
        Me.TabPage8.Controls.Add(Me.Label113)
        Me.TabPage8.Controls.Add(Me.txXLSBÜEnde)
        Me.TabPage8.Controls.Add(Me.Label114)
        Me.TabPage8.Controls.Add(Me.Label116)
        Me.TabPage8.Controls.Add(Me.GroupBox20)
        Me.TabPage8.Controls.Add(Me.Label138)
        Me.TabPage8.Controls.Add(Me.txXLSNiederschlag)
        Me.TabPage8.Controls.Add(Me.Label139)
        Me.TabPage8.Controls.Add(Me.txXLSKÜDauer)
        Me.TabPage8.Controls.Add(Me.Label86)
        Me.TabPage8.Controls.Add(Me.txXLSKÜBeginn)
        Me.TabPage8.Controls.Add(Me.Label133)
        Me.TabPage8.Controls.Add(Me.txXLSKÜEnde)
        Me.TabPage8.Controls.Add(Me.Label135)
        Me.TabPage8.Controls.Add(Me.txXLSBEDauer)
        Me.TabPage8.Controls.Add(Me.Label109)
        Me.TabPage8.Controls.Add(Me.Label110)
        Me.TabPage8.Controls.Add(Me.txXLSKÜm3)
        Me.TabPage8.Controls.Add(Me.Label111)
        Me.TabPage8.Controls.Add(Me.Label117)
        Me.TabPage8.Controls.Add(Me.txXLSBEHmaxZeit)
        Me.TabPage8.Controls.Add(Me.txXLSBEBeginn)
        Me.TabPage8.Controls.Add(Me.txXLSBEHmaxM)
        Me.TabPage8.Controls.Add(Me.Label118)
        Me.TabPage8.Controls.Add(Me.txXLSBEEnde)
        Me.TabPage8.Controls.Add(Me.Label119)
        Me.TabPage8.Controls.Add(Me.Label120)
        Me.TabPage8.Controls.Add(Me.Label121)
        Me.TabPage8.Controls.Add(Me.Label123)
        Me.TabPage8.Controls.Add(Me.GroupBox10)
        Me.TabPage8.Controls.Add(Me.GroupBox11)
        Me.TabPage8.ImageIndex = 1
        Me.TabPage8.Location = New System.Drawing.Point(4, 24)
        Me.TabPage8.Name = "TabPage8"
        Me.TabPage8.Padding = New System.Windows.Forms.Padding(3, 3, 3, 3)
        Me.TabPage8.Size = New System.Drawing.Size(734, 191)
        Me.TabPage8.TabIndex = 1
        Me.TabPage8.Text = "Sonderbauwerk (xl_1)"
        '
        'txXLSBÜDauer
        '
        Me.txXLSBÜDauer.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txXLSBÜDauer.Location = New System.Drawing.Point(364, 75)
        Me.txXLSBÜDauer.Name = "txXLSBÜDauer"
        Me.txXLSBÜDauer.Size = New System.Drawing.Size(35, 20)
        Me.txXLSBÜDauer.TabIndex = 82
        '
        'Label108
        '
        Me.Label108.AutoSize = True
        Me.Label108.BackColor = System.Drawing.SystemColors.Control
        Me.Label108.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label108.Location = New System.Drawing.Point(326, 79)
        Me.Label108.Name = "Label108"
        Me.Label108.Size = New System.Drawing.Size(36, 13)
        Me.Label108.TabIndex = 99
        Me.Label108.Text = "Dauer"
        Me.ToolTip1.SetToolTip(Me.Label108, "L/s")
        '
        'Label112
        '
        Me.Label112.AutoSize = True
        Me.Label112.BackColor = System.Drawing.SystemColors.Control
        Me.Label112.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label112.Location = New System.Drawing.Point(6, 79)
        Me.Label112.Name = "Label112"
        Me.Label112.Size = New System.Drawing.Size(103, 13)
        Me.Label112.TabIndex = 91
        Me.Label112.Text = "Beckenüberlauf BÜ:"
        '
        'txXLSBÜm3
        '
        Me.txXLSBÜm3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txXLSBÜm3.Location = New System.Drawing.Point(483, 75)
        Me.txXLSBÜm3.Name = "txXLSBÜm3"
        Me.txXLSBÜm3.Size = New System.Drawing.Size(35, 20)
        Me.txXLSBÜm3.TabIndex = 84
        '
        'txXLSBÜBeginn
        '
        Me.txXLSBÜBeginn.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txXLSBÜBeginn.Location = New System.Drawing.Point(210, 75)
        Me.txXLSBÜBeginn.Name = "txXLSBÜBeginn"
        Me.txXLSBÜBeginn.Size = New System.Drawing.Size(35, 20)
        Me.txXLSBÜBeginn.TabIndex = 80
        '
        'Label113
        '
        Me.Label113.AutoSize = True
        Me.Label113.BackColor = System.Drawing.SystemColors.Control
        Me.Label113.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label113.Location = New System.Drawing.Point(166, 79)
        Me.Label113.Name = "Label113"
        Me.Label113.Size = New System.Drawing.Size(40, 13)
        Me.Label113.TabIndex = 89
        Me.Label113.Text = "Beginn"
        Me.ToolTip1.SetToolTip(Me.Label113, "Date/Time")
        '
        'txXLSBÜEnde
        '
        Me.txXLSBÜEnde.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txXLSBÜEnde.Location = New System.Drawing.Point(284, 75)
        Me.txXLSBÜEnde.Name = "txXLSBÜEnde"
        Me.txXLSBÜEnde.Size = New System.Drawing.Size(35, 20)
        Me.txXLSBÜEnde.TabIndex = 81
        '
        'Label114
        '
        Me.Label114.AutoSize = True
        Me.Label114.BackColor = System.Drawing.SystemColors.Control
        Me.Label114.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label114.Location = New System.Drawing.Point(410, 79)
        Me.Label114.Name = "Label114"
        Me.Label114.Size = New System.Drawing.Size(71, 13)
        Me.Label114.TabIndex = 85
        Me.Label114.Text = "Q Menge [m³]"
        Me.ToolTip1.SetToolTip(Me.Label114, "m³")
        '
        'Label116
        '
        Me.Label116.AutoSize = True
        Me.Label116.BackColor = System.Drawing.SystemColors.Control
        Me.Label116.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label116.Location = New System.Drawing.Point(252, 79)
        Me.Label116.Name = "Label116"
        Me.Label116.Size = New System.Drawing.Size(32, 13)
        Me.Label116.TabIndex = 83
        Me.Label116.Text = "Ende"
        Me.ToolTip1.SetToolTip(Me.Label116, "Date/Time")
        '
        'GroupBox20
        '
        Me.GroupBox20.Location = New System.Drawing.Point(7, 92)
        Me.GroupBox20.Name = "GroupBox20"
        Me.GroupBox20.Size = New System.Drawing.Size(642, 8)
        Me.GroupBox20.TabIndex = 118
        Me.GroupBox20.TabStop = False
        '
        'Label138
        '
        Me.Label138.AutoSize = True
        Me.Label138.BackColor = System.Drawing.SystemColors.Control
        Me.Label138.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label138.Location = New System.Drawing.Point(8, 103)
        Me.Label138.Name = "Label138"
        Me.Label138.Size = New System.Drawing.Size(72, 13)
        Me.Label138.TabIndex = 117
        Me.Label138.Text = "Niederschlag:"
        '
        'txXLSNiederschlag
        '
        Me.txXLSNiederschlag.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txXLSNiederschlag.Location = New System.Drawing.Point(211, 99)
        Me.txXLSNiederschlag.Name = "txXLSNiederschlag"
        Me.txXLSNiederschlag.Size = New System.Drawing.Size(35, 20)
        Me.txXLSNiederschlag.TabIndex = 115
        '
        'Label139
        '
        Me.Label139.AutoSize = True
        Me.Label139.BackColor = System.Drawing.SystemColors.Control
        Me.Label139.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label139.Location = New System.Drawing.Point(144, 103)
        Me.Label139.Name = "Label139"
        Me.Label139.Size = New System.Drawing.Size(65, 13)
        Me.Label139.TabIndex = 116
        Me.Label139.Text = "Menge [mm]"
        Me.ToolTip1.SetToolTip(Me.Label139, "Spaltennummer Niederschlagsmenge")
        '
        'txXLSKÜDauer
        '
        Me.txXLSKÜDauer.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txXLSKÜDauer.Location = New System.Drawing.Point(364, 48)
        Me.txXLSKÜDauer.Name = "txXLSKÜDauer"
        Me.txXLSKÜDauer.Size = New System.Drawing.Size(35, 20)
        Me.txXLSKÜDauer.TabIndex = 114
        '
        'Label86
        '
        Me.Label86.AutoSize = True
        Me.Label86.BackColor = System.Drawing.SystemColors.Control
        Me.Label86.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label86.Location = New System.Drawing.Point(326, 52)
        Me.Label86.Name = "Label86"
        Me.Label86.Size = New System.Drawing.Size(36, 13)
        Me.Label86.TabIndex = 113
        Me.Label86.Text = "Dauer"
        Me.ToolTip1.SetToolTip(Me.Label86, "L/s")
        '
        'txXLSKÜBeginn
        '
        Me.txXLSKÜBeginn.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txXLSKÜBeginn.Location = New System.Drawing.Point(210, 48)
        Me.txXLSKÜBeginn.Name = "txXLSKÜBeginn"
        Me.txXLSKÜBeginn.Size = New System.Drawing.Size(35, 20)
        Me.txXLSKÜBeginn.TabIndex = 109
        '
        'Label133
        '
        Me.Label133.AutoSize = True
        Me.Label133.BackColor = System.Drawing.SystemColors.Control
        Me.Label133.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label133.Location = New System.Drawing.Point(167, 52)
        Me.Label133.Name = "Label133"
        Me.Label133.Size = New System.Drawing.Size(40, 13)
        Me.Label133.TabIndex = 112
        Me.Label133.Text = "Beginn"
        Me.ToolTip1.SetToolTip(Me.Label133, "Date/Time")
        '
        'txXLSKÜEnde
        '
        Me.txXLSKÜEnde.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txXLSKÜEnde.Location = New System.Drawing.Point(284, 48)
        Me.txXLSKÜEnde.Name = "txXLSKÜEnde"
        Me.txXLSKÜEnde.Size = New System.Drawing.Size(35, 20)
        Me.txXLSKÜEnde.TabIndex = 110
        '
        'Label135
        '
        Me.Label135.AutoSize = True
        Me.Label135.BackColor = System.Drawing.SystemColors.Control
        Me.Label135.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label135.Location = New System.Drawing.Point(252, 52)
        Me.Label135.Name = "Label135"
        Me.Label135.Size = New System.Drawing.Size(32, 13)
        Me.Label135.TabIndex = 111
        Me.Label135.Text = "Ende"
        Me.ToolTip1.SetToolTip(Me.Label135, "Date/Time")
        '
        'txXLSBEDauer
        '
        Me.txXLSBEDauer.BackColor = System.Drawing.SystemColors.Window
        Me.txXLSBEDauer.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txXLSBEDauer.Location = New System.Drawing.Point(364, 20)
        Me.txXLSBEDauer.Name = "txXLSBEDauer"
        Me.txXLSBEDauer.Size = New System.Drawing.Size(35, 20)
        Me.txXLSBEDauer.TabIndex = 77
        '
        'Label109
        '
        Me.Label109.AutoSize = True
        Me.Label109.BackColor = System.Drawing.SystemColors.Control
        Me.Label109.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label109.Location = New System.Drawing.Point(326, 24)
        Me.Label109.Name = "Label109"
        Me.Label109.Size = New System.Drawing.Size(36, 13)
        Me.Label109.TabIndex = 97
        Me.Label109.Text = "Dauer"
        Me.ToolTip1.SetToolTip(Me.Label109, "m")
        '
        'Label110
        '
        Me.Label110.AutoSize = True
        Me.Label110.BackColor = System.Drawing.SystemColors.Control
        Me.Label110.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label110.ForeColor = System.Drawing.Color.Black
        Me.Label110.Location = New System.Drawing.Point(6, 52)
        Me.Label110.Name = "Label110"
        Me.Label110.Size = New System.Drawing.Size(84, 13)
        Me.Label110.TabIndex = 94
        Me.Label110.Text = "Klärüberlauf KÜ:"
        '
        'txXLSKÜm3
        '
        Me.txXLSKÜm3.BackColor = System.Drawing.SystemColors.Window
        Me.txXLSKÜm3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txXLSKÜm3.Location = New System.Drawing.Point(483, 48)
        Me.txXLSKÜm3.Name = "txXLSKÜm3"
        Me.txXLSKÜm3.Size = New System.Drawing.Size(35, 20)
        Me.txXLSKÜm3.TabIndex = 85
        '
        'Label111
        '
        Me.Label111.AutoSize = True
        Me.Label111.BackColor = System.Drawing.SystemColors.Control
        Me.Label111.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label111.Location = New System.Drawing.Point(412, 51)
        Me.Label111.Name = "Label111"
        Me.Label111.Size = New System.Drawing.Size(71, 13)
        Me.Label111.TabIndex = 92
        Me.Label111.Text = "Q Menge [m³]"
        Me.ToolTip1.SetToolTip(Me.Label111, "m³")
        '
        'Label117
        '
        Me.Label117.AutoSize = True
        Me.Label117.BackColor = System.Drawing.SystemColors.Control
        Me.Label117.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label117.Location = New System.Drawing.Point(5, 25)
        Me.Label117.Name = "Label117"
        Me.Label117.Size = New System.Drawing.Size(98, 13)
        Me.Label117.TabIndex = 82
        Me.Label117.Text = "Beckeneinstau BE:"
        '
        'txXLSBEHmaxZeit
        '
        Me.txXLSBEHmaxZeit.BackColor = System.Drawing.SystemColors.Window
        Me.txXLSBEHmaxZeit.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txXLSBEHmaxZeit.Location = New System.Drawing.Point(591, 20)
        Me.txXLSBEHmaxZeit.Name = "txXLSBEHmaxZeit"
        Me.txXLSBEHmaxZeit.Size = New System.Drawing.Size(35, 20)
        Me.txXLSBEHmaxZeit.TabIndex = 79
        '
        'txXLSBEBeginn
        '
        Me.txXLSBEBeginn.BackColor = System.Drawing.Color.LightGoldenrodYellow
        Me.txXLSBEBeginn.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txXLSBEBeginn.Location = New System.Drawing.Point(210, 20)
        Me.txXLSBEBeginn.Name = "txXLSBEBeginn"
        Me.txXLSBEBeginn.Size = New System.Drawing.Size(35, 20)
        Me.txXLSBEBeginn.TabIndex = 75
        '
        'txXLSBEHmaxM
        '
        Me.txXLSBEHmaxM.BackColor = System.Drawing.SystemColors.Window
        Me.txXLSBEHmaxM.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txXLSBEHmaxM.Location = New System.Drawing.Point(483, 20)
        Me.txXLSBEHmaxM.Name = "txXLSBEHmaxM"
        Me.txXLSBEHmaxM.Size = New System.Drawing.Size(35, 20)
        Me.txXLSBEHmaxM.TabIndex = 78
        '
        'Label118
        '
        Me.Label118.AutoSize = True
        Me.Label118.BackColor = System.Drawing.SystemColors.Control
        Me.Label118.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label118.Location = New System.Drawing.Point(166, 25)
        Me.Label118.Name = "Label118"
        Me.Label118.Size = New System.Drawing.Size(40, 13)
        Me.Label118.TabIndex = 79
        Me.Label118.Text = "Beginn"
        Me.ToolTip1.SetToolTip(Me.Label118, "Date/Time")
        '
        'txXLSBEEnde
        '
        Me.txXLSBEEnde.BackColor = System.Drawing.Color.LightGoldenrodYellow
        Me.txXLSBEEnde.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txXLSBEEnde.Location = New System.Drawing.Point(284, 20)
        Me.txXLSBEEnde.Name = "txXLSBEEnde"
        Me.txXLSBEEnde.Size = New System.Drawing.Size(35, 20)
        Me.txXLSBEEnde.TabIndex = 76
        '
        'Label119
        '
        Me.Label119.AutoSize = True
        Me.Label119.BackColor = System.Drawing.SystemColors.Control
        Me.Label119.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label119.Location = New System.Drawing.Point(524, 24)
        Me.Label119.Name = "Label119"
        Me.Label119.Size = New System.Drawing.Size(62, 13)
        Me.Label119.TabIndex = 63
        Me.Label119.Text = "Uhrzeit max"
        Me.ToolTip1.SetToolTip(Me.Label119, "Date/Time")
        '
        'Label120
        '
        Me.Label120.AutoSize = True
        Me.Label120.BackColor = System.Drawing.SystemColors.Control
        Me.Label120.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label120.Location = New System.Drawing.Point(427, 24)
        Me.Label120.Name = "Label120"
        Me.Label120.Size = New System.Drawing.Size(55, 13)
        Me.Label120.TabIndex = 61
        Me.Label120.Text = "Höhe max"
        Me.ToolTip1.SetToolTip(Me.Label120, "m")
        '
        'Label121
        '
        Me.Label121.AutoSize = True
        Me.Label121.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label121.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label121.Location = New System.Drawing.Point(221, 2)
        Me.Label121.Name = "Label121"
        Me.Label121.Size = New System.Drawing.Size(229, 13)
        Me.Label121.TabIndex = 38
        Me.Label121.Text = "<<  Spalten-Nummern in der XLS-Quelldatei  >>"
        '
        'Label123
        '
        Me.Label123.AutoSize = True
        Me.Label123.BackColor = System.Drawing.SystemColors.Control
        Me.Label123.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label123.Location = New System.Drawing.Point(252, 24)
        Me.Label123.Name = "Label123"
        Me.Label123.Size = New System.Drawing.Size(32, 13)
        Me.Label123.TabIndex = 58
        Me.Label123.Text = "Ende"
        Me.ToolTip1.SetToolTip(Me.Label123, "Date/Time")
        '
        'GroupBox10
        '
        Me.GroupBox10.Location = New System.Drawing.Point(7, 38)
        Me.GroupBox10.Name = "GroupBox10"
        Me.GroupBox10.Size = New System.Drawing.Size(642, 8)
        Me.GroupBox10.TabIndex = 95
        Me.GroupBox10.TabStop = False
        '
        'GroupBox11
        '
        Me.GroupBox11.Location = New System.Drawing.Point(7, 65)
        Me.GroupBox11.Name = "GroupBox11"
        Me.GroupBox11.Size = New System.Drawing.Size(642, 8)
        Me.GroupBox11.TabIndex = 96
        Me.GroupBox11.TabStop = False
        '
        'TabPage9
        '
        Me.TabPage9.BackColor = System.Drawing.SystemColors.Control
        Me.TabPage9.Controls.Add(Me.Label155)
        Me.TabPage9.Controls.Add(Me.lbmcm3XL)
        Me.TabPage9.Controls.Add(Me.GroupBox27)
        Me.TabPage9.Controls.Add(Me.lbmcm1XL)
        Me.TabPage9.Controls.Add(Me.Label128)
        Me.TabPage9.Controls.Add(Me.Label145)
        Me.TabPage9.Controls.Add(Me.txSBW4ParNameBUNiveauXL)
        Me.TabPage9.Controls.Add(Me.GroupBox28)
        Me.TabPage9.Controls.Add(Me.Label158)
        Me.TabPage9.Controls.Add(Me.txSBW4BENullMXL)
        Me.TabPage9.Controls.Add(Me.txSBW4ParNameKUNiveauXL)
        Me.TabPage9.Controls.Add(Me.txSBW4BUmXL)
        Me.TabPage9.Controls.Add(Me.Label157)
        Me.TabPage9.Controls.Add(Me.txSBW4ZeitstempelXL)
        Me.TabPage9.Controls.Add(Me.txSBW4ParNameNiederschlagXL)
        Me.TabPage9.Controls.Add(Me.lbmcm2XL)
        Me.TabPage9.Controls.Add(Me.Label144)
        Me.TabPage9.Controls.Add(Me.Label146)
        Me.TabPage9.Controls.Add(Me.txSBW4KUmXL)
        Me.TabPage9.Controls.Add(Me.txSBW4ParNameBUXL)
        Me.TabPage9.Controls.Add(Me.Label156)
        Me.TabPage9.Controls.Add(Me.txSBW4ParNameKUXL)
        Me.TabPage9.Controls.Add(Me.Label147)
        Me.TabPage9.Controls.Add(Me.Label148)
        Me.TabPage9.Controls.Add(Me.txSBW4NutzwertXL)
        Me.TabPage9.Controls.Add(Me.Label149)
        Me.TabPage9.Controls.Add(Me.txSBW4PARXL)
        Me.TabPage9.Controls.Add(Me.Label150)
        Me.TabPage9.Controls.Add(Me.Label151)
        Me.TabPage9.Controls.Add(Me.txSBW4FaktorXL)
        Me.TabPage9.Controls.Add(Me.Label152)
        Me.TabPage9.Controls.Add(Me.txSBW4ParNameHöhenstandXL)
        Me.TabPage9.Controls.Add(Me.Label153)
        Me.TabPage9.Controls.Add(Me.Label159)
        Me.TabPage9.Location = New System.Drawing.Point(4, 24)
        Me.TabPage9.Name = "TabPage9"
        Me.TabPage9.Size = New System.Drawing.Size(734, 191)
        Me.TabPage9.TabIndex = 2
        Me.TabPage9.Text = "Sonderbauwerk (xl_4)"
        '
        'Label155
        '
        Me.Label155.AutoSize = True
        Me.Label155.BackColor = System.Drawing.Color.Gainsboro
        Me.Label155.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label155.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label155.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label155.Location = New System.Drawing.Point(10, 123)
        Me.Label155.Name = "Label155"
        Me.Label155.Size = New System.Drawing.Size(318, 15)
        Me.Label155.TabIndex = 167
        Me.Label155.Text = "Ermittlung der Überlaufzeit falls keine Überlaufmenge verfügbar ist"
        '
        'lbmcm3XL
        '
        Me.lbmcm3XL.AutoSize = True
        Me.lbmcm3XL.BackColor = System.Drawing.Color.Gainsboro
        Me.lbmcm3XL.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbmcm3XL.Location = New System.Drawing.Point(151, 168)
        Me.lbmcm3XL.Name = "lbmcm3XL"
        Me.lbmcm3XL.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lbmcm3XL.Size = New System.Drawing.Size(15, 13)
        Me.lbmcm3XL.TabIndex = 163
        Me.lbmcm3XL.Text = "m"
        Me.lbmcm3XL.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ToolTip1.SetToolTip(Me.lbmcm3XL, "Wasserstandshöhe im Becken (m)" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "die den Einstaubeginn festlegt.")
        '
        'GroupBox27
        '
        Me.GroupBox27.Controls.Add(Me.Label140)
        Me.GroupBox27.Controls.Add(Me.rbUberlaufMengeLSXL)
        Me.GroupBox27.Controls.Add(Me.rbUberlaufMengeM3XL)
        Me.GroupBox27.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox27.Location = New System.Drawing.Point(15, 80)
        Me.GroupBox27.Name = "GroupBox27"
        Me.GroupBox27.Size = New System.Drawing.Size(172, 27)
        Me.GroupBox27.TabIndex = 160
        Me.GroupBox27.TabStop = False
        '
        'Label140
        '
        Me.Label140.AutoSize = True
        Me.Label140.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label140.Location = New System.Drawing.Point(6, 10)
        Me.Label140.Name = "Label140"
        Me.Label140.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label140.Size = New System.Drawing.Size(79, 13)
        Me.Label140.TabIndex = 127
        Me.Label140.Text = "Überlaufmenge"
        Me.Label140.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ToolTip1.SetToolTip(Me.Label140, "Überlaufmenge (Dimension) in der CSV-Datei")
        '
        'rbUberlaufMengeLSXL
        '
        Me.rbUberlaufMengeLSXL.AutoSize = True
        Me.rbUberlaufMengeLSXL.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rbUberlaufMengeLSXL.Location = New System.Drawing.Point(119, 8)
        Me.rbUberlaufMengeLSXL.Name = "rbUberlaufMengeLSXL"
        Me.rbUberlaufMengeLSXL.Size = New System.Drawing.Size(45, 17)
        Me.rbUberlaufMengeLSXL.TabIndex = 110
        Me.rbUberlaufMengeLSXL.Text = "Liter"
        Me.ToolTip1.SetToolTip(Me.rbUberlaufMengeLSXL, "Aus den  einzelnen l/s - Werten im Zeitraum wird  " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "die Gesamtmenge  in m³ err" & _
                "echnet. " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Zeitraum:  Beckeneinstaubeginn bis Beckeneinstauende")
        Me.rbUberlaufMengeLSXL.UseVisualStyleBackColor = True
        '
        'rbUberlaufMengeM3XL
        '
        Me.rbUberlaufMengeM3XL.AutoSize = True
        Me.rbUberlaufMengeM3XL.Checked = True
        Me.rbUberlaufMengeM3XL.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rbUberlaufMengeM3XL.Location = New System.Drawing.Point(85, 8)
        Me.rbUberlaufMengeM3XL.Name = "rbUberlaufMengeM3XL"
        Me.rbUberlaufMengeM3XL.Size = New System.Drawing.Size(36, 17)
        Me.rbUberlaufMengeM3XL.TabIndex = 111
        Me.rbUberlaufMengeM3XL.TabStop = True
        Me.rbUberlaufMengeM3XL.Text = "m³"
        Me.ToolTip1.SetToolTip(Me.rbUberlaufMengeM3XL, "Fertiger, vom Prozessleitsystem ermittelter Wert in m³." & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Alle Werte im Zeitraum werden ad" & _
                "diert." & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Zeitraum:  Beckeneinstaubegin bis Beckeneinstauende")
        Me.rbUberlaufMengeM3XL.UseVisualStyleBackColor = True
        '
        'lbmcm1XL
        '
        Me.lbmcm1XL.AutoSize = True
        Me.lbmcm1XL.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbmcm1XL.Location = New System.Drawing.Point(183, 36)
        Me.lbmcm1XL.Name = "lbmcm1XL"
        Me.lbmcm1XL.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lbmcm1XL.Size = New System.Drawing.Size(16, 13)
        Me.lbmcm1XL.TabIndex = 161
        Me.lbmcm1XL.Text = "m"
        Me.lbmcm1XL.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ToolTip1.SetToolTip(Me.lbmcm1XL, "Wasserstandshöhe im Becken (m)" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "die den Einstaubeginn festlegt.")
        '
        'Label128
        '
        Me.Label128.AutoSize = True
        Me.Label128.BackColor = System.Drawing.Color.Gainsboro
        Me.Label128.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label128.Location = New System.Drawing.Point(19, 166)
        Me.Label128.Name = "Label128"
        Me.Label128.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label128.Size = New System.Drawing.Size(85, 13)
        Me.Label128.TabIndex = 157
        Me.Label128.Text = "Schwelle BÜ bei"
        Me.Label128.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ToolTip1.SetToolTip(Me.Label128, "Höhe der Überlaufschwelle (m) vom Beckenüberlauf")
        '
        'Label145
        '
        Me.Label145.AutoSize = True
        Me.Label145.BackColor = System.Drawing.Color.Gainsboro
        Me.Label145.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label145.Location = New System.Drawing.Point(19, 145)
        Me.Label145.Name = "Label145"
        Me.Label145.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label145.Size = New System.Drawing.Size(85, 13)
        Me.Label145.TabIndex = 156
        Me.Label145.Text = "Schwelle KÜ bei"
        Me.Label145.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ToolTip1.SetToolTip(Me.Label145, "Höhe der Überlaufschwelle (m) vom Klärüberlauf")
        '
        'txSBW4ParNameBUNiveauXL
        '
        Me.txSBW4ParNameBUNiveauXL.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txSBW4ParNameBUNiveauXL.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txSBW4ParNameBUNiveauXL.Location = New System.Drawing.Point(497, 161)
        Me.txSBW4ParNameBUNiveauXL.MinimumSize = New System.Drawing.Size(58, 4)
        Me.txSBW4ParNameBUNiveauXL.Name = "txSBW4ParNameBUNiveauXL"
        Me.txSBW4ParNameBUNiveauXL.Size = New System.Drawing.Size(229, 20)
        Me.txSBW4ParNameBUNiveauXL.TabIndex = 169
        '
        'GroupBox28
        '
        Me.GroupBox28.Controls.Add(Me.rbCMXL)
        Me.GroupBox28.Controls.Add(Me.Label143)
        Me.GroupBox28.Controls.Add(Me.rbMXL)
        Me.GroupBox28.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox28.Location = New System.Drawing.Point(15, 54)
        Me.GroupBox28.Name = "GroupBox28"
        Me.GroupBox28.Size = New System.Drawing.Size(172, 27)
        Me.GroupBox28.TabIndex = 159
        Me.GroupBox28.TabStop = False
        '
        'rbCMXL
        '
        Me.rbCMXL.AutoSize = True
        Me.rbCMXL.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rbCMXL.Location = New System.Drawing.Point(120, 9)
        Me.rbCMXL.Name = "rbCMXL"
        Me.rbCMXL.Size = New System.Drawing.Size(39, 17)
        Me.rbCMXL.TabIndex = 130
        Me.rbCMXL.Text = "cm"
        Me.ToolTip1.SetToolTip(Me.rbCMXL, "Aus den  einzelnen l/s - Werten im Zeitraum wird  " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "die Gesamtmenge  in m³ err" & _
                "echnet. " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Zeitraum:  Beckeneinstaubeginn bis Beckeneinstauende")
        Me.rbCMXL.UseVisualStyleBackColor = True
        '
        'Label143
        '
        Me.Label143.AutoSize = True
        Me.Label143.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label143.Location = New System.Drawing.Point(10, 11)
        Me.Label143.Name = "Label143"
        Me.Label143.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label143.Size = New System.Drawing.Size(50, 13)
        Me.Label143.TabIndex = 132
        Me.Label143.Text = "Höhen in"
        Me.Label143.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ToolTip1.SetToolTip(Me.Label143, "Überlaufmenge (Dimension) in der CSV-Datei")
        '
        'rbMXL
        '
        Me.rbMXL.AutoSize = True
        Me.rbMXL.Checked = True
        Me.rbMXL.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rbMXL.Location = New System.Drawing.Point(86, 9)
        Me.rbMXL.Name = "rbMXL"
        Me.rbMXL.Size = New System.Drawing.Size(33, 17)
        Me.rbMXL.TabIndex = 131
        Me.rbMXL.TabStop = True
        Me.rbMXL.Text = "m"
        Me.ToolTip1.SetToolTip(Me.rbMXL, "Fertiger, vom Prozessleitsystem ermittelter Wert in m³." & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Alle Werte im Zeitraum werden ad" & _
                "diert." & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Zeitraum:  Beckeneinstaubegin bis Beckeneinstauende")
        Me.rbMXL.UseVisualStyleBackColor = True
        '
        'Label158
        '
        Me.Label158.AutoSize = True
        Me.Label158.BackColor = System.Drawing.Color.Gainsboro
        Me.Label158.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label158.Location = New System.Drawing.Point(244, 144)
        Me.Label158.Name = "Label158"
        Me.Label158.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label158.Size = New System.Drawing.Size(251, 13)
        Me.Label158.TabIndex = 170
        Me.Label158.Text = "Niveaumessung Klärüberlauf KÜ (Parmametername)"
        Me.Label158.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ToolTip1.SetToolTip(Me.Label158, "Parametername in der CSV-Datei" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Höhenstandsmessung vom Klärüberlauf")
        '
        'txSBW4BENullMXL
        '
        Me.txSBW4BENullMXL.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txSBW4BENullMXL.Location = New System.Drawing.Point(141, 32)
        Me.txSBW4BENullMXL.Name = "txSBW4BENullMXL"
        Me.txSBW4BENullMXL.Size = New System.Drawing.Size(42, 20)
        Me.txSBW4BENullMXL.TabIndex = 144
        Me.txSBW4BENullMXL.Text = "0"
        '
        'txSBW4ParNameKUNiveauXL
        '
        Me.txSBW4ParNameKUNiveauXL.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txSBW4ParNameKUNiveauXL.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    End Sub

End Class
