Partial Class frmErstellen
    Inherits System.Windows.Forms.Form

    ' Part 6 (written anew): the rest of the database tab, TabSonstiges with TabMenu, the form itself and the layout's end.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponentPart6()
        Me.Button27.Name = "Button27"
        Me.Button27.Size = New System.Drawing.Size(193, 45)
        Me.Button27.TabIndex = 19
        Me.Button27.Text = "Alte Backup-" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Dateien löschen"
        Me.Button27.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ToolTip1.SetToolTip(Me.Button27, "Löscht die alten Datenbank-Kopien")
        Me.Button27.UseVisualStyleBackColor = True
        '
        'Label5
        '
        Me.Label5.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.Location = New System.Drawing.Point(227, 289)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(575, 36)
        Me.Label5.TabIndex = 20
        Me.Label5.Text = "Diese Funktion löscht alle Dateien im Backup-Ordner, die älter als 1 Monat sind." & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Hinweis: Das Betriebstagebuch legt beim Beenden einmal täglich eine Sicherungskopie der Datenbank an."
        '
        'GroupBox28
        '
        Me.GroupBox28.Controls.Add(Me.btTBDB_NeuErstellen)
        Me.GroupBox28.Controls.Add(Me.Label97)
        Me.GroupBox28.Controls.Add(Me.btnTagesberichtDBSpeichern)
        Me.GroupBox28.Controls.Add(Me.txtPfadZurDBTB)
        Me.GroupBox28.Controls.Add(Me.Label99)
        Me.GroupBox28.Controls.Add(Me.Button31)
        Me.GroupBox28.Location = New System.Drawing.Point(21, 395)
        Me.GroupBox28.Name = "GroupBox28"
        Me.GroupBox28.Size = New System.Drawing.Size(960, 105)
        Me.GroupBox28.TabIndex = 21
        Me.GroupBox28.TabStop = False
        Me.GroupBox28.Text = "Tagesbericht-Datenbank"
        '
        'btTBDB_NeuErstellen
        '
        Me.btTBDB_NeuErstellen.Location = New System.Drawing.Point(700, 65)
        Me.btTBDB_NeuErstellen.Name = "btTBDB_NeuErstellen"
        Me.btTBDB_NeuErstellen.Size = New System.Drawing.Size(240, 30)
        Me.btTBDB_NeuErstellen.TabIndex = 0
        Me.btTBDB_NeuErstellen.Text = "Neue Tagesbericht-DB erstellen"
        Me.ToolTip1.SetToolTip(Me.btTBDB_NeuErstellen, "Erstellt eine neue Tagesbericht-Datenbank und übernimmt die alten Daten")
        Me.btTBDB_NeuErstellen.UseVisualStyleBackColor = True
        '
        'Label97
        '
        Me.Label97.AutoSize = True
        Me.Label97.Location = New System.Drawing.Point(15, 22)
        Me.Label97.Name = "Label97"
        Me.Label97.TabIndex = 1
        Me.Label97.Text = "Pfad zur Tagesbericht-Datenbank"
        '
        'btnTagesberichtDBSpeichern
        '
        Me.btnTagesberichtDBSpeichern.Enabled = False
        Me.btnTagesberichtDBSpeichern.Location = New System.Drawing.Point(540, 65)
        Me.btnTagesberichtDBSpeichern.Name = "btnTagesberichtDBSpeichern"
        Me.btnTagesberichtDBSpeichern.Size = New System.Drawing.Size(150, 30)
        Me.btnTagesberichtDBSpeichern.TabIndex = 2
        Me.btnTagesberichtDBSpeichern.Text = "Speichern"
        Me.btnTagesberichtDBSpeichern.UseVisualStyleBackColor = True
        '
        'txtPfadZurDBTB
        '
        Me.txtPfadZurDBTB.Location = New System.Drawing.Point(15, 40)
        Me.txtPfadZurDBTB.Name = "txtPfadZurDBTB"
        Me.txtPfadZurDBTB.Size = New System.Drawing.Size(870, 21)
        Me.txtPfadZurDBTB.TabIndex = 3
        '
        'Label99
        '
        Me.Label99.AutoSize = True
        Me.Label99.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label99.Location = New System.Drawing.Point(15, 72)
        Me.Label99.Name = "Label99"
        Me.Label99.TabIndex = 4
        Me.Label99.Text = "Die Tagesbericht-Datenbank gehört zur Datenbank des Betriebstagebuchs."
        '
        'Button31
        '
        Me.Button31.Location = New System.Drawing.Point(895, 38)
        Me.Button31.Name = "Button31"
        Me.Button31.Size = New System.Drawing.Size(45, 25)
        Me.Button31.TabIndex = 5
        Me.Button31.Text = "..."
        Me.ToolTip1.SetToolTip(Me.Button31, "Pfad zur Tagesbericht-Datenbank auswählen")
        Me.Button31.UseVisualStyleBackColor = True
        '
        'Label62
        '
        Me.Label62.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label62.Location = New System.Drawing.Point(227, 8)
        Me.Label62.Name = "Label62"
        Me.Label62.Size = New System.Drawing.Size(700, 80)
        Me.Label62.TabIndex = 22
        Me.Label62.Text = "Datenbank sichern (Backup)." & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Die Datenbank ist das Herz des Betriebstagebuchs. Alle Daten und Ihre Einstellungen sind dort gespeichert." & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Sichern Sie die Datenbank regelmäßig an einen sicheren Ort!" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Möglichst nicht auf diesen Computer, sondern auf ein externes Medium (z.B. USB-Stick)."
        '
        'Button23
        '
        Me.Button23.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button23.Location = New System.Drawing.Point(21, 10)
        Me.Button23.Name = "Button23"
        Me.Button23.Size = New System.Drawing.Size(193, 45)
        Me.Button23.TabIndex = 23
        Me.Button23.Text = "Datenbank sichern"
        Me.ToolTip1.SetToolTip(Me.Button23, "Aktuelle Datenbank auf einen Datenträger sichern")
        Me.Button23.UseVisualStyleBackColor = True
        '
        'Label61
        '
        Me.Label61.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label61.Location = New System.Drawing.Point(227, 100)
        Me.Label61.Name = "Label61"
        Me.Label61.Size = New System.Drawing.Size(700, 65)
        Me.Label61.TabIndex = 24
        Me.Label61.Text = "Datenbank komprimieren." & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "In der Datenbank werden alle ungenutzten Bereiche bereinigt und freigegeben." & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Bitte beachten Sie: Das Betriebstagebuch wird dabei geschlossen." & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Beenden Sie auch einen vorübergehend geöffneten 'DALTETEC Datenlogger'."
        '
        'Button11
        '
        Me.Button11.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button11.Location = New System.Drawing.Point(21, 105)
        Me.Button11.Name = "Button11"
        Me.Button11.Size = New System.Drawing.Size(193, 45)
        Me.Button11.TabIndex = 25
        Me.Button11.Text = "Datenbank komprimieren"
        Me.ToolTip1.SetToolTip(Me.Button11, "Aktuelle Datenbank komprimieren und reparieren")
        Me.Button11.UseVisualStyleBackColor = True
        '
        'Label60
        '
        Me.Label60.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label60.Location = New System.Drawing.Point(227, 520)
        Me.Label60.Name = "Label60"
        Me.Label60.Size = New System.Drawing.Size(700, 50)
        Me.Label60.TabIndex = 26
        Me.Label60.Text = "Datenbank aktualisieren:" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Mit dieser Funktion können Sie die Datenbank reparieren" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "und bei einem Fehler aktualisieren."
        '
        'btDBreparieren
        '
        Me.btDBreparieren.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btDBreparieren.Location = New System.Drawing.Point(21, 520)
        Me.btDBreparieren.Name = "btDBreparieren"
        Me.btDBreparieren.Size = New System.Drawing.Size(193, 45)
        Me.btDBreparieren.TabIndex = 27
        Me.btDBreparieren.Text = "Datenbank aktualisieren"
        Me.ToolTip1.SetToolTip(Me.btDBreparieren, "Aktualisiert die aktuelle Datenbank")
        Me.btDBreparieren.UseVisualStyleBackColor = True
        '
        'TabSonstiges
        '
        Me.TabSonstiges.Controls.Add(Me.TabControl4)
        Me.TabSonstiges.Location = New System.Drawing.Point(4, 29)
        Me.TabSonstiges.Name = "TabSonstiges"
        Me.TabSonstiges.Size = New System.Drawing.Size(1009, 610)
        Me.TabSonstiges.TabIndex = 4
        Me.TabSonstiges.Text = "Sonstiges"
        Me.TabSonstiges.UseVisualStyleBackColor = True
        '
        'TabControl4
        '
        Me.TabControl4.Controls.Add(Me.TabPageEntwickler)
        Me.TabControl4.Controls.Add(Me.TabPageDatenlogger)
        Me.TabControl4.Controls.Add(Me.TabMenu)
        Me.TabControl4.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TabControl4.Name = "TabControl4"
        Me.TabControl4.TabIndex = 0
        '
        'TabPageEntwickler
        '
        Me.TabPageEntwickler.Controls.Add(Me.GroupBox30)
        Me.TabPageEntwickler.Controls.Add(Me.gbEntwickler)
        Me.TabPageEntwickler.Controls.Add(Me.Label102)
        Me.TabPageEntwickler.Controls.Add(Me.btnBrandEntwickler)
        Me.TabPageEntwickler.Controls.Add(Me.tbPWAdminZugang)
        Me.TabPageEntwickler.Controls.Add(Me.Label100)
        Me.TabPageEntwickler.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPageEntwickler.Location = New System.Drawing.Point(4, 24)
        Me.TabPageEntwickler.Name = "TabPageEntwickler"
        Me.TabPageEntwickler.Size = New System.Drawing.Size(993, 439)
        Me.TabPageEntwickler.TabIndex = 0
        Me.TabPageEntwickler.Text = "Allgemein"
        Me.TabPageEntwickler.UseVisualStyleBackColor = True
        '
        'GroupBox30
        '
        Me.GroupBox30.Controls.Add(Me.cbAutostartMitWin)
        Me.GroupBox30.Location = New System.Drawing.Point(10, 5)
        Me.GroupBox30.Name = "GroupBox30"
        Me.GroupBox30.Size = New System.Drawing.Size(970, 50)
        Me.GroupBox30.TabIndex = 0
        Me.GroupBox30.TabStop = False
        Me.GroupBox30.Text = "Autostart"
        '
        'cbAutostartMitWin
        '
        Me.cbAutostartMitWin.Location = New System.Drawing.Point(15, 20)
        Me.cbAutostartMitWin.Name = "cbAutostartMitWin"
        Me.cbAutostartMitWin.Size = New System.Drawing.Size(500, 20)
        Me.cbAutostartMitWin.TabIndex = 0
        Me.cbAutostartMitWin.Text = "Betriebstagebuch mit Windows starten"
        Me.cbAutostartMitWin.UseVisualStyleBackColor = True
        '
        'gbEntwickler
        '
        Me.gbEntwickler.Controls.Add(Me.Label101)
        Me.gbEntwickler.Controls.Add(Me.cbBrandAktivieren)
        Me.gbEntwickler.Controls.Add(Me.btnEntwicklerSpeichern)
        Me.gbEntwickler.Controls.Add(Me.cbBrandWaka)
        Me.gbEntwickler.Controls.Add(Me.cbBrandFensterFixieren)
        Me.gbEntwickler.Controls.Add(Me.txBrandZ4)
        Me.gbEntwickler.Controls.Add(Me.Label72)
        Me.gbEntwickler.Controls.Add(Me.btBrandLogo)
        Me.gbEntwickler.Controls.Add(Me.txBrandLogo)
        Me.gbEntwickler.Controls.Add(Me.txBrandZ3)
        Me.gbEntwickler.Controls.Add(Me.txBrandZ2)
        Me.gbEntwickler.Controls.Add(Me.txBrandZ1)
        Me.gbEntwickler.Controls.Add(Me.Label71)
        Me.gbEntwickler.Controls.Add(Me.Label70)
        Me.gbEntwickler.Controls.Add(Me.Label66)
        Me.gbEntwickler.Controls.Add(Me.Label65)
        Me.gbEntwickler.Controls.Add(Me.Label38)
        Me.gbEntwickler.Enabled = False
        Me.gbEntwickler.Location = New System.Drawing.Point(10, 130)
        Me.gbEntwickler.Name = "gbEntwickler"
        Me.gbEntwickler.Size = New System.Drawing.Size(970, 300)
        Me.gbEntwickler.TabIndex = 1
        Me.gbEntwickler.TabStop = False
        Me.gbEntwickler.Text = "Branding"
        '
        'Label101
        '
        Me.Label101.AutoSize = True
        Me.Label101.Location = New System.Drawing.Point(15, 270)
        Me.Label101.Name = "Label101"
        Me.Label101.TabIndex = 0
        Me.Label101.Text = "Die Angaben erscheinen nach einem Neustart im Hauptfenster."
        '
        'cbBrandAktivieren
        '
        Me.cbBrandAktivieren.Location = New System.Drawing.Point(15, 85)
        Me.cbBrandAktivieren.Name = "cbBrandAktivieren"
        Me.cbBrandAktivieren.Size = New System.Drawing.Size(300, 20)
        Me.cbBrandAktivieren.TabIndex = 1
        Me.cbBrandAktivieren.Text = "Branding aktivieren"
        Me.cbBrandAktivieren.UseVisualStyleBackColor = True
        '
        'btnEntwicklerSpeichern
        '
        Me.btnEntwicklerSpeichern.Location = New System.Drawing.Point(800, 255)
        Me.btnEntwicklerSpeichern.Name = "btnEntwicklerSpeichern"
        Me.btnEntwicklerSpeichern.Size = New System.Drawing.Size(150, 30)
        Me.btnEntwicklerSpeichern.TabIndex = 2
        Me.btnEntwicklerSpeichern.Text = "Speichern"
        Me.btnEntwicklerSpeichern.UseVisualStyleBackColor = True
        '
        'cbBrandWaka
        '
        Me.cbBrandWaka.Location = New System.Drawing.Point(15, 105)
        Me.cbBrandWaka.Name = "cbBrandWaka"
        Me.cbBrandWaka.Size = New System.Drawing.Size(300, 20)
        Me.cbBrandWaka.TabIndex = 3
        Me.cbBrandWaka.Text = "Auch in der Wartungskartei"
        Me.cbBrandWaka.UseVisualStyleBackColor = True
        '
        'cbBrandFensterFixieren
        '
        Me.cbBrandFensterFixieren.Location = New System.Drawing.Point(15, 125)
        Me.cbBrandFensterFixieren.Name = "cbBrandFensterFixieren"
        Me.cbBrandFensterFixieren.Size = New System.Drawing.Size(300, 20)
        Me.cbBrandFensterFixieren.TabIndex = 4
        Me.cbBrandFensterFixieren.Text = "Hauptfenster fixieren"
        Me.cbBrandFensterFixieren.UseVisualStyleBackColor = True
        '
        'txBrandZ4
        '
        Me.txBrandZ4.Location = New System.Drawing.Point(520, 175)
        Me.txBrandZ4.Name = "txBrandZ4"
        Me.txBrandZ4.Size = New System.Drawing.Size(430, 21)
        Me.txBrandZ4.TabIndex = 5
        '
        'Label72
        '
        Me.Label72.AutoSize = True
        Me.Label72.Location = New System.Drawing.Point(420, 178)
        Me.Label72.Name = "Label72"
        Me.Label72.TabIndex = 6
        Me.Label72.Text = "Zeile 4"
        '
        'btBrandLogo
        '
        Me.btBrandLogo.Location = New System.Drawing.Point(905, 205)
        Me.btBrandLogo.Name = "btBrandLogo"
        Me.btBrandLogo.Size = New System.Drawing.Size(45, 25)
        Me.btBrandLogo.TabIndex = 7
        Me.btBrandLogo.Text = "..."
        Me.ToolTip1.SetToolTip(Me.btBrandLogo, "Dateipfad zu Ihrem Logo einstellen")
        Me.btBrandLogo.UseVisualStyleBackColor = True
        '
        'txBrandLogo
        '
        Me.txBrandLogo.Location = New System.Drawing.Point(520, 207)
        Me.txBrandLogo.Name = "txBrandLogo"
        Me.txBrandLogo.Size = New System.Drawing.Size(380, 21)
        Me.txBrandLogo.TabIndex = 8
        '
        'txBrandZ3
        '
        Me.txBrandZ3.Location = New System.Drawing.Point(520, 148)
        Me.txBrandZ3.Name = "txBrandZ3"
        Me.txBrandZ3.Size = New System.Drawing.Size(430, 21)
        Me.txBrandZ3.TabIndex = 9
        '
        'txBrandZ2
        '
        Me.txBrandZ2.Location = New System.Drawing.Point(520, 121)
        Me.txBrandZ2.Name = "txBrandZ2"
        Me.txBrandZ2.Size = New System.Drawing.Size(430, 21)
        Me.txBrandZ2.TabIndex = 10
        '
        'txBrandZ1
        '
        Me.txBrandZ1.Location = New System.Drawing.Point(520, 94)
        Me.txBrandZ1.Name = "txBrandZ1"
        Me.txBrandZ1.Size = New System.Drawing.Size(430, 21)
        Me.txBrandZ1.TabIndex = 11
        '
        'Label71
        '
        Me.Label71.AutoSize = True
        Me.Label71.Location = New System.Drawing.Point(420, 210)
        Me.Label71.Name = "Label71"
        Me.Label71.TabIndex = 12
        Me.Label71.Text = "Dateipfad zum Logo"
        '
        'Label70
        '
        Me.Label70.AutoSize = True
        Me.Label70.Location = New System.Drawing.Point(420, 124)
        Me.Label70.Name = "Label70"
        Me.Label70.TabIndex = 13
        Me.Label70.Text = "Zeile 2"
        '
        'Label66
        '
        Me.Label66.AutoSize = True
        Me.Label66.Location = New System.Drawing.Point(420, 151)
        Me.Label66.Name = "Label66"
        Me.Label66.TabIndex = 14
        Me.Label66.Text = "Zeile 3"
        '
        'Label65
        '
        Me.Label65.AutoSize = True
        Me.Label65.Location = New System.Drawing.Point(420, 97)
        Me.Label65.Name = "Label65"
        Me.Label65.TabIndex = 15
        Me.Label65.Text = "Zeile 1 (Name)"
        '
        'Label38
        '
        Me.Label38.Location = New System.Drawing.Point(15, 20)
        Me.Label38.Name = "Label38"
        Me.Label38.Size = New System.Drawing.Size(940, 60)
        Me.Label38.TabIndex = 16
        Me.Label38.Text = "Wenn Sie Ihren Firmennamen, Ihre Anschrift, Kontaktdaten oder Ihr Logo im Hauptfenster" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "des Betriebstagebuchs einfügen möchten, so können Sie dies hier einstellen." & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Max. 4 Zeilen und 1 Logo (*.jpg) sind möglich."
        '
        'Label102
        '
        Me.Label102.AutoSize = True
        Me.Label102.Location = New System.Drawing.Point(10, 68)
        Me.Label102.Name = "Label102"
        Me.Label102.TabIndex = 2
        Me.Label102.Text = "Zugang zu den Branding-Einstellungen"
        '
        'btnBrandEntwickler
        '
        Me.btnBrandEntwickler.Location = New System.Drawing.Point(420, 90)
        Me.btnBrandEntwickler.Name = "btnBrandEntwickler"
        Me.btnBrandEntwickler.Size = New System.Drawing.Size(120, 25)
        Me.btnBrandEntwickler.TabIndex = 3
        Me.btnBrandEntwickler.Text = "Freischalten"
        Me.btnBrandEntwickler.UseVisualStyleBackColor = True
        '
        'tbPWAdminZugang
        '
        Me.tbPWAdminZugang.UseSystemPasswordChar = True
        Me.tbPWAdminZugang.Location = New System.Drawing.Point(120, 92)
        Me.tbPWAdminZugang.Name = "tbPWAdminZugang"
        Me.tbPWAdminZugang.Size = New System.Drawing.Size(290, 21)
        Me.tbPWAdminZugang.TabIndex = 4
        '
        'Label100
        '
        Me.Label100.AutoSize = True
        Me.Label100.Location = New System.Drawing.Point(10, 95)
        Me.Label100.Name = "Label100"
        Me.Label100.TabIndex = 5
        Me.Label100.Text = "Passwort"
        '
        'TabPageDatenlogger
        '
        Me.TabPageDatenlogger.Controls.Add(Me.GroupBox11)
        Me.TabPageDatenlogger.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPageDatenlogger.Location = New System.Drawing.Point(4, 24)
        Me.TabPageDatenlogger.Name = "TabPageDatenlogger"
        Me.TabPageDatenlogger.Size = New System.Drawing.Size(993, 439)
        Me.TabPageDatenlogger.TabIndex = 1
        Me.TabPageDatenlogger.Text = "Datenlogger"
        Me.TabPageDatenlogger.UseVisualStyleBackColor = True
        '
        'GroupBox11
        '
        Me.GroupBox11.Controls.Add(Me.Label40)
        Me.GroupBox11.Controls.Add(Me.Button30)
        Me.GroupBox11.Location = New System.Drawing.Point(10, 10)
        Me.GroupBox11.Name = "GroupBox11"
        Me.GroupBox11.Size = New System.Drawing.Size(760, 130)
        Me.GroupBox11.TabIndex = 0
        Me.GroupBox11.TabStop = False
        Me.GroupBox11.Text = "'Datenlogger' zurücksetzen"
        '
        'Label40
        '
        Me.Label40.Location = New System.Drawing.Point(15, 25)
        Me.Label40.Name = "Label40"
        Me.Label40.Size = New System.Drawing.Size(540, 90)
        Me.Label40.TabIndex = 0
        Me.Label40.Text = "Bei der Fehlermeldung: 'Der DALTETEC Datenlogger ist bereits geöffnet.'" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Ist der Datenlogger NICHT geöffnet und erscheint diese Meldung," & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "dann klicken Sie auf die Schaltfläche, um den Fehler zu beheben."
        '
        'Button30
        '
        Me.Button30.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button30.Location = New System.Drawing.Point(580, 35)
        Me.Button30.Name = "Button30"
        Me.Button30.Size = New System.Drawing.Size(160, 50)
        Me.Button30.TabIndex = 1
        Me.Button30.Text = "Reset" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "'Datenlogger'"
        Me.Button30.UseVisualStyleBackColor = True
        '
        'TabMenu
        '
        Me.TabMenu.Controls.Add(Me.GroupBox32)
        Me.TabMenu.Controls.Add(Me.GroupBox31)
        Me.TabMenu.Controls.Add(Me.btFarbenSchriftSpeichern)
        Me.TabMenu.Controls.Add(Me.GroupBox29)
        Me.TabMenu.Controls.Add(Me.GroupBox24)
        Me.TabMenu.Padding = New System.Windows.Forms.Padding(3)
        Me.TabMenu.Location = New System.Drawing.Point(4, 24)
        Me.TabMenu.Name = "TabMenu"
        Me.TabMenu.Size = New System.Drawing.Size(993, 439)
        Me.TabMenu.TabIndex = 2
        Me.TabMenu.Text = "Menü"
        Me.TabMenu.UseVisualStyleBackColor = True
        '
        'GroupBox32
        '
        Me.GroupBox32.Controls.Add(Me.Label124)
        Me.GroupBox32.Controls.Add(Me.btHauptMenuOL)
        Me.GroupBox32.Location = New System.Drawing.Point(10, 5)
        Me.GroupBox32.Name = "GroupBox32"
        Me.GroupBox32.Size = New System.Drawing.Size(480, 85)
        Me.GroupBox32.TabIndex = 0
        Me.GroupBox32.TabStop = False
        Me.GroupBox32.Text = "Hauptmenü"
        '
        'Label124
        '
        Me.Label124.AutoSize = True
        Me.Label124.Location = New System.Drawing.Point(15, 22)
        Me.Label124.Name = "Label124"
        Me.Label124.TabIndex = 0
        Me.Label124.Text = "Lage des Hauptmenüs (oben oder links)"
        '
        'btHauptMenuOL
        '
        Me.btHauptMenuOL.Location = New System.Drawing.Point(15, 45)
        Me.btHauptMenuOL.Name = "btHauptMenuOL"
        Me.btHauptMenuOL.Size = New System.Drawing.Size(300, 28)
        Me.btHauptMenuOL.TabIndex = 1
        Me.btHauptMenuOL.Text = "Hauptmenü OBEN anzeigen"
        Me.btHauptMenuOL.UseVisualStyleBackColor = True
        '
        'GroupBox31
        '
        Me.GroupBox31.Controls.Add(Me.txArchivPfad)
        Me.GroupBox31.Controls.Add(Me.btArchivPfadSuchen)
        Me.GroupBox31.Controls.Add(Me.Label142)
        Me.GroupBox31.Location = New System.Drawing.Point(10, 300)
        Me.GroupBox31.Name = "GroupBox31"
        Me.GroupBox31.Size = New System.Drawing.Size(970, 80)
        Me.GroupBox31.TabIndex = 1
        Me.GroupBox31.TabStop = False
        Me.GroupBox31.Text = "Archivpfad"
        '
        'txArchivPfad
        '
        Me.txArchivPfad.Location = New System.Drawing.Point(15, 42)
        Me.txArchivPfad.Name = "txArchivPfad"
        Me.txArchivPfad.Size = New System.Drawing.Size(880, 21)
        Me.txArchivPfad.TabIndex = 0
        '
        'btArchivPfadSuchen
        '
        Me.btArchivPfadSuchen.Location = New System.Drawing.Point(900, 40)
        Me.btArchivPfadSuchen.Name = "btArchivPfadSuchen"
        Me.btArchivPfadSuchen.Size = New System.Drawing.Size(45, 25)
        Me.btArchivPfadSuchen.TabIndex = 1
        Me.btArchivPfadSuchen.Text = "..."
        Me.btArchivPfadSuchen.UseVisualStyleBackColor = True
        '
        'Label142
        '
        Me.Label142.AutoSize = True
        Me.Label142.Location = New System.Drawing.Point(15, 22)
        Me.Label142.Name = "Label142"
        Me.Label142.TabIndex = 2
        Me.Label142.Text = "Pfad zum Archiv der Berichte"
        '
        'btFarbenSchriftSpeichern
        '
        Me.btFarbenSchriftSpeichern.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btFarbenSchriftSpeichern.Location = New System.Drawing.Point(10, 390)
        Me.btFarbenSchriftSpeichern.Name = "btFarbenSchriftSpeichern"
        Me.btFarbenSchriftSpeichern.Size = New System.Drawing.Size(260, 32)
        Me.btFarbenSchriftSpeichern.TabIndex = 2
        Me.btFarbenSchriftSpeichern.Text = "Farben und Schrift speichern"
        Me.btFarbenSchriftSpeichern.UseVisualStyleBackColor = True
        '
        'GroupBox29
        '
        Me.GroupBox29.Controls.Add(Me.Label137)
        Me.GroupBox29.Controls.Add(Me.Label133)
        Me.GroupBox29.Controls.Add(Me.udGridSchrift)
        Me.GroupBox29.Location = New System.Drawing.Point(500, 5)
        Me.GroupBox29.Name = "GroupBox29"
        Me.GroupBox29.Size = New System.Drawing.Size(480, 85)
        Me.GroupBox29.TabIndex = 3
        Me.GroupBox29.TabStop = False
        Me.GroupBox29.Text = "Schrift"
        '
        'Label137
        '
        Me.Label137.AutoSize = True
        Me.Label137.Location = New System.Drawing.Point(15, 22)
        Me.Label137.Name = "Label137"
        Me.Label137.TabIndex = 0
        Me.Label137.Text = "Schriftgröße im Menü und in den Tabellen"
        '
        'Label133
        '
        Me.Label133.AutoSize = True
        Me.Label133.Location = New System.Drawing.Point(100, 50)
        Me.Label133.Name = "Label133"
        Me.Label133.TabIndex = 1
        Me.Label133.Text = "Punkt"
        '
        'udGridSchrift
        '
        Me.udGridSchrift.Minimum = New Decimal(New Integer() {6, 0, 0, 0})
        Me.udGridSchrift.Maximum = New Decimal(New Integer() {16, 0, 0, 0})
        Me.udGridSchrift.Value = New Decimal(New Integer() {9, 0, 0, 0})
        Me.udGridSchrift.Location = New System.Drawing.Point(15, 47)
        Me.udGridSchrift.Name = "udGridSchrift"
        Me.udGridSchrift.Size = New System.Drawing.Size(70, 21)
        Me.udGridSchrift.TabIndex = 2
        '
        'GroupBox24
        '
        Me.GroupBox24.Controls.Add(Me.btMenu_Muster)
        Me.GroupBox24.Controls.Add(Me.IconEinstellungenSW)
        Me.GroupBox24.Controls.Add(Me.IconEinstellungenFarbe)
        Me.GroupBox24.Controls.Add(Me.cbFarbenIcons)
        Me.GroupBox24.Controls.Add(Me.Label122)
        Me.GroupBox24.Controls.Add(Me.cbFarben)
        Me.GroupBox24.Controls.Add(Me.Label134)
        Me.GroupBox24.Location = New System.Drawing.Point(10, 95)
        Me.GroupBox24.Name = "GroupBox24"
        Me.GroupBox24.Size = New System.Drawing.Size(970, 200)
        Me.GroupBox24.TabIndex = 4
        Me.GroupBox24.TabStop = False
        Me.GroupBox24.Text = "Menüfarben"
        '
        'btMenu_Muster
        '
        Me.btMenu_Muster.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.btMenu_Muster.Location = New System.Drawing.Point(500, 30)
        Me.btMenu_Muster.Name = "btMenu_Muster"
        Me.btMenu_Muster.Size = New System.Drawing.Size(200, 80)
        Me.btMenu_Muster.TabIndex = 0
        Me.btMenu_Muster.Text = "Muster"
        Me.btMenu_Muster.UseVisualStyleBackColor = True
        '
        'IconEinstellungenSW
        '
        Me.IconEinstellungenSW.Visible = False
        Me.IconEinstellungenSW.Location = New System.Drawing.Point(720, 30)
        Me.IconEinstellungenSW.Name = "IconEinstellungenSW"
        Me.IconEinstellungenSW.Size = New System.Drawing.Size(48, 48)
        Me.IconEinstellungenSW.TabIndex = 1
        '
        'IconEinstellungenFarbe
        '
        Me.IconEinstellungenFarbe.Visible = False
        Me.IconEinstellungenFarbe.Location = New System.Drawing.Point(780, 30)
        Me.IconEinstellungenFarbe.Name = "IconEinstellungenFarbe"
        Me.IconEinstellungenFarbe.Size = New System.Drawing.Size(48, 48)
        Me.IconEinstellungenFarbe.TabIndex = 2
        '
        'cbFarbenIcons
        '
        Me.cbFarbenIcons.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbFarbenIcons.Items.AddRange(New Object() {"Symbole schwarz/weiß", "Symbole farbig"})
        Me.cbFarbenIcons.Location = New System.Drawing.Point(15, 110)
        Me.cbFarbenIcons.Name = "cbFarbenIcons"
        Me.cbFarbenIcons.Size = New System.Drawing.Size(300, 21)
        Me.cbFarbenIcons.TabIndex = 3
        '
        'Label122
        '
        Me.Label122.AutoSize = True
        Me.Label122.Location = New System.Drawing.Point(15, 90)
        Me.Label122.Name = "Label122"
        Me.Label122.TabIndex = 4
        Me.Label122.Text = "Symbole"
        '
        'cbFarben
        '
        Me.cbFarben.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbFarben.Items.AddRange(New Object() {"Dunkelgrau", "Schiefergrau", "Olivgrün", "Grau", "Schwarz", "Kastanienbraun", "Sattelbraun", "Goldbraun", "Stahlblau"})
        Me.cbFarben.Location = New System.Drawing.Point(15, 50)
        Me.cbFarben.Name = "cbFarben"
        Me.cbFarben.Size = New System.Drawing.Size(300, 21)
        Me.cbFarben.TabIndex = 5
        '
        'Label134
        '
        Me.Label134.AutoSize = True
        Me.Label134.Location = New System.Drawing.Point(15, 30)
        Me.Label134.Name = "Label134"
        Me.Label134.TabIndex = 6
        Me.Label134.Text = "Farbschema des Menüs"
        '
        'frmErstellen
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1017, 665)
        Me.Controls.Add(Me.TabControl1)
        Me.Controls.Add(Me.StatusStrip1)
        Me.Name = "frmErstellen"
        Me.Text = "Einstellungen"
        Me.StatusStrip1.ResumeLayout(False)
        Me.StatusStrip1.PerformLayout()
        Me.TabControl1.ResumeLayout(False)
        Me.TabPage2.ResumeLayout(False)
        Me.TabPage2.PerformLayout()
        Me.SplitContainer1.Panel1.ResumeLayout(False)
        Me.SplitContainer1.Panel2.ResumeLayout(False)
        Me.SplitContainer1.ResumeLayout(False)
        Me.SplitContainer1.PerformLayout()
        Me.TabControl2.ResumeLayout(False)
        Me.TabPage6.ResumeLayout(False)
        Me.TabPage6.PerformLayout()
        CType(Me.UpDownAutoMark, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.UpDownNKS, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.TabPage7.ResumeLayout(False)
        Me.TabPage7.PerformLayout()
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox3.PerformLayout()
        Me.TabPage8.ResumeLayout(False)
        Me.TabPage8.PerformLayout()
        Me.GroupBox15.ResumeLayout(False)
        Me.GroupBox15.PerformLayout()
        Me.GroupBox7.ResumeLayout(False)
        Me.GroupBox7.PerformLayout()
        Me.GroupBox6.ResumeLayout(False)
        Me.GroupBox6.PerformLayout()
        Me.GroupBox8.ResumeLayout(False)
        Me.GroupBox8.PerformLayout()
        Me.Panel2.ResumeLayout(False)
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.TabOptionen.ResumeLayout(False)
        Me.TabOptionen.PerformLayout()
        Me.TabControl3.ResumeLayout(False)
        Me.TabAllgemein.ResumeLayout(False)
        Me.TabAllgemein.PerformLayout()
        Me.GroupBox20.ResumeLayout(False)
        Me.GroupBox20.PerformLayout()
        Me.GroupBox21.ResumeLayout(False)
        Me.GroupBox21.PerformLayout()
        Me.GroupBox22.ResumeLayout(False)
        Me.GroupBox22.PerformLayout()
        Me.TABBerichte.ResumeLayout(False)
        Me.TABBerichte.PerformLayout()
        Me.GroupBox4.ResumeLayout(False)
        Me.GroupBox4.PerformLayout()
        CType(Me.UpD_PerzentilMax, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox14.ResumeLayout(False)
        Me.GroupBox14.PerformLayout()
        CType(Me.NumericUpDown1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabPasswort.ResumeLayout(False)
        Me.TabPasswort.PerformLayout()
        Me.GroupBox13.ResumeLayout(False)
        Me.GroupBox13.PerformLayout()
        Me.TabKA.ResumeLayout(False)
        Me.TabKA.PerformLayout()
        Me.TabControl5.ResumeLayout(False)
        Me.TabBemessung.ResumeLayout(False)
        Me.TabBemessung.PerformLayout()
        Me.GroupBox18.ResumeLayout(False)
        Me.GroupBox18.PerformLayout()
        Me.TabBerechnungsverfahren.ResumeLayout(False)
        Me.TabBerechnungsverfahren.PerformLayout()
        Me.GroupBox10.ResumeLayout(False)
        Me.GroupBox10.PerformLayout()
        Me.GroupBox23.ResumeLayout(False)
        Me.GroupBox23.PerformLayout()
        Me.GroupBox19.ResumeLayout(False)
        Me.GroupBox19.PerformLayout()
        Me.GroupBox17.ResumeLayout(False)
        Me.GroupBox17.PerformLayout()
        Me.GroupBox16.ResumeLayout(False)
        Me.GroupBox16.PerformLayout()
        Me.TabProbenahme.ResumeLayout(False)
        Me.TabProbenahme.PerformLayout()
        Me.GroupBox27.ResumeLayout(False)
        Me.GroupBox27.PerformLayout()
        Me.GroupBox26.ResumeLayout(False)
        Me.GroupBox26.PerformLayout()
        Me.TabAnlageSonstiges.ResumeLayout(False)
        Me.TabAnlageSonstiges.PerformLayout()
        Me.GroupBox25.ResumeLayout(False)
        Me.GroupBox25.PerformLayout()
        Me.TabPage5.ResumeLayout(False)
        Me.TabPage5.PerformLayout()
        Me.TabControl6.ResumeLayout(False)
        Me.TabPageLizenzierung.ResumeLayout(False)
        Me.TabPageLizenzierung.PerformLayout()
        Me.GroupBox5.ResumeLayout(False)
        Me.GroupBox5.PerformLayout()
        Me.GroupBox12.ResumeLayout(False)
        Me.GroupBox12.PerformLayout()
        Me.Panel1.ResumeLayout(False)
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabPagePflegeNr.ResumeLayout(False)
        Me.TabPagePflegeNr.PerformLayout()
        Me.TabLizenzBackup.ResumeLayout(False)
        Me.TabLizenzBackup.PerformLayout()
        Me.TabPage9.ResumeLayout(False)
        Me.TabPage9.PerformLayout()
        Me.TabControl8.ResumeLayout(False)
        Me.UmzugVorbereiten.ResumeLayout(False)
        Me.UmzugVorbereiten.PerformLayout()
        Me.UmzugÜbernahme.ResumeLayout(False)
        Me.UmzugÜbernahme.PerformLayout()
        Me.TabPage3.ResumeLayout(False)
        Me.TabPage3.PerformLayout()
        Me.GroupBox28.ResumeLayout(False)
        Me.GroupBox28.PerformLayout()
        Me.TabSonstiges.ResumeLayout(False)
        Me.TabSonstiges.PerformLayout()
        Me.TabControl4.ResumeLayout(False)
        Me.TabPageEntwickler.ResumeLayout(False)
        Me.TabPageEntwickler.PerformLayout()
        Me.GroupBox30.ResumeLayout(False)
        Me.GroupBox30.PerformLayout()
        Me.gbEntwickler.ResumeLayout(False)
        Me.gbEntwickler.PerformLayout()
        Me.TabPageDatenlogger.ResumeLayout(False)
        Me.TabPageDatenlogger.PerformLayout()
        Me.GroupBox11.ResumeLayout(False)
        Me.GroupBox11.PerformLayout()
        Me.TabMenu.ResumeLayout(False)
        Me.TabMenu.PerformLayout()
        Me.GroupBox32.ResumeLayout(False)
        Me.GroupBox32.PerformLayout()
        Me.GroupBox31.ResumeLayout(False)
        Me.GroupBox31.PerformLayout()
        Me.GroupBox29.ResumeLayout(False)
        Me.GroupBox29.PerformLayout()
        CType(Me.udGridSchrift, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox24.ResumeLayout(False)
        Me.GroupBox24.PerformLayout()
        CType(Me.IconEinstellungenSW, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.IconEinstellungenFarbe, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()
    End Sub

End Class
