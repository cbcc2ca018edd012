Partial Class frmMain
    Inherits System.Windows.Forms.Form

    'Hinweis: Die folgende Prozedur ist für den Windows Form-Designer erforderlich.
    'Das Bearbeiten ist mit dem Windows Form-Designer möglich.  
    'Das Bearbeiten mit dem Code-Editor ist nicht möglich.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponentPart7()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmMain))
        '
        'pbHelpH260
        '
        Me.pbHelpH260.Size = New System.Drawing.Size(787, 184)
        Me.pbHelpH260.TabIndex = 6
        Me.pbHelpH260.TabStop = False
        Me.pbHelpH260.Visible = False
        '
        'pbHelpTyp2_1
        '
        Me.pbHelpTyp2_1.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.pbHelpTyp2_1.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.pbHelpTyp2_1.Image = CType(resources.GetObject("pbHelpTyp2_1.Image"), System.Drawing.Image)
        Me.pbHelpTyp2_1.Location = New System.Drawing.Point(9, 172)
        Me.pbHelpTyp2_1.Name = "pbHelpTyp2_1"
        Me.pbHelpTyp2_1.Size = New System.Drawing.Size(530, 263)
        Me.pbHelpTyp2_1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.pbHelpTyp2_1.TabIndex = 4
        Me.pbHelpTyp2_1.TabStop = False
        Me.pbHelpTyp2_1.Visible = False
        '
        'pbHelpTyp2_2
        '
        Me.pbHelpTyp2_2.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.pbHelpTyp2_2.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.pbHelpTyp2_2.Image = CType(resources.GetObject("pbHelpTyp2_2.Image"), System.Drawing.Image)
        Me.pbHelpTyp2_2.Location = New System.Drawing.Point(545, 169)
        Me.pbHelpTyp2_2.Name = "pbHelpTyp2_2"
        Me.pbHelpTyp2_2.Size = New System.Drawing.Size(221, 268)
        Me.pbHelpTyp2_2.TabIndex = 11
        Me.pbHelpTyp2_2.TabStop = False
        Me.pbHelpTyp2_2.Visible = False
        '
        'pbHelpTyp1_1
        '
        Me.pbHelpTyp1_1.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.pbHelpTyp1_1.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.pbHelpTyp1_1.Image = CType(resources.GetObject("pbHelpTyp1_1.Image"), System.Drawing.Image)
        Me.pbHelpTyp1_1.Location = New System.Drawing.Point(6, 162)
        Me.pbHelpTyp1_1.Name = "pbHelpTyp1_1"
        Me.pbHelpTyp1_1.Size = New System.Drawing.Size(627, 275)
        Me.pbHelpTyp1_1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.pbHelpTyp1_1.TabIndex = 5
        Me.pbHelpTyp1_1.TabStop = False
        Me.pbHelpTyp1_1.Visible = False
        '
        'pbCSV4_V23
        '
        Me.pbCSV4_V23.Image = CType(resources.GetObject("pbCSV4_V23.Image"), System.Drawing.Image)
        Me.pbCSV4_V23.Location = New System.Drawing.Point(6, 201)
        Me.pbCSV4_V23.Name = "pbCSV4_V23"
        Me.pbCSV4_V23.Size = New System.Drawing.Size(470, 316)
        Me.pbCSV4_V23.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.pbCSV4_V23.TabIndex = 58
        Me.pbCSV4_V23.TabStop = False
        Me.pbCSV4_V23.Visible = False
        '
        'pbHelpTyp4_1
        '
        Me.pbHelpTyp4_1.Image = CType(resources.GetObject("pbHelpTyp4_1.Image"), System.Drawing.Image)
        Me.pbHelpTyp4_1.Location = New System.Drawing.Point(8, 201)
        Me.pbHelpTyp4_1.Name = "pbHelpTyp4_1"
        Me.pbHelpTyp4_1.Size = New System.Drawing.Size(278, 234)
        Me.pbHelpTyp4_1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.pbHelpTyp4_1.TabIndex = 57
        Me.pbHelpTyp4_1.TabStop = False
        Me.pbHelpTyp4_1.Visible = False
        '
        'TabConfig
        '
        Me.TabConfig.BackColor = System.Drawing.SystemColors.Control
        Me.TabConfig.Controls.Add(Me.TabControl3)
        Me.TabConfig.Controls.Add(Me.lbLoggerpfad)
        Me.TabConfig.Location = New System.Drawing.Point(4, 24)
        Me.TabConfig.Name = "TabConfig"
        Me.TabConfig.Size = New System.Drawing.Size(751, 514)
        Me.TabConfig.TabIndex = 6
        Me.TabConfig.Text = "Einstellungen"
        '
        'TabControl3
        '
        Me.TabControl3.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or (System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right)), System.Windows.Forms.AnchorStyles)
        Me.TabControl3.Controls.Add(Me.TabPage4)
        Me.TabControl3.Controls.Add(Me.TabPage5)
        Me.TabControl3.Controls.Add(Me.TabPage6)
        Me.TabControl3.Location = New System.Drawing.Point(2, 18)
        Me.TabControl3.Name = "TabControl3"
        Me.TabControl3.Padding = New System.Drawing.Point(10, 3)
        Me.TabControl3.SelectedIndex = 0
        Me.TabControl3.Size = New System.Drawing.Size(746, 381)
        Me.TabControl3.TabIndex = 48
        '
        'TabPage4
        '
        Me.TabPage4.BackColor = System.Drawing.SystemColors.Control
        Me.TabPage4.Controls.Add(Me.cbLoggerKeinHinweisBeimBeenden)
        Me.TabPage4.Controls.Add(Me.GroupBox13)
        Me.TabPage4.Controls.Add(Me.GroupBox4)
        Me.TabPage4.Location = New System.Drawing.Point(4, 24)
        Me.TabPage4.Name = "TabPage4"
        Me.TabPage4.Padding = New System.Windows.Forms.Padding(3, 3, 3, 3)
        Me.TabPage4.Size = New System.Drawing.Size(738, 353)
        Me.TabPage4.TabIndex = 0
        Me.TabPage4.Text = "Startoptionen"
        '
        'cbLoggerKeinHinweisBeimBeenden
        '
        Me.cbLoggerKeinHinweisBeimBeenden.AutoSize = True
        Me.cbLoggerKeinHinweisBeimBeenden.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cbLoggerKeinHinweisBeimBeenden.Location = New System.Drawing.Point(38, 318)
        Me.cbLoggerKeinHinweisBeimBeenden.Name = "cbLoggerKeinHinweisBeimBeenden"
        Me.cbLoggerKeinHinweisBeimBeenden.Size = New System.Drawing.Size(309, 19)
        Me.cbLoggerKeinHinweisBeimBeenden.TabIndex = 48
        Me.cbLoggerKeinHinweisBeimBeenden.Text = "Kein Warnhinweis beim Beenden des Datenloggers"
        Me.cbLoggerKeinHinweisBeimBeenden.UseVisualStyleBackColor = True
        '
        'GroupBox13
        '
        Me.GroupBox13.Controls.Add(Me.Label162)
        Me.GroupBox13.Controls.Add(Me.Label161)
        Me.GroupBox13.Controls.Add(Me.cbDLWindowsAutostartPerRegistry)
        Me.GroupBox13.Controls.Add(Me.nudDLWindowsAutostart)
        Me.GroupBox13.Controls.Add(Me.DLWindowsAutostart)
        Me.GroupBox13.Controls.Add(Me.GroupBox3)
        Me.GroupBox13.Controls.Add(Me.cbMinimiertStarten)
        Me.GroupBox13.Controls.Add(Me.cbLoggerNachAuslesenBeenden)
        Me.GroupBox13.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox13.Location = New System.Drawing.Point(18, 72)
        Me.GroupBox13.Name = "GroupBox13"
        Me.GroupBox13.Size = New System.Drawing.Size(662, 237)
        Me.GroupBox13.TabIndex = 42
        Me.GroupBox13.TabStop = False
        Me.GroupBox13.Text = "Datenlogger Startoptionen"
        '
        'Label162
        '
        Me.Label162.AutoSize = True
        Me.Label162.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label162.Location = New System.Drawing.Point(58, 171)
        Me.Label162.Name = "Label162"
        Me.Label162.Size = New System.Drawing.Size(406, 15)
        Me.Label162.TabIndex = 66
        Me.Label162.Text = "- Es erfolgt ein Eintrag in die Windows Registry für den aktuellen Benutzer"
        '
        'Label161
        '
        Me.Label161.AutoSize = True
        Me.Label161.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label161.Location = New System.Drawing.Point(57, 139)
        Me.Label161.Name = "Label161"
        Me.Label161.Size = New System.Drawing.Size(321, 15)
        Me.Label161.TabIndex = 65
        Me.Label161.Text = "- Es wird eine Scriptdatei (*.vbs) im Autostartordner erstellt"
        '
        'cbDLWindowsAutostartPerRegistry
        '
        Me.cbDLWindowsAutostartPerRegistry.AutoSize = True
        Me.cbDLWindowsAutostartPerRegistry.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cbDLWindowsAutostartPerRegistry.Location = New System.Drawing.Point(19, 154)
        Me.cbDLWindowsAutostartPerRegistry.Name = "cbDLWindowsAutostartPerRegistry"
        Me.cbDLWindowsAutostartPerRegistry.Size = New System.Drawing.Size(428, 19)
        Me.cbDLWindowsAutostartPerRegistry.TabIndex = 48
        Me.cbDLWindowsAutostartPerRegistry.Text = "Datenlogger autom. beim Windowsstart oder Benutzeranmeldung starten."
        Me.ToolTip1.SetToolTip(Me.cbDLWindowsAutostartPerRegistry, "Es wird eine Datei mit dem Dateinamen " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "DL-Start + Name der Anlage + .vbs" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "in den Autostarto" & _
        "rder des benutzers abgelegt." & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Die Startverzögerung des Datenloggers beträgt 60 Sekunden. (Standard)")
        Me.cbDLWindowsAutostartPerRegistry.UseVisualStyleBackColor = True
        '
        'nudDLWindowsAutostart
        '
        Me.nudDLWindowsAutostart.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.nudDLWindowsAutostart.Location = New System.Drawing.Point(551, 124)
        Me.nudDLWindowsAutostart.Maximum = New Decimal(New Integer() {300, 0, 0, 0})
        Me.nudDLWindowsAutostart.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.nudDLWindowsAutostart.Name = "nudDLWindowsAutostart"
        Me.nudDLWindowsAutostart.Size = New System.Drawing.Size(43, 20)
        Me.nudDLWindowsAutostart.TabIndex = 47
        Me.nudDLWindowsAutostart.Value = New Decimal(New Integer() {60, 0, 0, 0})
        '
        'DLWindowsAutostart
        '
        Me.DLWindowsAutostart.AutoSize = True
        Me.DLWindowsAutostart.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.DLWindowsAutostart.Location = New System.Drawing.Point(19, 123)
        Me.DLWindowsAutostart.Name = "DLWindowsAutostart"
        Me.DLWindowsAutostart.Size = New System.Drawing.Size(528, 19)
        Me.DLWindowsAutostart.TabIndex = 45
        Me.DLWindowsAutostart.Text = "Datenlogger autom. beim Windowsstart oder Benutzeranmeldung starten. Verzögerung " & _
    "(s) ="
        Me.ToolTip1.SetToolTip(Me.DLWindowsAutostart, "Es wird eine Datei mit dem Dateinamen " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "DL-Start + Name der Anlage + .vbs" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "in den Autostarto" & _
        "rder des benutzers abgelegt." & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Die Startverzögerung des Datenloggers beträgt 60 Sekunden. (Standard)")
        Me.DLWindowsAutostart.UseVisualStyleBackColor = True
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.nudStartTage)
        Me.GroupBox3.Controls.Add(Me.cbBeiStart3TageVorherAuslesen)
        Me.GroupBox3.Controls.Add(Me.cbLoggerBeimStartAuslesenTB)
        Me.GroupBox3.Controls.Add(Me.cbLoggerBeimStartAuslesen)
        Me.GroupBox3.Controls.Add(Me.cbLoggerBeimStartAuslesenSB)
        Me.GroupBox3.Location = New System.Drawing.Point(21, 20)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(618, 94)
        Me.GroupBox3.TabIndex = 44
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Text = "Funktionen werden jeweils nach einer Verzögerung von 10 s ausgeführt."
        '
        'nudStartTage
        '
        Me.nudStartTage.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.nudStartTage.Location = New System.Drawing.Point(60, 52)
        Me.nudStartTage.Maximum = New Decimal(New Integer() {30, 0, 0, 0})
        Me.nudStartTage.Name = "nudStartTage"
        Me.nudStartTage.Size = New System.Drawing.Size(38, 20)
        Me.nudStartTage.TabIndex = 46
        Me.nudStartTage.Value = New Decimal(New Integer() {3, 0, 0, 0})
        '
        'cbBeiStart3TageVorherAuslesen
        '
        Me.cbBeiStart3TageVorherAuslesen.AutoSize = True
        Me.cbBeiStart3TageVorherAuslesen.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cbBeiStart3TageVorherAuslesen.Location = New System.Drawing.Point(37, 50)
        Me.cbBeiStart3TageVorherAuslesen.Name = "cbBeiStart3TageVorherAuslesen"
        Me.cbBeiStart3TageVorherAuslesen.Size = New System.Drawing.Size(366, 19)
        Me.cbBeiStart3TageVorherAuslesen.TabIndex = 45
        Me.cbBeiStart3TageVorherAuslesen.Text = "                Tage rückwirkend mit dem Auslesen beginnen  (0-30)"
        Me.cbBeiStart3TageVorherAuslesen.UseVisualStyleBackColor = True
        '
        'cbLoggerBeimStartAuslesenTB
        '
        Me.cbLoggerBeimStartAuslesenTB.AutoSize = True
        Me.cbLoggerBeimStartAuslesenTB.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cbLoggerBeimStartAuslesenTB.Location = New System.Drawing.Point(16, 33)
        Me.cbLoggerBeimStartAuslesenTB.Name = "cbLoggerBeimStartAuslesenTB"
        Me.cbLoggerBeimStartAuslesenTB.Size = New System.Drawing.Size(552, 19)
        Me.cbLoggerBeimStartAuslesenTB.TabIndex = 41
        Me.cbLoggerBeimStartAuslesenTB.Text = "Tagesbericht -   Das Auslesen der Quelldaten sofort nach dem Start des Datenlogge" & _
    "rs ausführen."
        Me.cbLoggerBeimStartAuslesenTB.UseVisualStyleBackColor = True
        '
        'cbLoggerBeimStartAuslesen
        '
        Me.cbLoggerBeimStartAuslesen.AutoSize = True
        Me.cbLoggerBeimStartAuslesen.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cbLoggerBeimStartAuslesen.Location = New System.Drawing.Point(16, 16)
        Me.cbLoggerBeimStartAuslesen.Name = "cbLoggerBeimStartAuslesen"
        Me.cbLoggerBeimStartAuslesen.Size = New System.Drawing.Size(562, 19)
        Me.cbLoggerBeimStartAuslesen.TabIndex = 37
        Me.cbLoggerBeimStartAuslesen.Text = "Monatsbericht -   Das Auslesen der Quelldaten sofort nach dem Start des Datenlogg" & _
    "ers ausführen. "
        Me.cbLoggerBeimStartAuslesen.UseVisualStyleBackColor = True
        '
        'cbLoggerBeimStartAuslesenSB
        '
        Me.cbLoggerBeimStartAuslesenSB.AutoSize = True
        Me.cbLoggerBeimStartAuslesenSB.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cbLoggerBeimStartAuslesenSB.Location = New System.Drawing.Point(16, 73)
        Me.cbLoggerBeimStartAuslesenSB.Name = "cbLoggerBeimStartAuslesenSB"
        Me.cbLoggerBeimStartAuslesenSB.Size = New System.Drawing.Size(571, 19)
        Me.cbLoggerBeimStartAuslesenSB.TabIndex = 42
        Me.cbLoggerBeimStartAuslesenSB.Text = "Sonderbauwerk -   Das Auslesen der Quelldaten sofort nach dem Start des Datenlog" & _
    "gers ausführen. "
        Me.cbLoggerBeimStartAuslesenSB.UseVisualStyleBackColor = True
        '
        'cbMinimiertStarten
        '
        Me.cbMinimiertStarten.AutoSize = True
        Me.cbMinimiertStarten.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cbMinimiertStarten.Location = New System.Drawing.Point(19, 195)
        Me.cbMinimiertStarten.Name = "cbMinimiertStarten"
        Me.cbMinimiertStarten.Size = New System.Drawing.Size(298, 19)
        Me.cbMinimiertStarten.TabIndex = 43
        Me.cbMinimiertStarten.Text = "Datenlogger minimiert starten (In den Infobereich)"
        Me.cbMinimiertStarten.UseVisualStyleBackColor = True
        '
        'cbLoggerNachAuslesenBeenden
        '
        Me.cbLoggerNachAuslesenBeenden.AutoSize = True
        Me.cbLoggerNachAuslesenBeenden.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cbLoggerNachAuslesenBeenden.Location = New System.Drawing.Point(19, 215)
        Me.cbLoggerNachAuslesenBeenden.Name = "cbLoggerNachAuslesenBeenden"
        Me.cbLoggerNachAuslesenBeenden.Size = New System.Drawing.Size(523, 19)
        Me.cbLoggerNachAuslesenBeenden.TabIndex = 38
        Me.cbLoggerNachAuslesenBeenden.Text = "Nach dem Auslesen der Quelldaten den Datenlogger autom. beenden. (Nur Monatsberic" & _
    "ht)"
        Me.cbLoggerNachAuslesenBeenden.UseVisualStyleBackColor = True
        '
        'GroupBox4
        '
        Me.GroupBox4.Controls.Add(Me.tbAdminPW)
        Me.GroupBox4.Controls.Add(Me.Label34)
        Me.GroupBox4.Controls.Add(Me.cbDLSchreibschutzAdmin)
        Me.GroupBox4.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox4.Location = New System.Drawing.Point(18, 16)
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.Size = New System.Drawing.Size(589, 56)
        Me.GroupBox4.TabIndex = 65
        Me.GroupBox4.TabStop = False
        Me.GroupBox4.Text = "Betriebstagebuch Administrator"
        '
        'tbAdminPW
        '
        Me.tbAdminPW.Location = New System.Drawing.Point(79, 24)
        Me.tbAdminPW.Name = "tbAdminPW"
        Me.tbAdminPW.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.tbAdminPW.Size = New System.Drawing.Size(120, 21)
        Me.tbAdminPW.TabIndex = 63
        '
        'Label34
        '
        Me.Label34.AutoSize = True
        Me.Label34.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label34.Location = New System.Drawing.Point(16, 27)
        Me.Label34.Name = "Label34"
        Me.Label34.Size = New System.Drawing.Size(59, 15)
        Me.Label34.TabIndex = 64
        Me.Label34.Text = "Kennwort"
        '
        'cbDLSchreibschutzAdmin
        '
        Me.cbDLSchreibschutzAdmin.AutoSize = True
        Me.cbDLSchreibschutzAdmin.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cbDLSchreibschutzAdmin.Location = New System.Drawing.Point(208, 26)
        Me.cbDLSchreibschutzAdmin.Name = "cbDLSchreibschutzAdmin"
        Me.cbDLSchreibschutzAdmin.Size = New System.Drawing.Size(312, 19)
        Me.cbDLSchreibschutzAdmin.TabIndex = 54
        Me.cbDLSchreibschutzAdmin.Text = "Datenlogger Schreibschutz aktivieren (Administrator)"
        Me.cbDLSchreibschutzAdmin.UseVisualStyleBackColor = True
        '
        'TabPage5
        '
        Me.TabPage5.BackColor = System.Drawing.SystemColors.Control
        Me.TabPage5.Controls.Add(Me.GroupBox24)
        Me.TabPage5.Controls.Add(Me.GroupBox22)
        Me.TabPage5.Controls.Add(Me.GroupBox16)
        Me.TabPage5.Location = New System.Drawing.Point(4, 24)
        Me.TabPage5.Name = "TabPage5"
        Me.TabPage5.Padding = New System.Windows.Forms.Padding(3, 3, 3, 3)
        Me.TabPage5.Size = New System.Drawing.Size(738, 353)
        Me.TabPage5.TabIndex = 1
        Me.TabPage5.Text = "Sonstiges"
        '
        'GroupBox24
        '
        Me.GroupBox24.Controls.Add(Me.GroupBox25)
        Me.GroupBox24.Controls.Add(Me.Label93)
        Me.GroupBox24.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox24.Location = New System.Drawing.Point(17, 101)
        Me.GroupBox24.Name = "GroupBox24"
        Me.GroupBox24.Size = New System.Drawing.Size(593, 88)
        Me.GroupBox24.TabIndex = 48
        Me.GroupBox24.TabStop = False
        Me.GroupBox24.Text = "Betriebstagebuch Parametereinstellungen per Excel-Datei konfigurieren"
        '
        'GroupBox25
        '
        Me.GroupBox25.Controls.Add(Me.Button16)
        Me.GroupBox25.Controls.Add(Me.Button17)
        Me.GroupBox25.Location = New System.Drawing.Point(487, 12)
        Me.GroupBox25.Name = "GroupBox25"
        Me.GroupBox25.Size = New System.Drawing.Size(89, 75)
        Me.GroupBox25.TabIndex = 46
        Me.GroupBox25.TabStop = False
        Me.GroupBox25.Text = "XLS"
        '
        'Button16
        '
        Me.Button16.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button16.ForeColor = System.Drawing.Color.Black
        Me.Button16.Location = New System.Drawing.Point(6, 47)
        Me.Button16.Name = "Button16"
        Me.Button16.Size = New System.Drawing.Size(73, 24)
        Me.Button16.TabIndex = 44
        Me.Button16.Text = "Import <-"
        Me.Button16.UseVisualStyleBackColor = True
        '
        'Button17
        '
        Me.Button17.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button17.ForeColor = System.Drawing.Color.Black
        Me.Button17.Location = New System.Drawing.Point(6, 20)
        Me.Button17.Name = "Button17"
        Me.Button17.Size = New System.Drawing.Size(73, 24)
        Me.Button17.TabIndex = 43
        Me.Button17.Text = "Export ->"
        Me.Button17.UseVisualStyleBackColor = True
        '
        'Label93
        '
        Me.Label93.AutoSize = True
        Me.Label93.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label93.Location = New System.Drawing.Point(19, 20)
        Me.Label93.Name = "Label93"
        Me.Label93.Size = New System.Drawing.Size(351, 60)
        Me.Label93.TabIndex = 41
        Me.Label93.Text = resources.GetString("Label93.Text")
        '
        'GroupBox22
        '
        Me.GroupBox22.Controls.Add(Me.GroupBox23)
        Me.GroupBox22.Controls.Add(Me.Label80)
        Me.GroupBox22.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox22.Location = New System.Drawing.Point(17, 7)
        Me.GroupBox22.Name = "GroupBox22"
        Me.GroupBox22.Size = New System.Drawing.Size(593, 89)
        Me.GroupBox22.TabIndex = 47
        Me.GroupBox22.TabStop = False
        Me.GroupBox22.Text = "Datenlogger Parametereinstellungen per Excel-Datei konfigurieren"
        '
        'GroupBox23
        '
        Me.GroupBox23.Controls.Add(Me.Button14)
        Me.GroupBox23.Controls.Add(Me.Button15)
        Me.GroupBox23.Location = New System.Drawing.Point(487, 14)
        Me.GroupBox23.Name = "GroupBox23"
        Me.GroupBox23.Size = New System.Drawing.Size(89, 74)
        Me.GroupBox23.TabIndex = 46
        Me.GroupBox23.TabStop = False
        Me.GroupBox23.Text = "XLS"
        '
        'Button14
        '
        Me.Button14.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button14.ForeColor = System.Drawing.Color.Black
        Me.Button14.Location = New System.Drawing.Point(6, 47)
        Me.Button14.Name = "Button14"
        Me.Button14.Size = New System.Drawing.Size(73, 24)
        Me.Button14.TabIndex = 44
        Me.Button14.Text = "Import <-"
        Me.Button14.UseVisualStyleBackColor = True
        '
        'Button15
        '
        Me.Button15.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button15.ForeColor = System.Drawing.Color.Black
        Me.Button15.Location = New System.Drawing.Point(6, 20)
        Me.Button15.Name = "Button15"
        Me.Button15.Size = New System.Drawing.Size(73, 24)
        Me.Button15.TabIndex = 43
        Me.Button15.Text = "Export ->"
        Me.Button15.UseVisualStyleBackColor = True
        '
        'Label80
        '
        Me.Label80.AutoSize = True
        Me.Label80.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label80.Location = New System.Drawing.Point(19, 21)
        Me.Label80.Name = "Label80"
        Me.Label80.Size = New System.Drawing.Size(324, 60)
        Me.Label80.TabIndex = 41
        Me.Label80.Text = resources.GetString("Label80.Text")
        '
        'GroupBox16
        '
        Me.GroupBox16.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.GroupBox16.Controls.Add(Me.Label31)
        Me.GroupBox16.Controls.Add(Me.Button3)
        Me.GroupBox16.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox16.Location = New System.Drawing.Point(7, 270)
        Me.GroupBox16.Name = "GroupBox16"
        Me.GroupBox16.Size = New System.Drawing.Size(510, 77)
        Me.GroupBox16.TabIndex = 46
        Me.GroupBox16.TabStop = False
        Me.GroupBox16.Text = "Auslieferungszustand wiederherstellen."
        '
        'Label31
        '
        Me.Label31.AutoSize = True
        Me.Label31.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label31.Location = New System.Drawing.Point(12, 17)
        Me.Label31.Name = "Label31"
        Me.Label31.Size = New System.Drawing.Size(286, 45)
        Me.Label31.TabIndex = 41
        Me.Label31.Text = "Achtung !   " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Alle Datenlogger-Einstellungen vom ausgewählten " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Betriebstagebuch werden gelöscht." & _
    ""
        '
        'Button3
        '
        Me.Button3.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button3.ForeColor = System.Drawing.Color.Red
        Me.Button3.Location = New System.Drawing.Point(380, 29)
        Me.Button3.Name = "Button3"
        Me.Button3.Size = New System.Drawing.Size(102, 29)
        Me.Button3.TabIndex = 40
        Me.Button3.Text = "Zurücksetzen"
        Me.Button3.UseVisualStyleBackColor = True
        '
        'TabPage6
        '
        Me.TabPage6.BackColor = System.Drawing.SystemColors.Control
        Me.TabPage6.Controls.Add(Me.Label35)
        Me.TabPage6.Controls.Add(Me.Label106)
        Me.TabPage6.Controls.Add(Me.tbPWAdminZugang)
        Me.TabPage6.Controls.Add(Me.btAdministrator)
        Me.TabPage6.Controls.Add(Me.GroupBoxINI)
        Me.TabPage6.Controls.Add(Me.cbSchreibschutz)
        Me.TabPage6.Location = New System.Drawing.Point(4, 24)
        Me.TabPage6.Name = "TabPage6"
        Me.TabPage6.Size = New System.Drawing.Size(738, 353)
        Me.TabPage6.TabIndex = 2
        Me.TabPage6.Text = "Administrator"
        '
        'Label35
        '
        Me.Label35.AutoSize = True
        Me.Label35.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label35.ForeColor = System.Drawing.Color.Black
        Me.Label35.Location = New System.Drawing.Point(386, 89)
        Me.Label35.Name = "Label35"
        Me.Label35.Size = New System.Drawing.Size(319, 30)
        Me.Label35.TabIndex = 66
        Me.Label35.Text = "Wird auch in der 'LoggerConfig.ini' gespeichert und kann " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "durch BTB-Administrator nicht deaktiviert werden."
        Me.Label35.Visible = False
        '
        'Label106
        '
        Me.Label106.AutoSize = True
        Me.Label106.Location = New System.Drawing.Point(32, 18)
        Me.Label106.Name = "Label106"
        Me.Label106.Size = New System.Drawing.Size(59, 15)
        Me.Label106.TabIndex = 62
        Me.Label106.Text = "Kennwort"
        '
        'tbPWAdminZugang
        '
        Me.tbPWAdminZugang.Location = New System.Drawing.Point(33, 36)
        Me.tbPWAdminZugang.Name = "tbPWAdminZugang"
        Me.tbPWAdminZugang.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.tbPWAdminZugang.Size = New System.Drawing.Size(120, 21)
        Me.tbPWAdminZugang.TabIndex = 61
        '
        'btAdministrator
        '
        Me.btAdministrator.Image = CType(resources.GetObject("btAdministrator.Image"), System.Drawing.Image)
        Me.btAdministrator.Location = New System.Drawing.Point(167, 9)
        Me.btAdministrator.Name = "btAdministrator"
        Me.btAdministrator.Size = New System.Drawing.Size(238, 49)
        Me.btAdministrator.TabIndex = 55
        Me.btAdministrator.Text = "Datenlogger Einstellungen" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "für Entwickler"
        Me.btAdministrator.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btAdministrator.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.ToolTip1.SetToolTip(Me.btAdministrator, "Öffnet erweiterte Datenlogger-Einstellungen für den Entwickler")
        Me.btAdministrator.UseVisualStyleBackColor = True
        '
        'GroupBoxINI
        '
        Me.GroupBoxINI.Controls.Add(Me.Label33)
        Me.GroupBoxINI.Controls.Add(Me.Label32)
        Me.GroupBoxINI.Controls.Add(Me.btINIConfig)
        Me.GroupBoxINI.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBoxINI.Location = New System.Drawing.Point(25, 130)
        Me.GroupBoxINI.Name = "GroupBoxINI"
        Me.GroupBoxINI.Size = New System.Drawing.Size(662, 151)
        Me.GroupBoxINI.TabIndex = 54
        Me.GroupBoxINI.TabStop = False
        Me.GroupBoxINI.Text = "Datenlogger-Einstellungen per INI-Datei"
        Me.GroupBoxINI.Visible = False
        '
        'Label33
        '
        Me.Label33.AutoSize = True
        Me.Label33.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label33.ForeColor = System.Drawing.Color.Black
        Me.Label33.Location = New System.Drawing.Point(11, 75)
        Me.Label33.Name = "Label33"
        Me.Label33.Size = New System.Drawing.Size(512, 45)
        Me.Label33.TabIndex = 51
        Me.Label33.Text = resources.GetString("Label33.Text")
        '
        'Label32
        '
        Me.Label32.AutoSize = True
        Me.Label32.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label32.ForeColor = System.Drawing.Color.Black
        Me.Label32.Location = New System.Drawing.Point(219, 19)
        Me.Label32.Name = "Label32"
        Me.Label32.Size = New System.Drawing.Size(381, 45)
        Me.Label32.TabIndex = 50
        Me.Label32.Text = "Erstellt eine Konfigurationsdatei (LoggerConfig.ini) mit den aktuellen " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Programmeinstellungen.   " & _
    " Diese Datei kann auch als Argument (ini) " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "beim Logger-Start mit übergeben werden."
        '
        'btINIConfig
        '
        Me.btINIConfig.BackColor = System.Drawing.SystemColors.Control
        Me.btINIConfig.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btINIConfig.Image = CType(resources.GetObject("btINIConfig.Image"), System.Drawing.Image)
        Me.btINIConfig.Location = New System.Drawing.Point(10, 23)
        Me.btINIConfig.Name = "btINIConfig"
        Me.btINIConfig.Size = New System.Drawing.Size(187, 44)
        Me.btINIConfig.TabIndex = 49
        Me.btINIConfig.Text = "Konfigurationsdatei erstellen" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "(LoggerConfig.ini)"
        Me.btINIConfig.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btINIConfig.UseVisualStyleBackColor = False
        '
        'cbSchreibschutz
        '
        Me.cbSchreibschutz.AutoSize = True
        Me.cbSchreibschutz.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cbSchreibschutz.Location = New System.Drawing.Point(34, 89)
        Me.cbSchreibschutz.Name = "cbSchreibschutz"
        Me.cbSchreibschutz.Size = New System.Drawing.Size(345, 19)
        Me.cbSchreibschutz.TabIndex = 53
        Me.cbSchreibschutz.Text = "Datenlogger Schreibschutz aktivieren (Entwickler)"
        Me.cbSchreibschutz.UseVisualStyleBackColor = True
        Me.cbSchreibschutz.Visible = False
        '
        'lbLoggerpfad
        '
        Me.lbLoggerpfad.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.lbLoggerpfad.AutoSize = True
        Me.lbLoggerpfad.ForeColor = System.Drawing.Color.DimGray
        Me.lbLoggerpfad.Location = New System.Drawing.Point(3, 402)
        Me.lbLoggerpfad.Name = "lbLoggerpfad"
        Me.lbLoggerpfad.Size = New System.Drawing.Size(73, 30)
        Me.lbLoggerpfad.TabIndex = 43
        Me.lbLoggerpfad.Text = "Info:" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Loggerpfad:"
        '
        'ToolTip1
        '
        Me.ToolTip1.AutoPopDelay = 30000
        Me.ToolTip1.InitialDelay = 500
        Me.ToolTip1.ReshowDelay = 100
        '
        'OpenFileDialog1
        '
        Me.OpenFileDialog1.FileName = "OpenFileDialog1"
        '
        'NotifyIcon1
        '
        Me.NotifyIcon1.BalloonTipIcon = System.Windows.Forms.ToolTipIcon.Info
        Me.NotifyIcon1.BalloonTipText = "Maximieren" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & " DALTETEC Datenlogger"
        Me.NotifyIcon1.Icon = CType(resources.GetObject("NotifyIcon1.Icon"), System.Drawing.Icon)
        Me.NotifyIcon1.Text = "DALTETEC "
        '
        'TimerZeitsteuerungSetup
        '
        Me.TimerZeitsteuerungSetup.Interval = 5000
        '
        'TimerAbfrageZeiten
        '
        Me.TimerAbfrageZeiten.Interval = 1000
        '
        'TimerOPCaktualisieren
        '
        Me.TimerOPCaktualisieren.Interval = 2000
        '
        'TimerLoggerAusschalten
        '
        Me.TimerLoggerAusschalten.Interval = 10000
        '
        'TimerAusleseverzBeimStart
        '
        Me.TimerAusleseverzBeimStart.Interval = 10000
        '
        'TimerLoggerEinAusInRegistry
        '
        Me.TimerLoggerEinAusInRegistry.Interval = 11000
        '
        'TimerZeitsteuerungSetupTB
        '
        Me.TimerZeitsteuerungSetupTB.Interval = 4998
        '
        'TimerAbfrageZeitenTB
        '
        Me.TimerAbfrageZeitenTB.Interval = 1000
        '
        'TimerZeitsteuerungSetupSB
        '
        Me.TimerZeitsteuerungSetupSB.Interval = 4996
        '
        'TimerAbfrageZeitenSB
        '
        Me.TimerAbfrageZeitenSB.Interval = 1000
        '
        'tmOPCistTrueSB
        '
        Me.tmOPCistTrueSB.Interval = 10000
        '
        'txSBW4KUcm
        '
        Me.txSBW4KUcm.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txSBW4KUcm.Location = New System.Drawing.Point(124, 52)
        Me.txSBW4KUcm.Name = "txSBW4KUcm"
        Me.txSBW4KUcm.Size = New System.Drawing.Size(42, 21)
        Me.txSBW4KUcm.TabIndex = 106
        Me.txSBW4KUcm.Text = "2,0"
        '
        'frmMain
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1026, 686)
        Me.Controls.Add(Me.SplitContainer1)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "frmMain"
        Me.Text = "DALTETEC Datenlogger für Rentetix DALTETEC Betriebstagebuch NG"
        Me.SplitContainer1.Panel1.ResumeLayout(False)
        Me.SplitContainer1.Panel1.PerformLayout()
        Me.SplitContainer1.Panel2.ResumeLayout(False)
        Me.SplitContainer1.Panel2.PerformLayout()
        Me.SplitContainer1.ResumeLayout(False)
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        CType(Me.PictureBox5, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.StatusStrip1.ResumeLayout(False)
        Me.StatusStrip1.PerformLayout()
        Me.TabControl6.ResumeLayout(False)
        Me.TabCSV.ResumeLayout(False)
        Me.TabCSV.PerformLayout()
        Me.TabControl2.ResumeLayout(False)
        Me.TabStandard.ResumeLayout(False)
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.TabSBW.ResumeLayout(False)
        Me.TabSBW.PerformLayout()
        Me.GroupBox15.ResumeLayout(False)
        Me.GroupBox19.ResumeLayout(False)
        Me.TabSBW4.ResumeLayout(False)
        Me.TabSBW4.PerformLayout()
        Me.GroupBox26.ResumeLayout(False)
        Me.GroupBox26.PerformLayout()
        Me.GroupBox21.ResumeLayout(False)
        Me.GroupBox21.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.GroupBoxDateiname.ResumeLayout(False)
        Me.GroupBoxDateiname.PerformLayout()
        Me.TabAccess.ResumeLayout(False)
        Me.TabAccess.PerformLayout()
        Me.GroupBox7.ResumeLayout(False)
        Me.GroupBox7.PerformLayout()
        Me.GroupBox5.ResumeLayout(False)
        Me.GroupBox5.PerformLayout()
        Me.TabExcel.ResumeLayout(False)
        Me.TabExcel.PerformLayout()
        Me.GroupBox9.ResumeLayout(False)
        Me.GroupBox9.PerformLayout()
        Me.GroupBox8.ResumeLayout(False)
        Me.GroupBox8.PerformLayout()
        Me.TabControl4.ResumeLayout(False)
        Me.TabPage7.ResumeLayout(False)
        Me.GroupBox6.ResumeLayout(False)
        Me.GroupBox6.PerformLayout()
        Me.TabPage8.ResumeLayout(False)
        Me.TabPage8.PerformLayout()
        Me.TabPage9.ResumeLayout(False)
        Me.TabPage9.PerformLayout()
        Me.GroupBox27.ResumeLayout(False)
        Me.GroupBox27.PerformLayout()
        Me.GroupBox28.ResumeLayout(False)
        Me.GroupBox28.PerformLayout()
        Me.TabAusgabe.ResumeLayout(False)
        Me.TabControl1.ResumeLayout(False)
        Me.TabPage1.ResumeLayout(False)
        Me.TabPage1.PerformLayout()
        Me.Panel3.ResumeLayout(False)
        Me.Panel3.PerformLayout()
        Me.Panel5.ResumeLayout(False)
        Me.Panel5.PerformLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel4.ResumeLayout(False)
        Me.Panel4.PerformLayout()
        Me.Panel2.ResumeLayout(False)
        Me.Panel2.PerformLayout()
        Me.TabPage2.ResumeLayout(False)
        Me.TabPage2.PerformLayout()
        Me.Panel7.ResumeLayout(False)
        Me.Panel7.PerformLayout()
        CType(Me.PictureBox3, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel6.ResumeLayout(False)
        Me.Panel6.PerformLayout()
        Me.Panel9.ResumeLayout(False)
        Me.Panel9.PerformLayout()
        Me.Panel8.ResumeLayout(False)
        Me.Panel8.PerformLayout()
        Me.TabPage3.ResumeLayout(False)
        Me.TabPage3.PerformLayout()
        Me.Panel13.ResumeLayout(False)
        Me.Panel13.PerformLayout()
        Me.Panel12.ResumeLayout(False)
        Me.Panel12.PerformLayout()
        Me.Panel11.ResumeLayout(False)
        Me.Panel11.PerformLayout()
        Me.Panel10.ResumeLayout(False)
        Me.Panel10.PerformLayout()
        CType(Me.PictureBox4, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabHilfe.ResumeLayout(False)
        Me.TabHilfe.PerformLayout()
        CType(Me.pbcsv4_V3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pbcsv4_V2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pbcsv4_V1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.enPBmdb, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.enPBcsv3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.enPBcsv2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pbHelpTyp1_2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.enPBcsv1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox14.ResumeLayout(False)
        Me.GroupBox14.PerformLayout()
        CType(Me.PictureBox26, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox25, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox18, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox17, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox15, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox16, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pbHelpDB, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pbHelpH260, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pbHelpTyp2_1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pbHelpTyp2_2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pbHelpTyp1_1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pbCSV4_V23, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pbHelpTyp4_1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabConfig.ResumeLayout(False)
        Me.TabConfig.PerformLayout()
        Me.TabControl3.ResumeLayout(False)
        Me.TabPage4.ResumeLayout(False)
        Me.TabPage4.PerformLayout()
        Me.GroupBox13.ResumeLayout(False)
        Me.GroupBox13.PerformLayout()
        CType(Me.nudDLWindowsAutostart, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox3.PerformLayout()
        CType(Me.nudStartTage, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox4.ResumeLayout(False)
        Me.GroupBox4.PerformLayout()
        Me.TabPage5.ResumeLayout(False)
        Me.GroupBox24.ResumeLayout(False)
        Me.GroupBox24.PerformLayout()
        Me.GroupBox25.ResumeLayout(False)
        Me.GroupBox22.ResumeLayout(False)
        Me.GroupBox22.PerformLayout()
        Me.GroupBox23.ResumeLayout(False)
        Me.GroupBox16.ResumeLayout(False)
        Me.GroupBox16.PerformLayout()
        Me.TabPage6.ResumeLayout(False)
        Me.TabPage6.PerformLayout()
        Me.GroupBoxINI.ResumeLayout(False)
        Me.GroupBoxINI.PerformLayout()
        Me.ResumeLayout(False)

    End Sub

End Class
