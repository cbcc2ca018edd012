Partial Class frmModule
    Inherits System.Windows.Forms.Form

    'Hinweis: Die folgende Prozedur ist für den Windows Form-Designer erforderlich.
    'Das Bearbeiten ist mit dem Windows Form-Designer möglich.  
    'Das Bearbeiten mit dem Code-Editor ist nicht möglich.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponentPart3()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmModule))
        '
        'Label160
        '
        Me.Label160.Size = New System.Drawing.Size(74, 13)
        Me.Label160.TabIndex = 84
        Me.Label160.Text = "Datum Uhrzeit"
        '
        'Label161
        '
        Me.Label161.AutoSize = True
        Me.Label161.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label161.Location = New System.Drawing.Point(79, 11)
        Me.Label161.Name = "Label161"
        Me.Label161.Size = New System.Drawing.Size(94, 13)
        Me.Label161.TabIndex = 82
        Me.Label161.Text = "Parameter (Spalte)"
        '
        'Label162
        '
        Me.Label162.AutoSize = True
        Me.Label162.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label162.Location = New System.Drawing.Point(7, 96)
        Me.Label162.Name = "Label162"
        Me.Label162.Size = New System.Drawing.Size(51, 13)
        Me.Label162.TabIndex = 80
        Me.Label162.Text = "Q Menge"
        '
        'cbSB_KU_Ende
        '
        Me.cbSB_KU_Ende.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbSB_KU_Ende.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cbSB_KU_Ende.FormattingEnabled = True
        Me.cbSB_KU_Ende.Location = New System.Drawing.Point(82, 48)
        Me.cbSB_KU_Ende.Name = "cbSB_KU_Ende"
        Me.cbSB_KU_Ende.Size = New System.Drawing.Size(228, 21)
        Me.cbSB_KU_Ende.TabIndex = 21
        '
        'Label164
        '
        Me.Label164.AutoSize = True
        Me.Label164.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label164.Location = New System.Drawing.Point(6, 52)
        Me.Label164.Name = "Label164"
        Me.Label164.Size = New System.Drawing.Size(32, 13)
        Me.Label164.TabIndex = 75
        Me.Label164.Text = "Ende"
        '
        'cbSB_KU_Beginn
        '
        Me.cbSB_KU_Beginn.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbSB_KU_Beginn.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cbSB_KU_Beginn.FormattingEnabled = True
        Me.cbSB_KU_Beginn.Location = New System.Drawing.Point(82, 25)
        Me.cbSB_KU_Beginn.Name = "cbSB_KU_Beginn"
        Me.cbSB_KU_Beginn.Size = New System.Drawing.Size(228, 21)
        Me.cbSB_KU_Beginn.TabIndex = 20
        '
        'Label165
        '
        Me.Label165.AutoSize = True
        Me.Label165.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label165.Location = New System.Drawing.Point(6, 28)
        Me.Label165.Name = "Label165"
        Me.Label165.Size = New System.Drawing.Size(40, 13)
        Me.Label165.TabIndex = 74
        Me.Label165.Text = "Beginn"
        '
        'TabPage10
        '
        Me.TabPage10.BackColor = System.Drawing.SystemColors.Control
        Me.TabPage10.Controls.Add(Me.GroupBox25)
        Me.TabPage10.Location = New System.Drawing.Point(4, 22)
        Me.TabPage10.Name = "TabPage10"
        Me.TabPage10.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage10.Size = New System.Drawing.Size(417, 116)
        Me.TabPage10.TabIndex = 1
        Me.TabPage10.Text = "Beckenüberlauf"
        '
        'GroupBox25
        '
        Me.GroupBox25.Controls.Add(Me.Label152)
        Me.GroupBox25.Controls.Add(Me.cbSB_BU_Dauer)
        Me.GroupBox25.Controls.Add(Me.Label153)
        Me.GroupBox25.Controls.Add(Me.Label130)
        Me.GroupBox25.Controls.Add(Me.Label131)
        Me.GroupBox25.Controls.Add(Me.Label132)
        Me.GroupBox25.Controls.Add(Me.Label134)
        Me.GroupBox25.Controls.Add(Me.cbSB_BU_m3)
        Me.GroupBox25.Controls.Add(Me.Label135)
        Me.GroupBox25.Controls.Add(Me.cbSB_BU_Ende)
        Me.GroupBox25.Controls.Add(Me.Label146)
        Me.GroupBox25.Controls.Add(Me.cbSB_BU_Beginn)
        Me.GroupBox25.Controls.Add(Me.Label147)
        Me.GroupBox25.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox25.Location = New System.Drawing.Point(3, 1)
        Me.GroupBox25.Name = "GroupBox25"
        Me.GroupBox25.Size = New System.Drawing.Size(411, 145)
        Me.GroupBox25.TabIndex = 76
        Me.GroupBox25.TabStop = False
        '
        'Label152
        '
        Me.Label152.AutoSize = True
        Me.Label152.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label152.Location = New System.Drawing.Point(314, 74)
        Me.Label152.Name = "Label152"
        Me.Label152.Size = New System.Drawing.Size(26, 13)
        Me.Label152.TabIndex = 90
        Me.Label152.Text = "Std."
        '
        'cbSB_BU_Dauer
        '
        Me.cbSB_BU_Dauer.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbSB_BU_Dauer.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cbSB_BU_Dauer.FormattingEnabled = True
        Me.cbSB_BU_Dauer.Location = New System.Drawing.Point(82, 71)
        Me.cbSB_BU_Dauer.Name = "cbSB_BU_Dauer"
        Me.cbSB_BU_Dauer.Size = New System.Drawing.Size(228, 21)
        Me.cbSB_BU_Dauer.TabIndex = 88
        '
        'Label153
        '
        Me.Label153.AutoSize = True
        Me.Label153.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label153.Location = New System.Drawing.Point(7, 75)
        Me.Label153.Name = "Label153"
        Me.Label153.Size = New System.Drawing.Size(36, 13)
        Me.Label153.TabIndex = 89
        Me.Label153.Text = "Dauer"
        '
        'Label130
        '
        Me.Label130.AutoSize = True
        Me.Label130.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label130.Location = New System.Drawing.Point(314, 97)
        Me.Label130.Name = "Label130"
        Me.Label130.Size = New System.Drawing.Size(18, 13)
        Me.Label130.TabIndex = 86
        Me.Label130.Text = "m³"
        '
        'Label131
        '
        Me.Label131.AutoSize = True
        Me.Label131.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label131.Location = New System.Drawing.Point(313, 52)
        Me.Label131.Name = "Label131"
        Me.Label131.Size = New System.Drawing.Size(74, 13)
        Me.Label131.TabIndex = 85
        Me.Label131.Text = "Datum Uhrzeit"
        '
        'Label132
        '
        Me.Label132.AutoSize = True
        Me.Label132.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label132.Location = New System.Drawing.Point(313, 29)
        Me.Label132.Name = "Label132"
        Me.Label132.Size = New System.Drawing.Size(74, 13)
        Me.Label132.TabIndex = 84
        Me.Label132.Text = "Datum Uhrzeit"
        '
        'Label134
        '
        Me.Label134.AutoSize = True
        Me.Label134.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label134.Location = New System.Drawing.Point(79, 12)
        Me.Label134.Name = "Label134"
        Me.Label134.Size = New System.Drawing.Size(94, 13)
        Me.Label134.TabIndex = 82
        Me.Label134.Text = "Parameter (Spalte)"
        '
        'cbSB_BU_m3
        '
        Me.cbSB_BU_m3.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbSB_BU_m3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cbSB_BU_m3.FormattingEnabled = True
        Me.cbSB_BU_m3.Location = New System.Drawing.Point(82, 94)
        Me.cbSB_BU_m3.Name = "cbSB_BU_m3"
        Me.cbSB_BU_m3.Size = New System.Drawing.Size(228, 21)
        Me.cbSB_BU_m3.TabIndex = 23
        '
        'Label135
        '
        Me.Label135.AutoSize = True
        Me.Label135.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label135.Location = New System.Drawing.Point(7, 97)
        Me.Label135.Name = "Label135"
        Me.Label135.Size = New System.Drawing.Size(51, 13)
        Me.Label135.TabIndex = 80
        Me.Label135.Text = "Q Menge"
        '
        'cbSB_BU_Ende
        '
        Me.cbSB_BU_Ende.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbSB_BU_Ende.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cbSB_BU_Ende.FormattingEnabled = True
        Me.cbSB_BU_Ende.Location = New System.Drawing.Point(82, 49)
        Me.cbSB_BU_Ende.Name = "cbSB_BU_Ende"
        Me.cbSB_BU_Ende.Size = New System.Drawing.Size(228, 21)
        Me.cbSB_BU_Ende.TabIndex = 21
        '
        'Label146
        '
        Me.Label146.AutoSize = True
        Me.Label146.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label146.Location = New System.Drawing.Point(6, 53)
        Me.Label146.Name = "Label146"
        Me.Label146.Size = New System.Drawing.Size(32, 13)
        Me.Label146.TabIndex = 75
        Me.Label146.Text = "Ende"
        '
        'cbSB_BU_Beginn
        '
        Me.cbSB_BU_Beginn.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbSB_BU_Beginn.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cbSB_BU_Beginn.FormattingEnabled = True
        Me.cbSB_BU_Beginn.Location = New System.Drawing.Point(82, 26)
        Me.cbSB_BU_Beginn.Name = "cbSB_BU_Beginn"
        Me.cbSB_BU_Beginn.Size = New System.Drawing.Size(228, 21)
        Me.cbSB_BU_Beginn.TabIndex = 20
        '
        'Label147
        '
        Me.Label147.AutoSize = True
        Me.Label147.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label147.Location = New System.Drawing.Point(6, 29)
        Me.Label147.Name = "Label147"
        Me.Label147.Size = New System.Drawing.Size(40, 13)
        Me.Label147.TabIndex = 74
        Me.Label147.Text = "Beginn"
        '
        'TabPage11
        '
        Me.TabPage11.BackColor = System.Drawing.SystemColors.Control
        Me.TabPage11.Controls.Add(Me.Label148)
        Me.TabPage11.Controls.Add(Me.cbSB_Niederschlag)
        Me.TabPage11.Controls.Add(Me.Label140)
        Me.TabPage11.Controls.Add(Me.Label144)
        Me.TabPage11.Location = New System.Drawing.Point(4, 22)
        Me.TabPage11.Name = "TabPage11"
        Me.TabPage11.Size = New System.Drawing.Size(417, 116)
        Me.TabPage11.TabIndex = 2
        Me.TabPage11.Text = "Niederschlag"
        '
        'cbxSB_Niederschlag
        '
        Me.cbxSB_Niederschlag.AutoSize = True
        Me.cbxSB_Niederschlag.Checked = True
        Me.cbxSB_Niederschlag.CheckState = System.Windows.Forms.CheckState.Checked
        Me.cbxSB_Niederschlag.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cbxSB_Niederschlag.Location = New System.Drawing.Point(24, 310)
        Me.cbxSB_Niederschlag.Name = "cbxSB_Niederschlag"
        Me.cbxSB_Niederschlag.Size = New System.Drawing.Size(380, 19)
        Me.cbxSB_Niederschlag.TabIndex = 91
        Me.cbxSB_Niederschlag.Text = "Niederschlag im Jahresbericht nur bei Beckeneinstau berechnen"
        Me.ToolTip1.SetToolTip(Me.cbxSB_Niederschlag, resources.GetString("cbxSB_Niederschlag.ToolTip"))
        Me.cbxSB_Niederschlag.UseVisualStyleBackColor = True
        '
        'Label148
        '
        Me.Label148.AutoSize = True
        Me.Label148.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label148.Location = New System.Drawing.Point(117, 8)
        Me.Label148.Name = "Label148"
        Me.Label148.Size = New System.Drawing.Size(94, 13)
        Me.Label148.TabIndex = 90
        Me.Label148.Text = "Parameter (Spalte)"
        '
        'cbSB_Niederschlag
        '
        Me.cbSB_Niederschlag.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbSB_Niederschlag.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cbSB_Niederschlag.FormattingEnabled = True
        Me.cbSB_Niederschlag.Location = New System.Drawing.Point(115, 23)
        Me.cbSB_Niederschlag.Name = "cbSB_Niederschlag"
        Me.cbSB_Niederschlag.Size = New System.Drawing.Size(228, 21)
        Me.cbSB_Niederschlag.TabIndex = 87
        '
        'Label140
        '
        Me.Label140.AutoSize = True
        Me.Label140.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label140.Location = New System.Drawing.Point(347, 26)
        Me.Label140.Name = "Label140"
        Me.Label140.Size = New System.Drawing.Size(23, 13)
        Me.Label140.TabIndex = 89
        Me.Label140.Text = "mm"
        '
        'Label144
        '
        Me.Label144.AutoSize = True
        Me.Label144.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label144.Location = New System.Drawing.Point(6, 27)
        Me.Label144.Name = "Label144"
        Me.Label144.Size = New System.Drawing.Size(106, 13)
        Me.Label144.TabIndex = 88
        Me.Label144.Text = "Niederschlagsmenge"
        '
        'Label155
        '
        Me.Label155.AutoSize = True
        Me.Label155.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label155.Location = New System.Drawing.Point(5, 5)
        Me.Label155.Name = "Label155"
        Me.Label155.Size = New System.Drawing.Size(404, 13)
        Me.Label155.TabIndex = 78
        Me.Label155.Text = "Hinweis:  Mindestens Beckeinstau 'BE Beginn' und  'BE Ende' muss eingestellt sein" & _
            ". "
        '
        'GroupBox24
        '
        Me.GroupBox24.Controls.Add(Me.txSB_BE_Abm)
        Me.GroupBox24.Controls.Add(Me.Label170)
        Me.GroupBox24.Controls.Add(Me.Label171)
        Me.GroupBox24.Controls.Add(Me.Label150)
        Me.GroupBox24.Controls.Add(Me.cbSB_BE_Dauer)
        Me.GroupBox24.Controls.Add(Me.Label151)
        Me.GroupBox24.Controls.Add(Me.Label145)
        Me.GroupBox24.Controls.Add(Me.Label138)
        Me.GroupBox24.Controls.Add(Me.Label128)
        Me.GroupBox24.Controls.Add(Me.Label127)
        Me.GroupBox24.Controls.Add(Me.Label124)
        Me.GroupBox24.Controls.Add(Me.cbSB_BE_maxZeitpunkt)
        Me.GroupBox24.Controls.Add(Me.Label126)
        Me.GroupBox24.Controls.Add(Me.cbSB_BE_Hmax)
        Me.GroupBox24.Controls.Add(Me.Label121)
        Me.GroupBox24.Controls.Add(Me.cbSB_BE_Ende)
        Me.GroupBox24.Controls.Add(Me.Label122)
        Me.GroupBox24.Controls.Add(Me.cbSB_BE_Beginn)
        Me.GroupBox24.Controls.Add(Me.Label123)
        Me.GroupBox24.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox24.Location = New System.Drawing.Point(7, 30)
        Me.GroupBox24.Name = "GroupBox24"
        Me.GroupBox24.Size = New System.Drawing.Size(411, 174)
        Me.GroupBox24.TabIndex = 75
        Me.GroupBox24.TabStop = False
        Me.GroupBox24.Text = "Beckeneinstau BE"
        '
        'txSB_BE_Abm
        '
        Me.txSB_BE_Abm.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txSB_BE_Abm.Location = New System.Drawing.Point(83, 148)
        Me.txSB_BE_Abm.Name = "txSB_BE_Abm"
        Me.txSB_BE_Abm.Size = New System.Drawing.Size(225, 21)
        Me.txSB_BE_Abm.TabIndex = 80
        '
        'Label170
        '
        Me.Label170.AutoSize = True
        Me.Label170.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label170.Location = New System.Drawing.Point(316, 150)
        Me.Label170.Name = "Label170"
        Me.Label170.Size = New System.Drawing.Size(15, 13)
        Me.Label170.TabIndex = 79
        Me.Label170.Text = "m"
        '
        'Label171
        '
        Me.Label171.AutoSize = True
        Me.Label171.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label171.Location = New System.Drawing.Point(9, 151)
        Me.Label171.Name = "Label171"
        Me.Label171.Size = New System.Drawing.Size(57, 13)
        Me.Label171.TabIndex = 78
        Me.Label171.Text = "Einstau ab"
        Me.ToolTip1.SetToolTip(Me.Label171, "Legt fest, ab welcher Höhe [m] " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "ein Beckeneinstau erfasst wird.")
        '
        'Label150
        '
        Me.Label150.AutoSize = True
        Me.Label150.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label150.Location = New System.Drawing.Point(316, 79)
        Me.Label150.Name = "Label150"
        Me.Label150.Size = New System.Drawing.Size(26, 13)
        Me.Label150.TabIndex = 76
        Me.Label150.Text = "Std."
        '
        'cbSB_BE_Dauer
        '
        Me.cbSB_BE_Dauer.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbSB_BE_Dauer.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cbSB_BE_Dauer.FormattingEnabled = True
        Me.cbSB_BE_Dauer.Location = New System.Drawing.Point(82, 76)
        Me.cbSB_BE_Dauer.Name = "cbSB_BE_Dauer"
        Me.cbSB_BE_Dauer.Size = New System.Drawing.Size(228, 21)
        Me.cbSB_BE_Dauer.TabIndex = 74
        '
        'Label151
        '
        Me.Label151.AutoSize = True
        Me.Label151.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label151.Location = New System.Drawing.Point(9, 81)
        Me.Label151.Name = "Label151"
        Me.Label151.Size = New System.Drawing.Size(36, 13)
        Me.Label151.TabIndex = 75
        Me.Label151.Text = "Dauer"
        '
        'Label145
        '
        Me.Label145.AutoSize = True
        Me.Label145.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label145.Location = New System.Drawing.Point(315, 101)
        Me.Label145.Name = "Label145"
        Me.Label145.Size = New System.Drawing.Size(15, 13)
        Me.Label145.TabIndex = 73
        Me.Label145.Text = "m"
        '
        'Label138
        '
        Me.Label138.AutoSize = True
        Me.Label138.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label138.Location = New System.Drawing.Point(315, 126)
        Me.Label138.Name = "Label138"
        Me.Label138.Size = New System.Drawing.Size(74, 13)
        Me.Label138.TabIndex = 72
        Me.Label138.Text = "Datum Uhrzeit"
        '
        'Label128
        '
        Me.Label128.AutoSize = True
        Me.Label128.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label128.Location = New System.Drawing.Point(315, 57)
        Me.Label128.Name = "Label128"
        Me.Label128.Size = New System.Drawing.Size(74, 13)
        Me.Label128.TabIndex = 71
        Me.Label128.Text = "Datum Uhrzeit"
        '
        'Label127
        '
        Me.Label127.AutoSize = True
        Me.Label127.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label127.Location = New System.Drawing.Point(315, 35)
        Me.Label127.Name = "Label127"
        Me.Label127.Size = New System.Drawing.Size(74, 13)
        Me.Label127.TabIndex = 70
        Me.Label127.Text = "Datum Uhrzeit"
        '
        'Label124
        '
        Me.Label124.AutoSize = True
        Me.Label124.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label124.Location = New System.Drawing.Point(83, 18)
        Me.Label124.Name = "Label124"
        Me.Label124.Size = New System.Drawing.Size(94, 13)
        Me.Label124.TabIndex = 66
        Me.Label124.Text = "Parameter (Spalte)"
        '
        'cbSB_BE_maxZeitpunkt
        '
        Me.cbSB_BE_maxZeitpunkt.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbSB_BE_maxZeitpunkt.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cbSB_BE_maxZeitpunkt.FormattingEnabled = True
        Me.cbSB_BE_maxZeitpunkt.Location = New System.Drawing.Point(82, 123)
        Me.cbSB_BE_maxZeitpunkt.Name = "cbSB_BE_maxZeitpunkt"
        Me.cbSB_BE_maxZeitpunkt.Size = New System.Drawing.Size(228, 21)
        Me.cbSB_BE_maxZeitpunkt.TabIndex = 19
        '
        'Label126
        '
        Me.Label126.AutoSize = True
        Me.Label126.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label126.Location = New System.Drawing.Point(8, 127)
        Me.Label126.Name = "Label126"
        Me.Label126.Size = New System.Drawing.Size(62, 13)
        Me.Label126.TabIndex = 63
        Me.Label126.Text = "Uhrzeit max"
        '
        'cbSB_BE_Hmax
        '
        Me.cbSB_BE_Hmax.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbSB_BE_Hmax.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cbSB_BE_Hmax.FormattingEnabled = True
        Me.cbSB_BE_Hmax.Location = New System.Drawing.Point(82, 99)
        Me.cbSB_BE_Hmax.Name = "cbSB_BE_Hmax"
        Me.cbSB_BE_Hmax.Size = New System.Drawing.Size(227, 21)
        Me.cbSB_BE_Hmax.TabIndex = 18
        '
        'Label121
        '
        Me.Label121.AutoSize = True
        Me.Label121.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label121.Location = New System.Drawing.Point(8, 104)
        Me.Label121.Name = "Label121"
        Me.Label121.Size = New System.Drawing.Size(55, 13)
        Me.Label121.TabIndex = 61
        Me.Label121.Text = "Höhe max"
        '
        'cbSB_BE_Ende
        '
        Me.cbSB_BE_Ende.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbSB_BE_Ende.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cbSB_BE_Ende.FormattingEnabled = True
        Me.cbSB_BE_Ende.Location = New System.Drawing.Point(82, 54)
        Me.cbSB_BE_Ende.Name = "cbSB_BE_Ende"
        Me.cbSB_BE_Ende.Size = New System.Drawing.Size(228, 21)
        Me.cbSB_BE_Ende.TabIndex = 17
        '
        'Label122
        '
        Me.Label122.AutoSize = True
        Me.Label122.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label122.ForeColor = System.Drawing.Color.Blue
        Me.Label122.Location = New System.Drawing.Point(8, 59)
        Me.Label122.Name = "Label122"
        Me.Label122.Size = New System.Drawing.Size(32, 13)
        Me.Label122.TabIndex = 58
        Me.Label122.Text = "Ende"
        '
        'cbSB_BE_Beginn
        '
        Me.cbSB_BE_Beginn.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbSB_BE_Beginn.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cbSB_BE_Beginn.FormattingEnabled = True
        Me.cbSB_BE_Beginn.Location = New System.Drawing.Point(82, 32)
        Me.cbSB_BE_Beginn.Name = "cbSB_BE_Beginn"
        Me.cbSB_BE_Beginn.Size = New System.Drawing.Size(228, 21)
        Me.cbSB_BE_Beginn.TabIndex = 16
        '
        'Label123
        '
        Me.Label123.AutoSize = True
        Me.Label123.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label123.ForeColor = System.Drawing.Color.Blue
        Me.Label123.Location = New System.Drawing.Point(8, 35)
        Me.Label123.Name = "Label123"
        Me.Label123.Size = New System.Drawing.Size(40, 13)
        Me.Label123.TabIndex = 57
        Me.Label123.Text = "Beginn"
        '
        'Label149
        '
        Me.Label149.AutoSize = True
        Me.Label149.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label149.ForeColor = System.Drawing.Color.Blue
        Me.Label149.Location = New System.Drawing.Point(454, 1)
        Me.Label149.Name = "Label149"
        Me.Label149.Size = New System.Drawing.Size(302, 45)
        Me.Label149.TabIndex = 82
        Me.Label149.Text = "Hinweis: Möchten Sie diese Anlage an eine externe " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Datenquelle anbinden, " & _
            " so müssen hier zusätzlich die " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "entsprechenden Felder eingestellt werden." & _
            ""
        '
        'txStrasse
        '
        Me.txStrasse.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txStrasse.Location = New System.Drawing.Point(160, 84)
        Me.txStrasse.Name = "txStrasse"
        Me.txStrasse.Size = New System.Drawing.Size(274, 21)
        Me.txStrasse.TabIndex = 5
        '
        'Label108
        '
        Me.Label108.AutoSize = True
        Me.Label108.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label108.Location = New System.Drawing.Point(21, 88)
        Me.Label108.Name = "Label108"
        Me.Label108.Size = New System.Drawing.Size(43, 15)
        Me.Label108.TabIndex = 81
        Me.Label108.Text = "Straße"
        '
        'txStandOrt
        '
        Me.txStandOrt.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txStandOrt.Location = New System.Drawing.Point(160, 61)
        Me.txStandOrt.Name = "txStandOrt"
        Me.txStandOrt.Size = New System.Drawing.Size(274, 21)
        Me.txStandOrt.TabIndex = 4
        '
        'Standort
        '
        Me.Standort.AutoSize = True
        Me.Standort.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Standort.Location = New System.Drawing.Point(21, 65)
        Me.Standort.Name = "Standort"
        Me.Standort.Size = New System.Drawing.Size(53, 15)
        Me.Standort.TabIndex = 79
        Me.Standort.Text = "Standort"
        '
        'txAnlagenArt
        '
        Me.txAnlagenArt.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txAnlagenArt.Location = New System.Drawing.Point(160, 107)
        Me.txAnlagenArt.Name = "txAnlagenArt"
        Me.txAnlagenArt.Size = New System.Drawing.Size(274, 21)
        Me.txAnlagenArt.TabIndex = 6
        '
        'Label111
        '
        Me.Label111.AutoSize = True
        Me.Label111.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label111.Location = New System.Drawing.Point(20, 25)
        Me.Label111.Name = "Label111"
        Me.Label111.Size = New System.Drawing.Size(97, 15)
        Me.Label111.TabIndex = 13
        Me.Label111.Text = "Anlage, Name"
        '
        'Label120
        '
        Me.Label120.AutoSize = True
        Me.Label120.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Label120.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label120.Location = New System.Drawing.Point(20, 337)
        Me.Label120.Name = "Label120"
        Me.Label120.Size = New System.Drawing.Size(146, 15)
        Me.Label120.TabIndex = 53
        Me.Label120.Text = "Bemerkungen zur Anlage"
        '
        'SB_btnAnlagenNameLöschen
        '
        Me.SB_btnAnlagenNameLöschen.BackColor = System.Drawing.SystemColors.Control
        Me.SB_btnAnlagenNameLöschen.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.SB_btnAnlagenNameLöschen.Image = CType(resources.GetObject("SB_btnAnlagenNameLöschen.Image"), System.Drawing.Image)
        Me.SB_btnAnlagenNameLöschen.Location = New System.Drawing.Point(409, 20)
        Me.SB_btnAnlagenNameLöschen.Name = "SB_btnAnlagenNameLöschen"
        Me.SB_btnAnlagenNameLöschen.Size = New System.Drawing.Size(25, 25)
        Me.SB_btnAnlagenNameLöschen.TabIndex = 3
        Me.ToolTip1.SetToolTip(Me.SB_btnAnlagenNameLöschen, "Anlage löschen")
        Me.SB_btnAnlagenNameLöschen.UseVisualStyleBackColor = True
        '
        'Label110
        '
        Me.Label110.AutoSize = True
        Me.Label110.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label110.Location = New System.Drawing.Point(21, 133)
        Me.Label110.Name = "Label110"
        Me.Label110.Size = New System.Drawing.Size(121, 15)
        Me.Label110.TabIndex = 15
        Me.Label110.Text = "Unternehmensträger"
        '
        'txTräger
        '
        Me.txTräger.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txTräger.Location = New System.Drawing.Point(160, 130)
        Me.txTräger.Name = "txTräger"
        Me.txTräger.Size = New System.Drawing.Size(274, 21)
        Me.txTräger.TabIndex = 7
        '
        'SB_btnAnlagenNameNeu
        '
        Me.SB_btnAnlagenNameNeu.BackColor = System.Drawing.SystemColors.Control
        Me.SB_btnAnlagenNameNeu.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.SB_btnAnlagenNameNeu.Image = CType(resources.GetObject("SB_btnAnlagenNameNeu.Image"), System.Drawing.Image)
        Me.SB_btnAnlagenNameNeu.Location = New System.Drawing.Point(383, 20)
        Me.SB_btnAnlagenNameNeu.Name = "SB_btnAnlagenNameNeu"
        Me.SB_btnAnlagenNameNeu.Size = New System.Drawing.Size(25, 25)
        Me.SB_btnAnlagenNameNeu.TabIndex = 2
        Me.ToolTip1.SetToolTip(Me.SB_btnAnlagenNameNeu, "Neue Anlage anlegen")
        Me.SB_btnAnlagenNameNeu.UseVisualStyleBackColor = True
        '
        'cbSB_AnlagenName
        '
        Me.cbSB_AnlagenName.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbSB_AnlagenName.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cbSB_AnlagenName.FormattingEnabled = True
        Me.cbSB_AnlagenName.Location = New System.Drawing.Point(130, 21)
        Me.cbSB_AnlagenName.Name = "cbSB_AnlagenName"
        Me.cbSB_AnlagenName.Size = New System.Drawing.Size(249, 23)
        Me.cbSB_AnlagenName.Sorted = True
        Me.cbSB_AnlagenName.TabIndex = 1
        '
        'rtfNotiz
        '
        Me.rtfNotiz.BackColor = System.Drawing.Color.LightGoldenrodYellow
        Me.rtfNotiz.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rtfNotiz.Location = New System.Drawing.Point(194, 333)
        Me.rtfNotiz.Name = "rtfNotiz"
        Me.rtfNotiz.ScrollBars = System.Windows.Forms.RichTextBoxScrollBars.None
        Me.rtfNotiz.Size = New System.Drawing.Size(240, 108)
        Me.rtfNotiz.TabIndex = 15
        Me.rtfNotiz.Text = ""
        '
        'Label117
        '
        Me.Label117.AutoSize = True
        Me.Label117.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label117.Location = New System.Drawing.Point(21, 239)
        Me.Label117.Name = "Label117"
        Me.Label117.Size = New System.Drawing.Size(254, 15)
        Me.Label117.TabIndex = 45
        Me.Label117.Text = "Entlastungsvolumen laut WR-Erlaubnis [m³/a]"
        '
        'Label113
        '
        Me.Label113.AutoSize = True
        Me.Label113.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label113.Location = New System.Drawing.Point(21, 191)
        Me.Label113.Name = "Label113"
        Me.Label113.Size = New System.Drawing.Size(168, 15)
        Me.Label113.TabIndex = 30
        Me.Label113.Text = "Überlauf, Schwellenlänge [m]"
        '
        'txAnzRUB
        '
        Me.txAnzRUB.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txAnzRUB.Location = New System.Drawing.Point(281, 284)
        Me.txAnzRUB.Name = "txAnzRUB"
        Me.txAnzRUB.Size = New System.Drawing.Size(153, 21)
        Me.txAnzRUB.TabIndex = 14
        '
        'txSchwellenL
        '
        Me.txSchwellenL.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txSchwellenL.Location = New System.Drawing.Point(281, 188)
        Me.txSchwellenL.Name = "txSchwellenL"
        Me.txSchwellenL.Size = New System.Drawing.Size(153, 21)
        Me.txSchwellenL.TabIndex = 10
        '
        'Label118
        '
        Me.Label118.AutoSize = True
        Me.Label118.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label118.Location = New System.Drawing.Point(21, 287)
        Me.Label118.Name = "Label118"
        Me.Label118.Size = New System.Drawing.Size(254, 15)
        Me.Label118.TabIndex = 43
        Me.Label118.Text = "Anzahl Vorentlastungen (RÜB) vor der Anlage"
        '
        'Label109
        '
        Me.Label109.AutoSize = True
        Me.Label109.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label109.Location = New System.Drawing.Point(21, 110)
        Me.Label109.Name = "Label109"
        Me.Label109.Size = New System.Drawing.Size(66, 15)
        Me.Label109.TabIndex = 33
        Me.Label109.Text = "Anlagenart"
        '
        'txAnzEntlastung
        '
        Me.txAnzEntlastung.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txAnzEntlastung.Location = New System.Drawing.Point(281, 260)
        Me.txAnzEntlastung.Name = "txAnzEntlastung"
        Me.txAnzEntlastung.Size = New System.Drawing.Size(153, 21)
        Me.txAnzEntlastung.TabIndex = 13
        '
        'Label114
        '
        Me.Label114.AutoSize = True
        Me.Label114.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label114.Location = New System.Drawing.Point(21, 156)
        Me.Label114.Name = "Label114"
        Me.Label114.Size = New System.Drawing.Size(71, 15)
        Me.Label114.TabIndex = 34
        Me.Label114.Text = "Anlagen Nr."
        '
        'Label119
        '
        Me.Label119.AutoSize = True
        Me.Label119.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label119.Location = New System.Drawing.Point(21, 263)
        Me.Label119.Name = "Label119"
        Me.Label119.Size = New System.Drawing.Size(246, 15)
        Me.Label119.TabIndex = 40
        Me.Label119.Text = "Anzahl Vorentlastungen (RÜ) vor der Anlage"
        '
        'txNr
        '
        Me.txNr.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txNr.Location = New System.Drawing.Point(160, 153)
        Me.txNr.Name = "txNr"
        Me.txNr.Size = New System.Drawing.Size(274, 21)
        Me.txNr.TabIndex = 8
        '
        'txEntlastungMax
        '
        Me.txEntlastungMax.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txEntlastungMax.Location = New System.Drawing.Point(281, 236)
        Me.txEntlastungMax.Name = "txEntlastungMax"
        Me.txEntlastungMax.Size = New System.Drawing.Size(153, 21)
        Me.txEntlastungMax.TabIndex = 12
        '
        'Label115
        '
        Me.Label115.AutoSize = True
        Me.Label115.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label115.Location = New System.Drawing.Point(21, 215)
        Me.Label115.Name = "Label115"
        Me.Label115.Size = New System.Drawing.Size(246, 15)
        Me.Label115.TabIndex = 36
        Me.Label115.Text = "Überlauf, Schwellenhöhe [m]   (Beckentiefe)"
        '
        'txSchwellenH
        '
        Me.txSchwellenH.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txSchwellenH.Location = New System.Drawing.Point(281, 212)
        Me.txSchwellenH.Name = "txSchwellenH"
        Me.txSchwellenH.Size = New System.Drawing.Size(153, 21)
        Me.txSchwellenH.TabIndex = 11
        '
        'PictureBox8
        '
        Me.PictureBox8.Image = CType(resources.GetObject("PictureBox8.Image"), System.Drawing.Image)
        Me.PictureBox8.Location = New System.Drawing.Point(27, 17)
        Me.PictureBox8.Name = "PictureBox8"
        Me.PictureBox8.Size = New System.Drawing.Size(24, 24)
        Me.PictureBox8.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PictureBox8.TabIndex = 61
        Me.PictureBox8.TabStop = False
        '
        'Label107
        '
        Me.Label107.AutoSize = True
        Me.Label107.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label107.ForeColor = System.Drawing.Color.Blue
        Me.Label107.Location = New System.Drawing.Point(64, 19)
        Me.Label107.Name = "Label107"
        Me.Label107.Size = New System.Drawing.Size(144, 20)
        Me.Label107.TabIndex = 60
        Me.Label107.Text = "Sonderbauwerke"
        '
        'PanelWakaEinstellungen
        '
        Me.PanelWakaEinstellungen.BackColor = System.Drawing.Color.Gainsboro
        Me.PanelWakaEinstellungen.Controls.Add(Me.Panel2)
        Me.PanelWakaEinstellungen.Controls.Add(Me.pB_IconFehler)
        Me.PanelWakaEinstellungen.Controls.Add(Me.pB_ErsatzIconPIC)
        Me.PanelWakaEinstellungen.Controls.Add(Me.pB_ErsatzIconXLS)
        Me.PanelWakaEinstellungen.Controls.Add(Me.pB_ErsatzIconTXT)
        Me.PanelWakaEinstellungen.Controls.Add(Me.Label10)
        Me.PanelWakaEinstellungen.Controls.Add(Me.TabControl1)
        Me.PanelWakaEinstellungen.Controls.Add(Me.SplitContainer6)
        Me.PanelWakaEinstellungen.Controls.Add(Me.Button10)
        Me.PanelWakaEinstellungen.Controls.Add(Me.Label32)
        Me.PanelWakaEinstellungen.Location = New System.Drawing.Point(53, 186)
        Me.PanelWakaEinstellungen.Name = "PanelWakaEinstellungen"
        Me.PanelWakaEinstellungen.Size = New System.Drawing.Size(811, 516)
        Me.PanelWakaEinstellungen.TabIndex = 3
        Me.PanelWakaEinstellungen.Visible = False
        '
        'Panel2
        '
        Me.Panel2.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Panel2.BackColor = System.Drawing.Color.Silver
        Me.Panel2.Controls.Add(Me.Button12)
        Me.Panel2.Controls.Add(Me.Label9)
        Me.Panel2.Location = New System.Drawing.Point(0, 0)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(811, 39)
        Me.Panel2.TabIndex = 3
        '
        'Button12
        '
        Me.Button12.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button12.Location = New System.Drawing.Point(5, 6)
        Me.Button12.Name = "Button12"
        Me.Button12.Size = New System.Drawing.Size(36, 25)
        Me.Button12.TabIndex = 106
        Me.Button12.Text = "Info"
        Me.Button12.UseVisualStyleBackColor = True
        '
        'Label9
        '
        Me.Label9.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label9.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label9.Location = New System.Drawing.Point(16, 8)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(779, 20)
        Me.Label9.TabIndex = 2
        Me.Label9.Text = "Wartungskartei erstellen"
        Me.Label9.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'pB_IconFehler
        '
        Me.pB_IconFehler.Image = CType(resources.GetObject("pB_IconFehler.Image"), System.Drawing.Image)
        Me.pB_IconFehler.Location = New System.Drawing.Point(504, 474)
        Me.pB_IconFehler.Name = "pB_IconFehler"
        Me.pB_IconFehler.Size = New System.Drawing.Size(29, 28)
        Me.pB_IconFehler.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.pB_IconFehler.TabIndex = 136
        Me.pB_IconFehler.TabStop = False
        Me.pB_IconFehler.Visible = False
        '
        'pB_ErsatzIconPIC
        '
        Me.pB_ErsatzIconPIC.Image = CType(resources.GetObject("pB_ErsatzIconPIC.Image"), System.Drawing.Image)
        Me.pB_ErsatzIconPIC.Location = New System.Drawing.Point(462, 474)
        Me.pB_ErsatzIconPIC.Name = "pB_ErsatzIconPIC"
        Me.pB_ErsatzIconPIC.Size = New System.Drawing.Size(29, 28)
        Me.pB_ErsatzIconPIC.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.pB_ErsatzIconPIC.TabIndex = 135
        Me.pB_ErsatzIconPIC.TabStop = False
        Me.pB_ErsatzIconPIC.Visible = False
        '
        'pB_ErsatzIconXLS
        '
        Me.pB_ErsatzIconXLS.Image = CType(resources.GetObject("pB_ErsatzIconXLS.Image"), System.Drawing.Image)
        Me.pB_ErsatzIconXLS.Location = New System.Drawing.Point(424, 474)
        Me.pB_ErsatzIconXLS.Name = "pB_ErsatzIconXLS"
        Me.pB_ErsatzIconXLS.Size = New System.Drawing.Size(29, 28)
        Me.pB_ErsatzIconXLS.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.pB_ErsatzIconXLS.TabIndex = 134
        Me.pB_ErsatzIconXLS.TabStop = False
        Me.pB_ErsatzIconXLS.Visible = False
        '
        'pB_ErsatzIconTXT
        '
        Me.pB_ErsatzIconTXT.Image = CType(resources.GetObject("pB_ErsatzIconTXT.Image"), System.Drawing.Image)
        Me.pB_ErsatzIconTXT.Location = New System.Drawing.Point(383, 474)
        Me.pB_ErsatzIconTXT.Name = "pB_ErsatzIconTXT"
        Me.pB_ErsatzIconTXT.Size = New System.Drawing.Size(29, 28)
        Me.pB_ErsatzIconTXT.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.pB_ErsatzIconTXT.TabIndex = 133
        Me.pB_ErsatzIconTXT.TabStop = False
        Me.pB_ErsatzIconTXT.Visible = False
        '
        'Label10
        '
        Me.Label10.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Label10.BackColor = System.Drawing.Color.Gray
        Me.Label10.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label10.ForeColor = System.Drawing.Color.White
        Me.Label10.Location = New System.Drawing.Point(7, 199)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(475, 23)
        Me.Label10.TabIndex = 15
        Me.Label10.Text = "Parameter: "
        Me.Label10.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'TabControl1
        '
        Me.TabControl1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TabControl1.Controls.Add(Me.TabPage1)
        Me.TabControl1.Controls.Add(Me.TabPage3)
        Me.TabControl1.Controls.Add(Me.TabPage2)
        Me.TabControl1.Controls.Add(Me.TabPage12)
        Me.TabControl1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TabControl1.Location = New System.Drawing.Point(3, 223)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.Padding = New System.Drawing.Point(12, 3)
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(803, 232)
        Me.TabControl1.TabIndex = 113
        '
        'TabPage1
        '
        Me.TabPage1.BackColor = System.Drawing.Color.Gainsboro
        Me.TabPage1.Controls.Add(Me.Label35)
        Me.TabPage1.Controls.Add(Me.GroupBox9)
        Me.TabPage1.Controls.Add(Me.TextBox10)
        Me.TabPage1.Controls.Add(Me.Label39)
        Me.TabPage1.Controls.Add(Me.TextBox21)
        Me.TabPage1.Controls.Add(Me.Label38)
        Me.TabPage1.Controls.Add(Me.TextBox24)
        Me.TabPage1.Controls.Add(Me.Label37)
        Me.TabPage1.Controls.Add(Me.RichTextBox2)
        Me.TabPage1.Controls.Add(Me.Label36)
        Me.TabPage1.Location = New System.Drawing.Point(4, 24)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage1.Size = New System.Drawing.Size(795, 204)
        Me.TabPage1.TabIndex = 0
        Me.TabPage1.Text = "Stammdaten"
        '
        'Label35
        '
        Me.Label35.AutoSize = True
        Me.Label35.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label35.Location = New System.Drawing.Point(42, 19)
        Me.Label35.Name = "Label35"
        Me.Label35.Size = New System.Drawing.Size(174, 13)
        Me.Label35.TabIndex = 2
        Me.Label35.Text = "Maschinenteile und Wartungsarbeit"
        '
        'GroupBox9
        '
        Me.GroupBox9.Controls.Add(Me.Label41)
        Me.GroupBox9.Controls.Add(Me.Label40)
        Me.GroupBox9.Controls.Add(Me.TextBox22)
        Me.GroupBox9.Controls.Add(Me.TextBox23)
        Me.GroupBox9.Controls.Add(Me.TextBox18)
        Me.GroupBox9.Controls.Add(Me.TextBox20)
        Me.GroupBox9.Controls.Add(Me.TextBox16)
        Me.GroupBox9.Controls.Add(Me.TextBox13)
        Me.GroupBox9.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox9.Location = New System.Drawing.Point(470, 2)
        Me.GroupBox9.Name = "GroupBox9"
        Me.GroupBox9.Size = New System.Drawing.Size(131, 105)
        Me.GroupBox9.TabIndex = 20
        Me.GroupBox9.TabStop = False
        Me.GroupBox9.Text = "Wartungsintervall alle"
        '
        'Label41
        '
        Me.Label41.AutoSize = True
        Me.Label41.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label41.Location = New System.Drawing.Point(69, 21)
        Me.Label41.Name = "Label41"
        Me.Label41.Size = New System.Drawing.Size(20, 13)
        Me.Label41.TabIndex = 18
        Me.Label41.Text = "Bh"
        '
        'Label40
        '
        Me.Label40.AutoSize = True
        Me.Label40.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label40.Location = New System.Drawing.Point(12, 20)
        Me.Label40.Name = "Label40"
    End Sub

End Class
