Partial Class frmBerichtW
    Inherits System.Windows.Forms.Form

    'Hinweis: Die folgende Prozedur ist für den Windows Form-Designer erforderlich.
    'Das Bearbeiten ist mit dem Windows Form-Designer möglich.  
    'Das Bearbeiten mit dem Code-Editor ist nicht möglich.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponentPart2()

        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmBerichtW))
        '
        'rtbInfobox
        '
        Me.rtbInfobox.Margin = New System.Windows.Forms.Padding(20)
        Me.rtbInfobox.Name = "rtbInfobox"
        Me.rtbInfobox.ScrollBars = System.Windows.Forms.RichTextBoxScrollBars.ForcedBoth
        Me.rtbInfobox.Size = New System.Drawing.Size(206, 41)
        Me.rtbInfobox.TabIndex = 0
        Me.rtbInfobox.Text = "Info-Box"
        '
        'PanelWeitere
        '
        Me.PanelWeitere.BackColor = System.Drawing.Color.WhiteSmoke
        Me.PanelWeitere.Controls.Add(Me.SplitContainer4)
        Me.PanelWeitere.Controls.Add(Me.SplitConWeitere)
        Me.PanelWeitere.Controls.Add(Me.SplitContGMBY)
        Me.PanelWeitere.Controls.Add(Me.GBLV)
        Me.PanelWeitere.Controls.Add(Me.GBEB)
        Me.PanelWeitere.Controls.Add(Me.GBFW)
        Me.PanelWeitere.Controls.Add(Me.GBFWGM)
        Me.PanelWeitere.Controls.Add(Me.GBAmt)
        Me.PanelWeitere.Controls.Add(Me.BtnSpeichern)
        Me.PanelWeitere.Controls.Add(Me.TextBox1)
        Me.PanelWeitere.Controls.Add(Me.Label23)
        Me.PanelWeitere.Location = New System.Drawing.Point(677, 12)
        Me.PanelWeitere.Name = "PanelWeitere"
        Me.PanelWeitere.Size = New System.Drawing.Size(1309, 732)
        Me.PanelWeitere.TabIndex = 14
        Me.PanelWeitere.Visible = False
        '
        'GBAmt
        '
        Me.GBAmt.BackColor = System.Drawing.Color.WhiteSmoke
        Me.GBAmt.Controls.Add(Me.Label82)
        Me.GBAmt.Controls.Add(Me.Label4)
        Me.GBAmt.Controls.Add(Me.Label36)
        Me.GBAmt.Controls.Add(Me.Label81)
        Me.GBAmt.Controls.Add(Me.GroupBox15)
        Me.GBAmt.Controls.Add(Me.Label38)
        Me.GBAmt.Controls.Add(Me.GroupBox7)
        Me.GBAmt.Controls.Add(Me.GroupBox9)
        Me.GBAmt.Controls.Add(Me.Button17)
        Me.GBAmt.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GBAmt.ForeColor = System.Drawing.Color.Blue
        Me.GBAmt.Location = New System.Drawing.Point(462, 3)
        Me.GBAmt.Name = "GBAmt"
        Me.GBAmt.Size = New System.Drawing.Size(661, 426)
        Me.GBAmt.TabIndex = 67
        Me.GBAmt.TabStop = False
        Me.GBAmt.Text = "Einstellungen Amt"
        Me.GBAmt.Visible = False
        '
        'Label82
        '
        Me.Label82.BackColor = System.Drawing.Color.SkyBlue
        Me.Label82.Location = New System.Drawing.Point(512, 13)
        Me.Label82.Name = "Label82"
        Me.Label82.Size = New System.Drawing.Size(149, 97)
        Me.Label82.TabIndex = 13
        Me.Label82.Text = "Label82"
        Me.Label82.Visible = False
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.ForeColor = System.Drawing.Color.Black
        Me.Label4.Location = New System.Drawing.Point(484, 158)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(208, 15)
        Me.Label4.TabIndex = 57
        Me.Label4.Text = "Kalendertage im Veranlagungsjahr ="
        Me.Label4.Visible = False
        '
        'Label36
        '
        Me.Label36.AutoSize = True
        Me.Label36.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label36.ForeColor = System.Drawing.Color.Black
        Me.Label36.Location = New System.Drawing.Point(690, 158)
        Me.Label36.Name = "Label36"
        Me.Label36.Size = New System.Drawing.Size(28, 15)
        Me.Label36.TabIndex = 56
        Me.Label36.Text = "365"
        Me.Label36.Visible = False
        '
        'Label81
        '
        Me.Label81.BackColor = System.Drawing.Color.PowderBlue
        Me.Label81.Location = New System.Drawing.Point(374, 14)
        Me.Label81.Name = "Label81"
        Me.Label81.Size = New System.Drawing.Size(149, 97)
        Me.Label81.TabIndex = 12
        Me.Label81.Text = "Label81"
        Me.Label81.Visible = False
        '
        'GroupBox15
        '
        Me.GroupBox15.Controls.Add(Me.Label71)
        Me.GroupBox15.Controls.Add(Me.tbProbenahmeort)
        Me.GroupBox15.Controls.Add(Me.Label70)
        Me.GroupBox15.Controls.Add(Me.tbAntragVom)
        Me.GroupBox15.Controls.Add(Me.Label69)
        Me.GroupBox15.Controls.Add(Me.tbUnserZeichen)
        Me.GroupBox15.Controls.Add(Me.Label68)
        Me.GroupBox15.Controls.Add(Me.tbIhrZeichen)
        Me.GroupBox15.Controls.Add(Me.Label67)
        Me.GroupBox15.Controls.Add(Me.Label66)
        Me.GroupBox15.Controls.Add(Me.Label65)
        Me.GroupBox15.Controls.Add(Me.Label64)
        Me.GroupBox15.Controls.Add(Me.Label63)
        Me.GroupBox15.Controls.Add(Me.tbMPErWWassermenge)
        Me.GroupBox15.Controls.Add(Me.tbMPÜWWassermenge)
        Me.GroupBox15.Controls.Add(Me.Label62)
        Me.GroupBox15.Controls.Add(Me.tbMPErWNges)
        Me.GroupBox15.Controls.Add(Me.tbMPÜWNges)
        Me.GroupBox15.Controls.Add(Me.Label61)
        Me.GroupBox15.Controls.Add(Me.tbMPErWPges)
        Me.GroupBox15.Controls.Add(Me.tbMPÜWPges)
        Me.GroupBox15.Controls.Add(Me.Label60)
        Me.GroupBox15.Controls.Add(Me.tbMPErWCSB)
        Me.GroupBox15.Controls.Add(Me.Label58)
        Me.GroupBox15.Controls.Add(Me.tbMPÜWCSB)
        Me.GroupBox15.Controls.Add(Me.Label57)
        Me.GroupBox15.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox15.Location = New System.Drawing.Point(16, 256)
        Me.GroupBox15.Name = "GroupBox15"
        Me.GroupBox15.Size = New System.Drawing.Size(623, 151)
        Me.GroupBox15.TabIndex = 11
        Me.GroupBox15.TabStop = False
        Me.GroupBox15.Text = "Einstellungen Messprogramm"
        '
        'Label71
        '
        Me.Label71.AutoSize = True
        Me.Label71.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label71.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Label71.Location = New System.Drawing.Point(377, 114)
        Me.Label71.Name = "Label71"
        Me.Label71.Size = New System.Drawing.Size(93, 15)
        Me.Label71.TabIndex = 25
        Me.Label71.Text = "Probenahmeort"
        '
        'tbProbenahmeort
        '
        Me.tbProbenahmeort.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tbProbenahmeort.Location = New System.Drawing.Point(471, 110)
        Me.tbProbenahmeort.Name = "tbProbenahmeort"
        Me.tbProbenahmeort.Size = New System.Drawing.Size(138, 21)
        Me.tbProbenahmeort.TabIndex = 24
        '
        'Label70
        '
        Me.Label70.AutoSize = True
        Me.Label70.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label70.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Label70.Location = New System.Drawing.Point(377, 90)
        Me.Label70.Name = "Label70"
        Me.Label70.Size = New System.Drawing.Size(68, 15)
        Me.Label70.TabIndex = 23
        Me.Label70.Text = "Antrag vom"
        '
        'tbAntragVom
        '
        Me.tbAntragVom.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tbAntragVom.Location = New System.Drawing.Point(471, 86)
        Me.tbAntragVom.Name = "tbAntragVom"
        Me.tbAntragVom.Size = New System.Drawing.Size(138, 21)
        Me.tbAntragVom.TabIndex = 22
        '
        'Label69
        '
        Me.Label69.AutoSize = True
        Me.Label69.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label69.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Label69.Location = New System.Drawing.Point(377, 66)
        Me.Label69.Name = "Label69"
        Me.Label69.Size = New System.Drawing.Size(87, 15)
        Me.Label69.TabIndex = 21
        Me.Label69.Text = "Unser Zeichen"
        '
        'tbUnserZeichen
        '
        Me.tbUnserZeichen.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tbUnserZeichen.Location = New System.Drawing.Point(471, 62)
        Me.tbUnserZeichen.Name = "tbUnserZeichen"
        Me.tbUnserZeichen.Size = New System.Drawing.Size(138, 21)
        Me.tbUnserZeichen.TabIndex = 20
        '
        'Label68
        '
        Me.Label68.AutoSize = True
        Me.Label68.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label68.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Label68.Location = New System.Drawing.Point(377, 41)
        Me.Label68.Name = "Label68"
        Me.Label68.Size = New System.Drawing.Size(68, 15)
        Me.Label68.TabIndex = 19
        Me.Label68.Text = "Ihr Zeichen"
        '
        'tbIhrZeichen
        '
        Me.tbIhrZeichen.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tbIhrZeichen.Location = New System.Drawing.Point(471, 37)
        Me.tbIhrZeichen.Name = "tbIhrZeichen"
        Me.tbIhrZeichen.Size = New System.Drawing.Size(138, 21)
        Me.tbIhrZeichen.TabIndex = 18
        '
        'Label67
        '
        Me.Label67.AutoSize = True
        Me.Label67.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label67.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Label67.Location = New System.Drawing.Point(213, 117)
        Me.Label67.Name = "Label67"
        Me.Label67.Size = New System.Drawing.Size(14, 15)
        Me.Label67.TabIndex = 17
        Me.Label67.Text = ">"
        Me.Label67.Visible = False
        '
        'Label66
        '
        Me.Label66.AutoSize = True
        Me.Label66.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label66.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Label66.Location = New System.Drawing.Point(214, 84)
        Me.Label66.Name = "Label66"
        Me.Label66.Size = New System.Drawing.Size(14, 15)
        Me.Label66.TabIndex = 16
        Me.Label66.Text = ">"
        '
        'Label65
        '
        Me.Label65.AutoSize = True
        Me.Label65.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label65.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Label65.Location = New System.Drawing.Point(214, 63)
        Me.Label65.Name = "Label65"
        Me.Label65.Size = New System.Drawing.Size(14, 15)
        Me.Label65.TabIndex = 15
        Me.Label65.Text = ">"
        '
        'Label64
        '
        Me.Label64.AutoSize = True
        Me.Label64.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label64.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Label64.Location = New System.Drawing.Point(214, 41)
        Me.Label64.Name = "Label64"
        Me.Label64.Size = New System.Drawing.Size(14, 15)
        Me.Label64.TabIndex = 14
        Me.Label64.Text = ">"
        '
        'Label63
        '
        Me.Label63.AutoSize = True
        Me.Label63.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label63.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Label63.Location = New System.Drawing.Point(6, 109)
        Me.Label63.Name = "Label63"
        Me.Label63.Size = New System.Drawing.Size(93, 30)
        Me.Label63.TabIndex = 13
        Me.Label63.Text = "Abwasser-" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "menge [m³] je h"
        Me.Label63.Visible = False
        '
        'tbMPErWWassermenge
        '
        Me.tbMPErWWassermenge.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tbMPErWWassermenge.Location = New System.Drawing.Point(241, 115)
        Me.tbMPErWWassermenge.Name = "tbMPErWWassermenge"
        Me.tbMPErWWassermenge.Size = New System.Drawing.Size(81, 21)
        Me.tbMPErWWassermenge.TabIndex = 12
        Me.tbMPErWWassermenge.Visible = False
        '
        'tbMPÜWWassermenge
        '
        Me.tbMPÜWWassermenge.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tbMPÜWWassermenge.Location = New System.Drawing.Point(123, 115)
        Me.tbMPÜWWassermenge.Name = "tbMPÜWWassermenge"
        Me.tbMPÜWWassermenge.Size = New System.Drawing.Size(81, 21)
        Me.tbMPÜWWassermenge.TabIndex = 11
        Me.tbMPÜWWassermenge.Visible = False
        '
        'Label62
        '
        Me.Label62.AutoSize = True
        Me.Label62.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label62.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Label62.Location = New System.Drawing.Point(6, 86)
        Me.Label62.Name = "Label62"
        Me.Label62.Size = New System.Drawing.Size(88, 15)
        Me.Label62.TabIndex = 10
        Me.Label62.Text = "Stickstoff [mg/l]"
        '
        'tbMPErWNges
        '
        Me.tbMPErWNges.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tbMPErWNges.Location = New System.Drawing.Point(241, 81)
        Me.tbMPErWNges.Name = "tbMPErWNges"
        Me.tbMPErWNges.Size = New System.Drawing.Size(81, 21)
        Me.tbMPErWNges.TabIndex = 9
        '
        'tbMPÜWNges
        '
        Me.tbMPÜWNges.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tbMPÜWNges.Location = New System.Drawing.Point(123, 81)
        Me.tbMPÜWNges.Name = "tbMPÜWNges"
        Me.tbMPÜWNges.Size = New System.Drawing.Size(81, 21)
        Me.tbMPÜWNges.TabIndex = 8
        '
        'Label61
        '
        Me.Label61.AutoSize = True
        Me.Label61.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label61.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Label61.Location = New System.Drawing.Point(6, 64)
        Me.Label61.Name = "Label61"
        Me.Label61.Size = New System.Drawing.Size(93, 15)
        Me.Label61.TabIndex = 7
        Me.Label61.Text = "Phosphor [mg/l]"
        '
        'tbMPErWPges
        '
        Me.tbMPErWPges.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tbMPErWPges.Location = New System.Drawing.Point(241, 59)
        Me.tbMPErWPges.Name = "tbMPErWPges"
        Me.tbMPErWPges.Size = New System.Drawing.Size(81, 21)
        Me.tbMPErWPges.TabIndex = 6
        '
        'tbMPÜWPges
        '
        Me.tbMPÜWPges.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tbMPÜWPges.Location = New System.Drawing.Point(123, 59)
        Me.tbMPÜWPges.Name = "tbMPÜWPges"
        Me.tbMPÜWPges.Size = New System.Drawing.Size(81, 21)
        Me.tbMPÜWPges.TabIndex = 5
        '
        'Label60
        '
        Me.Label60.AutoSize = True
        Me.Label60.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label60.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Label60.Location = New System.Drawing.Point(6, 42)
        Me.Label60.Name = "Label60"
        Me.Label60.Size = New System.Drawing.Size(64, 15)
        Me.Label60.TabIndex = 4
        Me.Label60.Text = "CSB [mg/l]"
        '
        'tbMPErWCSB
        '
        Me.tbMPErWCSB.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tbMPErWCSB.Location = New System.Drawing.Point(241, 37)
        Me.tbMPErWCSB.Name = "tbMPErWCSB"
        Me.tbMPErWCSB.Size = New System.Drawing.Size(81, 21)
        Me.tbMPErWCSB.TabIndex = 3
        '
        'Label58
        '
        Me.Label58.AutoSize = True
        Me.Label58.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label58.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Label58.Location = New System.Drawing.Point(240, 19)
        Me.Label58.Name = "Label58"
        Me.Label58.Size = New System.Drawing.Size(81, 15)
        Me.Label58.TabIndex = 2
        Me.Label58.Text = "Erklärter Wert"
        '
        'tbMPÜWCSB
        '
        Me.tbMPÜWCSB.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tbMPÜWCSB.Location = New System.Drawing.Point(123, 37)
        Me.tbMPÜWCSB.Name = "tbMPÜWCSB"
        Me.tbMPÜWCSB.Size = New System.Drawing.Size(81, 21)
        Me.tbMPÜWCSB.TabIndex = 1
        '
        'Label57
        '
        Me.Label57.AutoSize = True
        Me.Label57.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label57.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Label57.Location = New System.Drawing.Point(107, 18)
        Me.Label57.Name = "Label57"
        Me.Label57.Size = New System.Drawing.Size(113, 15)
        Me.Label57.TabIndex = 0
        Me.Label57.Text = "Überwachungswert"
        '
        'Label38
        '
        Me.Label38.AutoSize = True
        Me.Label38.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label38.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label38.Location = New System.Drawing.Point(20, 27)
        Me.Label38.Name = "Label38"
        Me.Label38.Size = New System.Drawing.Size(363, 52)
        Me.Label38.TabIndex = 10
        Me.Label38.Text = resources.GetString("Label38.Text")
        Me.Label38.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'GroupBox7
        '
        Me.GroupBox7.Controls.Add(Me.CheckBox15)
        Me.GroupBox7.Controls.Add(Me.CheckBox14)
        Me.GroupBox7.Controls.Add(Me.CheckBox13)
        Me.GroupBox7.Controls.Add(Me.CheckBox18)
        Me.GroupBox7.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox7.ForeColor = System.Drawing.SystemColors.ControlText
        Me.GroupBox7.Location = New System.Drawing.Point(14, 121)
        Me.GroupBox7.Name = "GroupBox7"
        Me.GroupBox7.Size = New System.Drawing.Size(209, 120)
        Me.GroupBox7.TabIndex = 9
        Me.GroupBox7.TabStop = False
        Me.GroupBox7.Text = "Zulauf"
        '
        'CheckBox15
        '
        Me.CheckBox15.AutoSize = True
        Me.CheckBox15.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CheckBox15.Location = New System.Drawing.Point(10, 67)
        Me.CheckBox15.Name = "CheckBox15"
        Me.CheckBox15.Size = New System.Drawing.Size(180, 19)
        Me.CheckBox15.TabIndex = 16
        Me.CheckBox15.Text = "SP - Messungen verwenden"
        Me.CheckBox15.UseVisualStyleBackColor = True
        '
        'CheckBox14
        '
        Me.CheckBox14.AutoSize = True
        Me.CheckBox14.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CheckBox14.Location = New System.Drawing.Point(10, 45)
        Me.CheckBox14.Name = "CheckBox14"
        Me.CheckBox14.Size = New System.Drawing.Size(185, 19)
        Me.CheckBox14.TabIndex = 15
        Me.CheckBox14.Text = "24h - Messungen verwenden"
        Me.CheckBox14.UseVisualStyleBackColor = True
        '
        'CheckBox13
        '
        Me.CheckBox13.AutoSize = True
        Me.CheckBox13.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CheckBox13.Location = New System.Drawing.Point(10, 24)
        Me.CheckBox13.Name = "CheckBox13"
        Me.CheckBox13.Size = New System.Drawing.Size(178, 19)
        Me.CheckBox13.TabIndex = 14
        Me.CheckBox13.Text = "2h - Messungen verwenden"
        Me.CheckBox13.UseVisualStyleBackColor = True
        '
        'CheckBox18
        '
        Me.CheckBox18.AutoSize = True
        Me.CheckBox18.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CheckBox18.ForeColor = System.Drawing.SystemColors.MenuText
        Me.CheckBox18.Location = New System.Drawing.Point(17, 92)
        Me.CheckBox18.Name = "CheckBox18"
        Me.CheckBox18.Size = New System.Drawing.Size(178, 17)
        Me.CheckBox18.TabIndex = 5
        Me.CheckBox18.Text = "Nur TW-Messungen verwenden"
        Me.CheckBox18.UseVisualStyleBackColor = True
        '
        'GroupBox9
        '
        Me.GroupBox9.Controls.Add(Me.CheckBox16)
        Me.GroupBox9.Controls.Add(Me.CheckBox17)
        Me.GroupBox9.Controls.Add(Me.CheckBox19)
        Me.GroupBox9.Controls.Add(Me.CheckBox11)
        Me.GroupBox9.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox9.ForeColor = System.Drawing.SystemColors.ControlText
        Me.GroupBox9.Location = New System.Drawing.Point(234, 121)
        Me.GroupBox9.Name = "GroupBox9"
        Me.GroupBox9.Size = New System.Drawing.Size(209, 120)
        Me.GroupBox9.TabIndex = 1
        Me.GroupBox9.TabStop = False
        Me.GroupBox9.Text = "Ablauf"
        '
        'CheckBox16
        '
        Me.CheckBox16.AutoSize = True
        Me.CheckBox16.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CheckBox16.Location = New System.Drawing.Point(6, 66)
        Me.CheckBox16.Name = "CheckBox16"
        Me.CheckBox16.Size = New System.Drawing.Size(180, 19)
        Me.CheckBox16.TabIndex = 19
        Me.CheckBox16.Text = "SP - Messungen verwenden"
        Me.CheckBox16.UseVisualStyleBackColor = True
        '
        'CheckBox17
        '
        Me.CheckBox17.AutoSize = True
        Me.CheckBox17.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CheckBox17.Location = New System.Drawing.Point(6, 45)
        Me.CheckBox17.Name = "CheckBox17"
        Me.CheckBox17.Size = New System.Drawing.Size(185, 19)
        Me.CheckBox17.TabIndex = 18
        Me.CheckBox17.Text = "24h - Messungen verwenden"
        Me.CheckBox17.UseVisualStyleBackColor = True
        '
        'CheckBox19
        '
        Me.CheckBox19.AutoSize = True
        Me.CheckBox19.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CheckBox19.Location = New System.Drawing.Point(6, 24)
        Me.CheckBox19.Name = "CheckBox19"
        Me.CheckBox19.Size = New System.Drawing.Size(178, 19)
        Me.CheckBox19.TabIndex = 17
        Me.CheckBox19.Text = "2h - Messungen verwenden"
        Me.CheckBox19.UseVisualStyleBackColor = True
        '
        'CheckBox11
        '
        Me.CheckBox11.AutoSize = True
        Me.CheckBox11.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CheckBox11.ForeColor = System.Drawing.SystemColors.MenuText
        Me.CheckBox11.Location = New System.Drawing.Point(17, 92)
        Me.CheckBox11.Name = "CheckBox11"
        Me.CheckBox11.Size = New System.Drawing.Size(178, 17)
        Me.CheckBox11.TabIndex = 5
        Me.CheckBox11.Text = "Nur TW-Messungen verwenden"
        Me.CheckBox11.UseVisualStyleBackColor = True
        '
        'Button17
        '
        Me.Button17.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button17.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Button17.Location = New System.Drawing.Point(22, 84)
        Me.Button17.Name = "Button17"
        Me.Button17.Size = New System.Drawing.Size(200, 26)
        Me.Button17.TabIndex = 8
        Me.Button17.Text = "Zur Probenahmeeinstellung ..."
        Me.Button17.UseVisualStyleBackColor = True
        '
        'GBFWGM
        '
        Me.GBFWGM.BackColor = System.Drawing.Color.WhiteSmoke
        Me.GBFWGM.Controls.Add(Me.cbDiesenFWwertVerwendenFWGM)
        Me.GBFWGM.Controls.Add(Me.Label22)
        Me.GBFWGM.Controls.Add(Me.GroupBox6)
        Me.GBFWGM.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GBFWGM.ForeColor = System.Drawing.Color.Blue
        Me.GBFWGM.Location = New System.Drawing.Point(380, 20)
        Me.GBFWGM.Name = "GBFWGM"
        Me.GBFWGM.Size = New System.Drawing.Size(568, 350)
        Me.GBFWGM.TabIndex = 60
        Me.GBFWGM.TabStop = False
        Me.GBFWGM.Text = "Einstellungen zur Fremdwasserermittlung über gleitendes Minimum"
        '
        'cbDiesenFWwertVerwendenFWGM
        '
        Me.cbDiesenFWwertVerwendenFWGM.AutoSize = True
        Me.cbDiesenFWwertVerwendenFWGM.Checked = True
        Me.cbDiesenFWwertVerwendenFWGM.CheckState = System.Windows.Forms.CheckState.Checked
        Me.cbDiesenFWwertVerwendenFWGM.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cbDiesenFWwertVerwendenFWGM.ForeColor = System.Drawing.SystemColors.MenuText
        Me.cbDiesenFWwertVerwendenFWGM.Location = New System.Drawing.Point(25, 276)
        Me.cbDiesenFWwertVerwendenFWGM.Name = "cbDiesenFWwertVerwendenFWGM"
        Me.cbDiesenFWwertVerwendenFWGM.Size = New System.Drawing.Size(370, 19)
        Me.cbDiesenFWwertVerwendenFWGM.TabIndex = 58
        Me.cbDiesenFWwertVerwendenFWGM.Text = "Diesen Fremdwasserwert in den Berichten verwenden"
        Me.cbDiesenFWwertVerwendenFWGM.UseVisualStyleBackColor = True
        '
        'Label22
        '
        Me.Label22.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label22.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label22.ForeColor = System.Drawing.Color.Blue
        Me.Label22.Location = New System.Drawing.Point(66, 25)
        Me.Label22.Name = "Label22"
        Me.Label22.Size = New System.Drawing.Size(348, 28)
        Me.Label22.TabIndex = 0
        Me.Label22.Text = "Hinweis: Ihre Auswahl (Haken) hat keinen Einfluss auf die Berechnung. " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Diese dient nur zur Kennzeichung der he" &
    "rangezogenen Datenquelle."
        Me.Label22.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'GroupBox6
        '
        Me.GroupBox6.Controls.Add(Me.tbQMMischwasserabfluss)
        Me.GroupBox6.Controls.Add(Me.Label84)
        Me.GroupBox6.Controls.Add(Me.CheckBox8)
        Me.GroupBox6.Controls.Add(Me.CheckBox7)
        Me.GroupBox6.Controls.Add(Me.CheckBox6)
        Me.GroupBox6.Controls.Add(Me.CheckBox5)
        Me.GroupBox6.Controls.Add(Me.TextBox2)
        Me.GroupBox6.Controls.Add(Me.Label24)
        Me.GroupBox6.Controls.Add(Me.PictureBox8)
        Me.GroupBox6.Controls.Add(Me.PictureBox7)
        Me.GroupBox6.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox6.ForeColor = System.Drawing.SystemColors.ControlText
        Me.GroupBox6.Location = New System.Drawing.Point(12, 72)
        Me.GroupBox6.Name = "GroupBox6"
        Me.GroupBox6.Size = New System.Drawing.Size(556, 216)
        Me.GroupBox6.TabIndex = 1
        Me.GroupBox6.TabStop = False
        Me.GroupBox6.Text = "Für den jährlichen Schmutzwaseranfall wurde herangezogen (Bitte ankreuzen):"
        '
        'tbQMMischwasserabfluss
        '
        Me.tbQMMischwasserabfluss.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tbQMMischwasserabfluss.Location = New System.Drawing.Point(115, 156)
        Me.tbQMMischwasserabfluss.Name = "tbQMMischwasserabfluss"
        Me.tbQMMischwasserabfluss.Size = New System.Drawing.Size(106, 21)
        Me.tbQMMischwasserabfluss.TabIndex = 7
        '
        'Label84
        '
        Me.Label84.AutoSize = True
        Me.Label84.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label84.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label84.Location = New System.Drawing.Point(225, 156)
        Me.Label84.Name = "Label84"
        Me.Label84.Size = New System.Drawing.Size(161, 15)
        Me.Label84.TabIndex = 6
        Me.Label84.Text = "= QM Mischwassabfluss [l/s]"
        Me.ToolTip1.SetToolTip(Me.Label84, "Die im Wasserrechtsbescheid angegebene " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "maximale Mischwasser-Durchflussmenge  in " &
    "l/s")
        '
        'CheckBox8
        '
        Me.CheckBox8.AutoSize = True
        Me.CheckBox8.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CheckBox8.Location = New System.Drawing.Point(9, 99)
        Me.CheckBox8.Name = "CheckBox8"
        Me.CheckBox8.Size = New System.Drawing.Size(436, 19)
        Me.CheckBox8.TabIndex = 5
        Me.CheckBox8.Text = "Verkaufte Trinkwassermenge des Vorjahres x 0,9 (nur Leistungsvergleich 2)"
        Me.CheckBox8.UseVisualStyleBackColor = True
        '
        'CheckBox7
        '
        Me.CheckBox7.AutoSize = True
        Me.CheckBox7.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CheckBox7.Location = New System.Drawing.Point(9, 75)
        Me.CheckBox7.Name = "CheckBox7"
        Me.CheckBox7.Size = New System.Drawing.Size(447, 19)
        Me.CheckBox7.TabIndex = 4
        Me.CheckBox7.Text = "Gebührenpflichtige Abwassermenge des Vorjahres (nur Leistungsvergleich 1)"
        Me.CheckBox7.UseVisualStyleBackColor = True
        '
        'CheckBox6
        '
        Me.CheckBox6.AutoSize = True
        Me.CheckBox6.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CheckBox6.Location = New System.Drawing.Point(9, 51)
        Me.CheckBox6.Name = "CheckBox6"
        Me.CheckBox6.Size = New System.Drawing.Size(350, 19)
        Me.CheckBox6.TabIndex = 3
        Me.CheckBox6.Text = "Verkaufte Trinkwassermenge des Veranlagungsjahres x 0,9"
        Me.CheckBox6.UseVisualStyleBackColor = True
        '
        'CheckBox5
        '
        Me.CheckBox5.AutoSize = True
        Me.CheckBox5.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CheckBox5.Location = New System.Drawing.Point(9, 27)
        Me.CheckBox5.Name = "CheckBox5"
        Me.CheckBox5.Size = New System.Drawing.Size(361, 19)
        Me.CheckBox5.TabIndex = 2
        Me.CheckBox5.Text = "Gebührenpflichtige Abwassermenge des Veranlagungsjahres"
        Me.CheckBox5.UseVisualStyleBackColor = True
        '
        'TextBox2
        '
        Me.TextBox2.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TextBox2.Location = New System.Drawing.Point(43, 131)
        Me.TextBox2.Name = "TextBox2"
        Me.TextBox2.Size = New System.Drawing.Size(178, 21)
        Me.TextBox2.TabIndex = 5
        '
        'Label24
        '
        Me.Label24.AutoSize = True
        Me.Label24.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label24.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label24.Location = New System.Drawing.Point(225, 132)
        Me.Label24.Name = "Label24"
        Me.Label24.Size = New System.Drawing.Size(237, 15)
        Me.Label24.TabIndex = 4
        Me.Label24.Text = "= jährlicher Schmutzwasserabfluss  [m3/a]"
        '
        'PictureBox8
        '
        Me.PictureBox8.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.PictureBox8.Image = CType(resources.GetObject("PictureBox8.Image"), System.Drawing.Image)
        Me.PictureBox8.Location = New System.Drawing.Point(14, 41)
        Me.PictureBox8.Name = "PictureBox8"
        Me.PictureBox8.Size = New System.Drawing.Size(3, 87)
        Me.PictureBox8.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PictureBox8.TabIndex = 81
        Me.PictureBox8.TabStop = False
        '
        'PictureBox7
        '
        Me.PictureBox7.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.PictureBox7.Image = CType(resources.GetObject("PictureBox7.Image"), System.Drawing.Image)
        Me.PictureBox7.Location = New System.Drawing.Point(9, 123)
        Me.PictureBox7.Name = "PictureBox7"
        Me.PictureBox7.Size = New System.Drawing.Size(29, 26)
        Me.PictureBox7.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PictureBox7.TabIndex = 77
        Me.PictureBox7.TabStop = False
        '
        'GBFW
        '
        Me.GBFW.BackColor = System.Drawing.Color.WhiteSmoke
        Me.GBFW.Controls.Add(Me.lbFWJahr)
        Me.GBFW.Controls.Add(Me.cbDiesenFWwertVerwendenFW)
        Me.GBFW.Controls.Add(Me.cbFW14Tage)
        Me.GBFW.Controls.Add(Me.CheckBox37)
        Me.GBFW.Controls.Add(Me.CheckBox38)
        Me.GBFW.Controls.Add(Me.GroupBox24)
        Me.GBFW.Controls.Add(Me.TextBox65)
        Me.GBFW.Controls.Add(Me.Label100)
        Me.GBFW.Controls.Add(Me.Label99)
        Me.GBFW.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GBFW.ForeColor = System.Drawing.Color.Blue
        Me.GBFW.Location = New System.Drawing.Point(353, 37)
        Me.GBFW.Name = "GBFW"
        Me.GBFW.Size = New System.Drawing.Size(538, 491)
        Me.GBFW.TabIndex = 58
        Me.GBFW.TabStop = False
        Me.GBFW.Text = "Einstellungen zum Fremdwasserbericht "
        Me.GBFW.Visible = False
        '
        'lbFWJahr
        '
        Me.lbFWJahr.AutoSize = True
        Me.lbFWJahr.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbFWJahr.ForeColor = System.Drawing.Color.Black
        Me.lbFWJahr.Location = New System.Drawing.Point(351, 38)
        Me.lbFWJahr.Name = "lbFWJahr"
        Me.lbFWJahr.Size = New System.Drawing.Size(40, 16)
        Me.lbFWJahr.TabIndex = 19
        Me.lbFWJahr.Text = "2024"
        '
        'cbDiesenFWwertVerwendenFW
        '
        Me.cbDiesenFWwertVerwendenFW.AutoSize = True
        Me.cbDiesenFWwertVerwendenFW.Checked = True
        Me.cbDiesenFWwertVerwendenFW.CheckState = System.Windows.Forms.CheckState.Checked
        Me.cbDiesenFWwertVerwendenFW.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cbDiesenFWwertVerwendenFW.ForeColor = System.Drawing.SystemColors.MenuText
        Me.cbDiesenFWwertVerwendenFW.Location = New System.Drawing.Point(12, 317)
        Me.cbDiesenFWwertVerwendenFW.Name = "cbDiesenFWwertVerwendenFW"
        Me.cbDiesenFWwertVerwendenFW.Size = New System.Drawing.Size(370, 19)
        Me.cbDiesenFWwertVerwendenFW.TabIndex = 18
        Me.cbDiesenFWwertVerwendenFW.Text = "Diesen Fremdwasserwert in den Berichten verwenden"
        Me.cbDiesenFWwertVerwendenFW.UseVisualStyleBackColor = True
        '
        'cbFW14Tage
        '
        Me.cbFW14Tage.AutoSize = True
        Me.cbFW14Tage.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cbFW14Tage.ForeColor = System.Drawing.Color.Black
        Me.cbFW14Tage.Location = New System.Drawing.Point(12, 201)
        Me.cbFW14Tage.Name = "cbFW14Tage"
        Me.cbFW14Tage.Size = New System.Drawing.Size(366, 34)
        Me.cbFW14Tage.TabIndex = 27
        Me.cbFW14Tage.Text = "14 Tage Abstand zur letzten Fremdwassermessung einhalten. " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "(Überwacht Dateneingabe im Monatsbe" &
    "richt)"
        Me.cbFW14Tage.UseVisualStyleBackColor = True
        '
        'CheckBox37
        '
        Me.CheckBox37.AutoSize = True
        Me.CheckBox37.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CheckBox37.ForeColor = System.Drawing.Color.Black
        Me.CheckBox37.Location = New System.Drawing.Point(12, 239)
        Me.CheckBox37.Name = "CheckBox37"
        Me.CheckBox37.Size = New System.Drawing.Size(352, 19)
        Me.CheckBox37.TabIndex = 25
        Me.CheckBox37.Text = "Für die Fremdwasserberechnung nur TW- Werte verwenden"
        Me.CheckBox37.UseVisualStyleBackColor = True
        '
        'CheckBox38
        '
        Me.CheckBox38.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CheckBox38.ForeColor = System.Drawing.Color.Black
        Me.CheckBox38.Location = New System.Drawing.Point(32, 253)
        Me.CheckBox38.Name = "CheckBox38"
        Me.CheckBox38.Size = New System.Drawing.Size(500, 45)
        Me.CheckBox38.TabIndex = 26
        Me.CheckBox38.Text = "Für die Fremdwasserberechnung nicht den Tagesdurchfluss (Standard) sondern den Mon" &
    "atsdurchfluss (TW-Mittel) verwenden"
        Me.CheckBox38.UseVisualStyleBackColor = True
        '
        'GroupBox24
        '
        Me.GroupBox24.Controls.Add(Me.TextBox66)
        Me.GroupBox24.Controls.Add(Me.TextBox67)
        Me.GroupBox24.Controls.Add(Me.Label101)
        Me.GroupBox24.Controls.Add(Me.Label102)
        Me.GroupBox24.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox24.Location = New System.Drawing.Point(11, 97)
        Me.GroupBox24.Name = "GroupBox24"
        Me.GroupBox24.Size = New System.Drawing.Size(496, 96)
        Me.GroupBox24.TabIndex = 23
        Me.GroupBox24.TabStop = False
        Me.GroupBox24.Text = "Vom ermittelten Nachtzufluss abzugsfähige Zulaufmenge (l/s)"
        '
        'TextBox66
        '
        Me.TextBox66.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TextBox66.Location = New System.Drawing.Point(406, 55)
        Me.TextBox66.Name = "TextBox66"
        Me.TextBox66.Size = New System.Drawing.Size(72, 20)
        Me.TextBox66.TabIndex = 18
        '
        'TextBox67
        '
        Me.TextBox67.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TextBox67.Location = New System.Drawing.Point(406, 32)
        Me.TextBox67.Name = "TextBox67"
        Me.TextBox67.Size = New System.Drawing.Size(72, 20)
        Me.TextBox67.TabIndex = 17
        '
        'Label101
        '
        Me.Label101.AutoSize = True
        Me.Label101.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label101.ForeColor = System.Drawing.Color.Black
        Me.Label101.Location = New System.Drawing.Point(15, 58)
        Me.Label101.Name = "Label101"
        Me.Label101.Size = New System.Drawing.Size(353, 16)
        Me.Label101.TabIndex = 16
        Me.Label101.Text = "Abzugsfähiger Zufluss (l/s) der angeschlossenen Industrie "
        '
        'Label102
        '
        Me.Label102.AutoSize = True
        Me.Label102.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label102.ForeColor = System.Drawing.Color.Black
        Me.Label102.Location = New System.Drawing.Point(15, 35)
        Me.Label102.Name = "Label102"
        Me.Label102.Size = New System.Drawing.Size(362, 16)
        Me.Label102.TabIndex = 15
        Me.Label102.Text = "Abzugsfähiger Zufluss (l/s) der angeschlossenen Einwohner"
        '
        'TextBox65
        '
        Me.TextBox65.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.TextBox65.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TextBox65.Location = New System.Drawing.Point(348, 61)
        Me.TextBox65.Name = "TextBox65"
        Me.TextBox65.Size = New System.Drawing.Size(96, 21)
        Me.TextBox65.TabIndex = 22
        '
        'Label100
        '
        Me.Label100.AutoSize = True
        Me.Label100.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label100.ForeColor = System.Drawing.Color.Black
        Me.Label100.Location = New System.Drawing.Point(17, 64)
        Me.Label100.Name = "Label100"
        Me.Label100.Size = New System.Drawing.Size(318, 15)
        Me.Label100.TabIndex = 21
        Me.Label100.Text = "Zugelassener maximaler Fremdwasseranteil (%)"
        '
        'Label99
        '
        Me.Label99.AutoSize = True
        Me.Label99.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label99.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label99.Location = New System.Drawing.Point(17, 39)
        Me.Label99.Name = "Label99"
        Me.Label99.Size = New System.Drawing.Size(260, 15)
        Me.Label99.TabIndex = 19
        Me.Label99.Text = "Fremdwassereinstellungen für das Jahr"
        '
        'GBEB
        '
        Me.GBEB.BackColor = System.Drawing.Color.WhiteSmoke
        Me.GBEB.Controls.Add(Me.GroupBoxDWABetrieb)
        Me.GBEB.Controls.Add(Me.cbEH123BSB)
        Me.GBEB.Controls.Add(Me.cbEH123Frachten)
        Me.GBEB.Controls.Add(Me.GroupBox16)
        Me.GBEB.Controls.Add(Me.CheckBox9)
        Me.GBEB.Controls.Add(Me.GroupBox8)
        Me.GBEB.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GBEB.ForeColor = System.Drawing.Color.Blue
        Me.GBEB.Location = New System.Drawing.Point(282, 54)
        Me.GBEB.Name = "GBEB"
        Me.GBEB.Size = New System.Drawing.Size(631, 474)
        Me.GBEB.TabIndex = 63
        Me.GBEB.TabStop = False
        Me.GBEB.Text = "Einstellungen zum Erhebungsbogen"
        Me.GBEB.Visible = False
        '
        'GroupBoxDWABetrieb
        '
        Me.GroupBoxDWABetrieb.Controls.Add(Me.Button23)
        Me.GroupBoxDWABetrieb.Controls.Add(Me.txDWABetriebExcelPfad)
        Me.GroupBoxDWABetrieb.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBoxDWABetrieb.Location = New System.Drawing.Point(12, 409)
        Me.GroupBoxDWABetrieb.Name = "GroupBoxDWABetrieb"
        Me.GroupBoxDWABetrieb.Size = New System.Drawing.Size(609, 57)
        Me.GroupBoxDWABetrieb.TabIndex = 59
        Me.GroupBoxDWABetrieb.TabStop = False
        Me.GroupBoxDWABetrieb.Text = "DWA Betrieb - Pfad zur Excel Importdatei"
        '
        'Button23
        '
        Me.Button23.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Button23.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button23.Image = CType(resources.GetObject("Button23.Image"), System.Drawing.Image)
        Me.Button23.Location = New System.Drawing.Point(576, 20)
        Me.Button23.Name = "Button23"
        Me.Button23.Size = New System.Drawing.Size(27, 27)
        Me.Button23.TabIndex = 15
        Me.ToolTip1.SetToolTip(Me.Button23, "DWABetrieb Excel Importdatei")
        Me.Button23.UseVisualStyleBackColor = True
        '
        'txDWABetriebExcelPfad
        '
        Me.txDWABetriebExcelPfad.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txDWABetriebExcelPfad.BackColor = System.Drawing.Color.PaleTurquoise
        Me.txDWABetriebExcelPfad.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txDWABetriebExcelPfad.Location = New System.Drawing.Point(8, 22)
        Me.txDWABetriebExcelPfad.Name = "txDWABetriebExcelPfad"
        Me.txDWABetriebExcelPfad.Size = New System.Drawing.Size(565, 21)
        Me.txDWABetriebExcelPfad.TabIndex = 14
        '
        'cbEH123BSB
        '
        Me.cbEH123BSB.AutoSize = True
        Me.cbEH123BSB.Checked = True
        Me.cbEH123BSB.CheckState = System.Windows.Forms.CheckState.Checked
        Me.cbEH123BSB.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cbEH123BSB.ForeColor = System.Drawing.SystemColors.MenuText
        Me.cbEH123BSB.Location = New System.Drawing.Point(24, 64)
        Me.cbEH123BSB.Name = "cbEH123BSB"
        Me.cbEH123BSB.Size = New System.Drawing.Size(292, 17)
        Me.cbEH123BSB.TabIndex = 58
        Me.cbEH123BSB.Text = "BSB5 und NH4-N im Erhebungsbogen 1 und 2 anzeigen"
        Me.cbEH123BSB.UseVisualStyleBackColor = True
        '
        'cbEH123Frachten
        '
        Me.cbEH123Frachten.AutoSize = True
        Me.cbEH123Frachten.Checked = True
        Me.cbEH123Frachten.CheckState = System.Windows.Forms.CheckState.Checked
        Me.cbEH123Frachten.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cbEH123Frachten.ForeColor = System.Drawing.Color.Black
        Me.cbEH123Frachten.Location = New System.Drawing.Point(24, 24)
        Me.cbEH123Frachten.Name = "cbEH123Frachten"
        Me.cbEH123Frachten.Size = New System.Drawing.Size(251, 19)
        Me.cbEH123Frachten.TabIndex = 57
        Me.cbEH123Frachten.Text = "'Frachtgewichtete Mittelwerte' verwenden"
        Me.cbEH123Frachten.UseVisualStyleBackColor = True
        '
        'GroupBox16
        '
        Me.GroupBox16.Controls.Add(Me.PictureBox20)
        Me.GroupBox16.Controls.Add(Me.cbCoVergaerung)
        Me.GroupBox16.Controls.Add(Me.cbStromFossilJaNein)
        Me.GroupBox16.Controls.Add(Me.Label74)
        Me.GroupBox16.Controls.Add(Me.tbEH3GasHeizwertFaktor)
        Me.GroupBox16.Controls.Add(Me.Label73)
        Me.GroupBox16.Controls.Add(Me.Label72)
        Me.GroupBox16.Controls.Add(Me.tbEH3ÖlHeizwertFaktor)
        Me.GroupBox16.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox16.ForeColor = System.Drawing.SystemColors.ControlText
        Me.GroupBox16.Location = New System.Drawing.Point(12, 185)
        Me.GroupBox16.Name = "GroupBox16"
        Me.GroupBox16.Size = New System.Drawing.Size(609, 213)
        Me.GroupBox16.TabIndex = 56
        Me.GroupBox16.TabStop = False
        Me.GroupBox16.Text = "Einstellungen für den Energiebedarf im Erhebungsbogen 3.1 und 3.2"
        '
        'PictureBox20
        '
        Me.PictureBox20.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.PictureBox20.Image = CType(resources.GetObject("PictureBox20.Image"), System.Drawing.Image)
    End Sub


End Class
