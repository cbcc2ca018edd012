Partial Class frmErstellen
    Inherits System.Windows.Forms.Form

    ' Part 4 (written anew): ListView1's end, the password fields and the plant tab TabKA.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponentPart4()
        Me.ListView1.TabIndex = 5
        Me.ListView1.UseCompatibleStateImageBehavior = False
        Me.ListView1.View = System.Windows.Forms.View.Details
        '
        'cbPW_BerStufe
        '
        Me.cbPW_BerStufe.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbPW_BerStufe.Location = New System.Drawing.Point(126, 88)
        Me.cbPW_BerStufe.Name = "cbPW_BerStufe"
        Me.cbPW_BerStufe.Size = New System.Drawing.Size(286, 21)
        Me.cbPW_BerStufe.TabIndex = 12
        '
        'txPW_1
        '
        Me.txPW_1.UseSystemPasswordChar = True
        Me.txPW_1.Location = New System.Drawing.Point(126, 133)
        Me.txPW_1.Name = "txPW_1"
        Me.txPW_1.Size = New System.Drawing.Size(75, 21)
        Me.txPW_1.TabIndex = 13
        '
        'txPW_Person
        '
        Me.txPW_Person.Location = New System.Drawing.Point(126, 110)
        Me.txPW_Person.Name = "txPW_Person"
        Me.txPW_Person.Size = New System.Drawing.Size(278, 21)
        Me.txPW_Person.TabIndex = 14
        '
        'TabKA
        '
        Me.TabKA.Controls.Add(Me.TabControl5)
        Me.TabKA.Location = New System.Drawing.Point(4, 29)
        Me.TabKA.Name = "TabKA"
        Me.TabKA.Size = New System.Drawing.Size(1001, 467)
        Me.TabKA.TabIndex = 3
        Me.TabKA.Text = "Kläranlage"
        Me.TabKA.UseVisualStyleBackColor = True
        '
        'TabControl5
        '
        Me.TabControl5.Controls.Add(Me.TabBemessung)
        Me.TabControl5.Controls.Add(Me.TabBerechnungsverfahren)
        Me.TabControl5.Controls.Add(Me.TabProbenahme)
        Me.TabControl5.Controls.Add(Me.TabAnlageSonstiges)
        Me.TabControl5.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TabControl5.Name = "TabControl5"
        Me.TabControl5.TabIndex = 0
        '
        'TabBemessung
        '
        Me.TabBemessung.Controls.Add(Me.GroupBox18)
        Me.TabBemessung.Padding = New System.Windows.Forms.Padding(3)
        Me.TabBemessung.Location = New System.Drawing.Point(4, 24)
        Me.TabBemessung.Name = "TabBemessung"
        Me.TabBemessung.Size = New System.Drawing.Size(993, 439)
        Me.TabBemessung.TabIndex = 0
        Me.TabBemessung.Text = "Bemessungsgrößen"
        Me.TabBemessung.UseVisualStyleBackColor = True
        '
        'GroupBox18
        '
        Me.GroupBox18.Controls.Add(Me.TextBox48)
        Me.GroupBox18.Controls.Add(Me.Label75)
        Me.GroupBox18.Controls.Add(Me.TextBox47)
        Me.GroupBox18.Controls.Add(Me.Label74)
        Me.GroupBox18.Controls.Add(Me.TextBox44)
        Me.GroupBox18.Controls.Add(Me.Label73)
        Me.GroupBox18.Controls.Add(Me.TextBox41)
        Me.GroupBox18.Controls.Add(Me.Label69)
        Me.GroupBox18.Controls.Add(Me.TextBox40)
        Me.GroupBox18.Controls.Add(Me.Label68)
        Me.GroupBox18.Controls.Add(Me.TextBox39)
        Me.GroupBox18.Controls.Add(Me.Label67)
        Me.GroupBox18.Controls.Add(Me.TextBox49)
        Me.GroupBox18.Controls.Add(Me.Label76)
        Me.GroupBox18.Location = New System.Drawing.Point(10, 10)
        Me.GroupBox18.Name = "GroupBox18"
        Me.GroupBox18.Size = New System.Drawing.Size(640, 250)
        Me.GroupBox18.TabIndex = 0
        Me.GroupBox18.TabStop = False
        Me.GroupBox18.Text = "Bemessungsgröße"
        '
        'TextBox48
        '
        Me.TextBox48.Location = New System.Drawing.Point(420, 25)
        Me.TextBox48.Name = "TextBox48"
        Me.TextBox48.Size = New System.Drawing.Size(150, 21)
        Me.TextBox48.TabIndex = 0
        '
        'Label75
        '
        Me.Label75.AutoSize = True
        Me.Label75.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label75.Location = New System.Drawing.Point(15, 28)
        Me.Label75.Name = "Label75"
        Me.Label75.TabIndex = 1
        Me.Label75.Text = "Ausbaugröße der Kläranlage (EW)"
        '
        'TextBox47
        '
        Me.TextBox47.Location = New System.Drawing.Point(420, 55)
        Me.TextBox47.Name = "TextBox47"
        Me.TextBox47.Size = New System.Drawing.Size(150, 21)
        Me.TextBox47.TabIndex = 2
        '
        'Label74
        '
        Me.Label74.AutoSize = True
        Me.Label74.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label74.Location = New System.Drawing.Point(15, 58)
        Me.Label74.Name = "Label74"
        Me.Label74.TabIndex = 3
        Me.Label74.Text = "Real angeschlossene Einwohner"
        '
        'TextBox44
        '
        Me.TextBox44.Location = New System.Drawing.Point(420, 85)
        Me.TextBox44.Name = "TextBox44"
        Me.TextBox44.Size = New System.Drawing.Size(150, 21)
        Me.TextBox44.TabIndex = 4
        '
        'Label73
        '
        Me.Label73.AutoSize = True
        Me.Label73.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label73.Location = New System.Drawing.Point(15, 88)
        Me.Label73.Name = "Label73"
        Me.Label73.TabIndex = 5
        Me.Label73.Text = "Maximaler Tageszufluss bei TW (m³/d)"
        '
        'TextBox41
        '
        Me.TextBox41.Location = New System.Drawing.Point(420, 115)
        Me.TextBox41.Name = "TextBox41"
        Me.TextBox41.Size = New System.Drawing.Size(150, 21)
        Me.TextBox41.TabIndex = 6
        '
        'Label69
        '
        Me.Label69.AutoSize = True
        Me.Label69.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label69.Location = New System.Drawing.Point(15, 118)
        Me.Label69.Name = "Label69"
        Me.Label69.TabIndex = 7
        Me.Label69.Text = "Maximaler Tageszufluss RW+TW (m³/d)"
        '
        'TextBox40
        '
        Me.TextBox40.Location = New System.Drawing.Point(420, 145)
        Me.TextBox40.Name = "TextBox40"
        Me.TextBox40.Size = New System.Drawing.Size(150, 21)
        Me.TextBox40.TabIndex = 8
        '
        'Label68
        '
        Me.Label68.AutoSize = True
        Me.Label68.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label68.Location = New System.Drawing.Point(15, 148)
        Me.Label68.Name = "Label68"
        Me.Label68.TabIndex = 9
        Me.Label68.Text = "Maximale BSB5-Zulauffracht (kg/d)"
        '
        'TextBox39
        '
        Me.TextBox39.Location = New System.Drawing.Point(420, 175)
        Me.TextBox39.Name = "TextBox39"
        Me.TextBox39.Size = New System.Drawing.Size(150, 21)
        Me.TextBox39.TabIndex = 10
        '
        'Label67
        '
        Me.Label67.AutoSize = True
        Me.Label67.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label67.Location = New System.Drawing.Point(15, 178)
        Me.Label67.Name = "Label67"
        Me.Label67.TabIndex = 11
        Me.Label67.Text = "Spitzenzufluss bei TW (l/s) bzw. (m³/h)"
        '
        'TextBox49
        '
        Me.TextBox49.Location = New System.Drawing.Point(420, 205)
        Me.TextBox49.Name = "TextBox49"
        Me.TextBox49.Size = New System.Drawing.Size(150, 21)
        Me.TextBox49.TabIndex = 12
        '
        'Label76
        '
        Me.Label76.AutoSize = True
        Me.Label76.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label76.Location = New System.Drawing.Point(15, 208)
        Me.Label76.Name = "Label76"
        Me.Label76.TabIndex = 13
        Me.Label76.Text = "Jahresschmutzwassermenge (TW)"
        '
        'TabBerechnungsverfahren
        '
        Me.TabBerechnungsverfahren.Controls.Add(Me.GroupBox10)
        Me.TabBerechnungsverfahren.Controls.Add(Me.GroupBox23)
        Me.TabBerechnungsverfahren.Controls.Add(Me.GroupBox19)
        Me.TabBerechnungsverfahren.Padding = New System.Windows.Forms.Padding(3)
        Me.TabBerechnungsverfahren.Location = New System.Drawing.Point(4, 24)
        Me.TabBerechnungsverfahren.Name = "TabBerechnungsverfahren"
        Me.TabBerechnungsverfahren.Size = New System.Drawing.Size(993, 439)
        Me.TabBerechnungsverfahren.TabIndex = 1
        Me.TabBerechnungsverfahren.Text = "Berechnungsverfahren"
        Me.TabBerechnungsverfahren.UseVisualStyleBackColor = True
        '
        'GroupBox10
        '
        Me.GroupBox10.Controls.Add(Me.cbVerkaufteTrinkwassermenge)
        Me.GroupBox10.Controls.Add(Me.CheckBox40)
        Me.GroupBox10.Controls.Add(Me.CheckBox39)
        Me.GroupBox10.Location = New System.Drawing.Point(10, 3)
        Me.GroupBox10.Name = "GroupBox10"
        Me.GroupBox10.Size = New System.Drawing.Size(970, 82)
        Me.GroupBox10.TabIndex = 0
        Me.GroupBox10.TabStop = False
        Me.GroupBox10.Text = "Jahresschmutzwassermenge (JSM) - Berechnungsverfahren im Jahresbericht"
        '
        'cbVerkaufteTrinkwassermenge
        '
        Me.cbVerkaufteTrinkwassermenge.Location = New System.Drawing.Point(15, 18)
        Me.cbVerkaufteTrinkwassermenge.Name = "cbVerkaufteTrinkwassermenge"
        Me.cbVerkaufteTrinkwassermenge.Size = New System.Drawing.Size(700, 20)
        Me.cbVerkaufteTrinkwassermenge.TabIndex = 0
        Me.cbVerkaufteTrinkwassermenge.Text = "JSM aus der verkauften Trinkwassermenge"
        Me.cbVerkaufteTrinkwassermenge.UseVisualStyleBackColor = True
        '
        'CheckBox40
        '
        Me.CheckBox40.Location = New System.Drawing.Point(15, 38)
        Me.CheckBox40.Name = "CheckBox40"
        Me.CheckBox40.Size = New System.Drawing.Size(700, 20)
        Me.CheckBox40.TabIndex = 1
        Me.CheckBox40.Text = "JSM, Summe aller Zulauf-TW-Tage [m³/d] und Anzahl der TW-Tage ermitteln (Standard)"
        Me.CheckBox40.UseVisualStyleBackColor = True
        '
        'CheckBox39
        '
        Me.CheckBox39.Location = New System.Drawing.Point(15, 58)
        Me.CheckBox39.Name = "CheckBox39"
        Me.CheckBox39.Size = New System.Drawing.Size(700, 20)
        Me.CheckBox39.TabIndex = 2
        Me.CheckBox39.Text = "JSM, Summe der Spalte 'monatliche Abwassermenge' berechnen"
        Me.CheckBox39.UseVisualStyleBackColor = True
        '
        'GroupBox23
        '
        Me.GroupBox23.Controls.Add(Me.Label120)
        Me.GroupBox23.Controls.Add(Me.cbAlleNWerteJB)
        Me.GroupBox23.Controls.Add(Me.Label4)
        Me.GroupBox23.Controls.Add(Me.Button1)
        Me.GroupBox23.Controls.Add(Me.Button15)
        Me.GroupBox23.Controls.Add(Me.Label98)
        Me.GroupBox23.Controls.Add(Me.DateTimePicker2)
        Me.GroupBox23.Controls.Add(Me.Label96)
        Me.GroupBox23.Controls.Add(Me.DateTimePicker1)
        Me.GroupBox23.Controls.Add(Me.Label95)
        Me.GroupBox23.Controls.Add(Me.Label94)
        Me.GroupBox23.Location = New System.Drawing.Point(10, 88)
        Me.GroupBox23.Name = "GroupBox23"
        Me.GroupBox23.Size = New System.Drawing.Size(970, 118)
        Me.GroupBox23.TabIndex = 1
        Me.GroupBox23.TabStop = False
        Me.GroupBox23.Text = "N - Einstellungen für den Jahresbericht"
        '
        'Label120
        '
        Me.Label120.AutoSize = True
        Me.Label120.Location = New System.Drawing.Point(650, 20)
        Me.Label120.Name = "Label120"
        Me.Label120.TabIndex = 0
        Me.Label120.Text = ""
        '
        'cbAlleNWerteJB
        '
        Me.cbAlleNWerteJB.Location = New System.Drawing.Point(15, 94)
        Me.cbAlleNWerteJB.Name = "cbAlleNWerteJB"
        Me.cbAlleNWerteJB.Size = New System.Drawing.Size(600, 20)
        Me.cbAlleNWerteJB.TabIndex = 1
        Me.cbAlleNWerteJB.Text = "Alle N-Werte des Jahres verwenden (ohne Zeitraum)"
        Me.cbAlleNWerteJB.UseVisualStyleBackColor = True
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(650, 45)
        Me.Label4.Name = "Label4"
        Me.Label4.TabIndex = 2
        Me.Label4.Text = ""
        '
        'Button1
        '
        Me.Button1.Location = New System.Drawing.Point(520, 62)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(90, 25)
        Me.Button1.TabIndex = 3
        Me.Button1.Text = "Ganzes Jahr"
        Me.Button1.UseVisualStyleBackColor = True
        '
        'Button15
        '
        Me.Button15.Location = New System.Drawing.Point(420, 62)
        Me.Button15.Name = "Button15"
        Me.Button15.Size = New System.Drawing.Size(90, 25)
        Me.Button15.TabIndex = 4
        Me.Button15.Text = "Mai - Okt."
        Me.Button15.UseVisualStyleBackColor = True
        '
        'Label98
        '
        Me.Label98.AutoSize = True
        Me.Label98.Location = New System.Drawing.Point(15, 42)
        Me.Label98.Name = "Label98"
        Me.Label98.TabIndex = 5
        Me.Label98.Text = "Hinweis: N-Werte außerhalb des Zeitraums werden im Jahresbericht NICHT angezeigt und berechnet."
        '
        'DateTimePicker2
        '
        Me.DateTimePicker2.Format = System.Windows.Forms.DateTimePickerFormat.Short
        Me.DateTimePicker2.Location = New System.Drawing.Point(275, 64)
        Me.DateTimePicker2.Name = "DateTimePicker2"
        Me.DateTimePicker2.Size = New System.Drawing.Size(120, 21)
        Me.DateTimePicker2.TabIndex = 6
        '
        'Label96
        '
        Me.Label96.AutoSize = True
        Me.Label96.Location = New System.Drawing.Point(245, 67)
        Me.Label96.Name = "Label96"
        Me.Label96.TabIndex = 7
        Me.Label96.Text = "bis"
        '
        'DateTimePicker1
        '
        Me.DateTimePicker1.Format = System.Windows.Forms.DateTimePickerFormat.Short
        Me.DateTimePicker1.Location = New System.Drawing.Point(115, 64)
        Me.DateTimePicker1.Name = "DateTimePicker1"
        Me.DateTimePicker1.Size = New System.Drawing.Size(120, 21)
        Me.DateTimePicker1.TabIndex = 8
        '
        'Label95
        '
        Me.Label95.AutoSize = True
        Me.Label95.Location = New System.Drawing.Point(15, 67)
        Me.Label95.Name = "Label95"
        Me.Label95.TabIndex = 9
        Me.Label95.Text = "N-Zeitraum"
        '
        'Label94
        '
        Me.Label94.AutoSize = True
        Me.Label94.Location = New System.Drawing.Point(15, 20)
        Me.Label94.Name = "Label94"
        Me.Label94.TabIndex = 10
        Me.Label94.Text = "Auswertezeitraum der N-Ablaufwerte im Jahresbericht (NH4-N, NO3-N, NO2-N, Nges (Ninorg.), Nges (TN))"
        '
        'GroupBox19
        '
        Me.GroupBox19.Controls.Add(Me.GroupBox17)
        Me.GroupBox19.Controls.Add(Me.GroupBox16)
        Me.GroupBox19.Controls.Add(Me.Label56)
        Me.GroupBox19.Controls.Add(Me.Label93)
        Me.GroupBox19.Controls.Add(Me.CheckBox34)
        Me.GroupBox19.Controls.Add(Me.CheckBox33)
        Me.GroupBox19.Controls.Add(Me.Label92)
        Me.GroupBox19.Controls.Add(Me.TextBox64)
        Me.GroupBox19.Controls.Add(Me.Label91)
        Me.GroupBox19.Controls.Add(Me.TextBox63)
        Me.GroupBox19.Controls.Add(Me.RadioButton2)
        Me.GroupBox19.Controls.Add(Me.RadioButton1)
        Me.GroupBox19.Location = New System.Drawing.Point(10, 210)
        Me.GroupBox19.Name = "GroupBox19"
        Me.GroupBox19.Size = New System.Drawing.Size(970, 222)
        Me.GroupBox19.TabIndex = 2
        Me.GroupBox19.TabStop = False
        Me.GroupBox19.Text = "Einwohnerwerte (EW) - Berechnungsverfahren"
        '
        'GroupBox17
        '
        Me.GroupBox17.Controls.Add(Me.CheckBox37)
        Me.GroupBox17.Controls.Add(Me.CheckBox38)
        Me.GroupBox17.Location = New System.Drawing.Point(600, 120)
        Me.GroupBox17.Name = "GroupBox17"
        Me.GroupBox17.Size = New System.Drawing.Size(170, 70)
        Me.GroupBox17.TabIndex = 0
        Me.GroupBox17.TabStop = False
        Me.GroupBox17.Text = "Zulauf"
        '
        'CheckBox37
        '
        Me.CheckBox37.Location = New System.Drawing.Point(10, 20)
        Me.CheckBox37.Name = "CheckBox37"
        Me.CheckBox37.Size = New System.Drawing.Size(150, 20)
        Me.CheckBox37.TabIndex = 0
        Me.CheckBox37.Text = "Nur 2h-Werte verwenden"
        Me.CheckBox37.UseVisualStyleBackColor = True
        '
        'CheckBox38
        '
        Me.CheckBox38.Location = New System.Drawing.Point(10, 42)
        Me.CheckBox38.Name = "CheckBox38"
        Me.CheckBox38.Size = New System.Drawing.Size(150, 20)
        Me.CheckBox38.TabIndex = 1
        Me.CheckBox38.Text = "Nur 24h-Werte verwenden"
        Me.CheckBox38.UseVisualStyleBackColor = True
        '
        'GroupBox16
        '
        Me.GroupBox16.Controls.Add(Me.CheckBox36)
        Me.GroupBox16.Controls.Add(Me.CheckBox35)
        Me.GroupBox16.Location = New System.Drawing.Point(785, 120)
        Me.GroupBox16.Name = "GroupBox16"
        Me.GroupBox16.Size = New System.Drawing.Size(170, 70)
        Me.GroupBox16.TabIndex = 1
        Me.GroupBox16.TabStop = False
        Me.GroupBox16.Text = "Ablauf"
        '
        'CheckBox36
        '
        Me.CheckBox36.Location = New System.Drawing.Point(10, 20)
        Me.CheckBox36.Name = "CheckBox36"
        Me.CheckBox36.Size = New System.Drawing.Size(150, 20)
        Me.CheckBox36.TabIndex = 0
        Me.CheckBox36.Text = "Nur 2h-Werte verwenden"
        Me.CheckBox36.UseVisualStyleBackColor = True
        '
        'CheckBox35
        '
        Me.CheckBox35.Location = New System.Drawing.Point(10, 42)
        Me.CheckBox35.Name = "CheckBox35"
        Me.CheckBox35.Size = New System.Drawing.Size(150, 20)
        Me.CheckBox35.TabIndex = 1
        Me.CheckBox35.Text = "Nur 24h-Werte verwenden"
        Me.CheckBox35.UseVisualStyleBackColor = True
        '
        'Label56
        '
        Me.Label56.Location = New System.Drawing.Point(40, 140)
        Me.Label56.Name = "Label56"
        Me.Label56.Size = New System.Drawing.Size(540, 45)
        Me.Label56.TabIndex = 2
        Me.Label56.Text = "<- Hinweis zur EW-Ermittlung:" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Ohne Haken beruht die EW-Berechnung auf den Monatsmittelwerten des Tageszuflusses (Qd) und der BSB5/CSB-Zulaufmessungen."
        '
        'Label93
        '
        Me.Label93.Location = New System.Drawing.Point(40, 95)
        Me.Label93.Name = "Label93"
        Me.Label93.Size = New System.Drawing.Size(900, 30)
        Me.Label93.TabIndex = 3
        Me.Label93.Text = "Zur Berechnung des BSB5/CSB-Zulaufwerts wird der Tageszufluss (Qd) desselben Datums verwendet." & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Dieses Berechnungsverfahren ist Standard."
        '
        'CheckBox34
        '
        Me.CheckBox34.Location = New System.Drawing.Point(15, 195)
        Me.CheckBox34.Name = "CheckBox34"
        Me.CheckBox34.Size = New System.Drawing.Size(300, 20)
        Me.CheckBox34.TabIndex = 4
        Me.CheckBox34.Text = "Nur TW-Werte verwenden"
        Me.CheckBox34.UseVisualStyleBackColor = True
        '
        'CheckBox33
        '
        Me.CheckBox33.Location = New System.Drawing.Point(15, 75)
        Me.CheckBox33.Name = "CheckBox33"
        Me.CheckBox33.Size = New System.Drawing.Size(900, 20)
        Me.CheckBox33.TabIndex = 5
        Me.CheckBox33.Text = "EW aus der Fracht (Tagesmessung RW + TW) ermitteln (Standard)"
        Me.CheckBox33.UseVisualStyleBackColor = True
        '
        'Label92
        '
        Me.Label92.AutoSize = True
        Me.Label92.Location = New System.Drawing.Point(70, 50)
        Me.Label92.Name = "Label92"
        Me.Label92.TabIndex = 6
        Me.Label92.Text = "aus Zulauf CSB (Standard)"
        '
        'TextBox64
        '
        Me.TextBox64.Location = New System.Drawing.Point(260, 47)
        Me.TextBox64.Name = "TextBox64"
        Me.TextBox64.Size = New System.Drawing.Size(80, 21)
        Me.TextBox64.TabIndex = 7
        '
        'Label91
        '
        Me.Label91.AutoSize = True
        Me.Label91.Location = New System.Drawing.Point(70, 25)
        Me.Label91.Name = "Label91"
        Me.Label91.TabIndex = 8
        Me.Label91.Text = "aus Zulauf BSB5"
        '
        'TextBox63
        '
        Me.TextBox63.Location = New System.Drawing.Point(260, 22)
        Me.TextBox63.Name = "TextBox63"
        Me.TextBox63.Size = New System.Drawing.Size(80, 21)
        Me.TextBox63.TabIndex = 9
        '
        'RadioButton2
        '
        Me.RadioButton2.Location = New System.Drawing.Point(15, 48)
        Me.RadioButton2.Name = "RadioButton2"
        Me.RadioButton2.Size = New System.Drawing.Size(50, 20)
        Me.RadioButton2.TabIndex = 10
        Me.RadioButton2.Text = "EW"
        Me.RadioButton2.UseVisualStyleBackColor = True
        '
        'RadioButton1
        '
        Me.RadioButton1.Location = New System.Drawing.Point(15, 23)
        Me.RadioButton1.Name = "RadioButton1"
        Me.RadioButton1.Size = New System.Drawing.Size(50, 20)
        Me.RadioButton1.TabIndex = 11
        Me.RadioButton1.Text = "EW"
        Me.RadioButton1.UseVisualStyleBackColor = True
        '
        'TabProbenahme
        '
        Me.TabProbenahme.Controls.Add(Me.GroupBox27)
        Me.TabProbenahme.Controls.Add(Me.GroupBox26)
        Me.TabProbenahme.Padding = New System.Windows.Forms.Padding(3)
        Me.TabProbenahme.Location = New System.Drawing.Point(4, 24)
        Me.TabProbenahme.Name = "TabProbenahme"
        Me.TabProbenahme.Size = New System.Drawing.Size(993, 439)
        Me.TabProbenahme.TabIndex = 2
        Me.TabProbenahme.Text = "Probenahmeart"
        Me.TabProbenahme.UseVisualStyleBackColor = True
        '
        'GroupBox27
        '
        Me.GroupBox27.Controls.Add(Me.cbSN_LaborParameter2h24h)
        Me.GroupBox27.Controls.Add(Me.Label114)
        Me.GroupBox27.Location = New System.Drawing.Point(10, 3)
        Me.GroupBox27.Name = "GroupBox27"
        Me.GroupBox27.Size = New System.Drawing.Size(970, 150)
        Me.GroupBox27.TabIndex = 0
        Me.GroupBox27.TabStop = False
        Me.GroupBox27.Text = "Spaltenname für die Probenahmeart festlegen"
        '
        'cbSN_LaborParameter2h24h
        '
        Me.cbSN_LaborParameter2h24h.Location = New System.Drawing.Point(15, 120)
        Me.cbSN_LaborParameter2h24h.Name = "cbSN_LaborParameter2h24h"
        Me.cbSN_LaborParameter2h24h.Size = New System.Drawing.Size(900, 20)
        Me.cbSN_LaborParameter2h24h.TabIndex = 0
        Me.cbSN_LaborParameter2h24h.Text = "Laborparameter nach 2h-/24h-Probe unterscheiden"
        Me.cbSN_LaborParameter2h24h.UseVisualStyleBackColor = True
        '
        'Label114
        '
        Me.Label114.Location = New System.Drawing.Point(15, 18)
        Me.Label114.Name = "Label114"
        Me.Label114.Size = New System.Drawing.Size(940, 95)
        Me.Label114.TabIndex = 1
        Me.Label114.Text = "Hinweis:" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Das Betriebstagebuch benötigt für einige Berechnungen die Probenahmeart (2h- oder 24h-Probe)." & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Damit die Probenahmeart Ihrer Labormessungen erkannt wird, kennzeichnen Sie diese Messungen in einer eigenen Spalte des Berichts." & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "In diese Spalte tragen Sie am Tag der Messung die Probenahmeart ein (z.B. 2h-Messung oder 24h-Messung)."
        '
        'GroupBox26
        '
        Me.GroupBox26.Controls.Add(Me.Label128)
        Me.GroupBox26.Controls.Add(Me.Label115)
        Me.GroupBox26.Controls.Add(Me.Label118)
        Me.GroupBox26.Controls.Add(Me.Label116)
        Me.GroupBox26.Controls.Add(Me.cbZulProbenahme)
        Me.GroupBox26.Controls.Add(Me.Label117)
        Me.GroupBox26.Controls.Add(Me.Label64)
        Me.GroupBox26.Controls.Add(Me.cbAblProbenahme)
        Me.GroupBox26.Controls.Add(Me.TextBox73)
        Me.GroupBox26.Controls.Add(Me.Label113)
        Me.GroupBox26.Controls.Add(Me.Label110)
        Me.GroupBox26.Controls.Add(Me.TextBox71)
        Me.GroupBox26.Controls.Add(Me.TextBox72)
        Me.GroupBox26.Controls.Add(Me.Label111)
        Me.GroupBox26.Controls.Add(Me.Label112)
        Me.GroupBox26.Location = New System.Drawing.Point(10, 158)
        Me.GroupBox26.Name = "GroupBox26"
        Me.GroupBox26.Size = New System.Drawing.Size(970, 275)
        Me.GroupBox26.TabIndex = 1
        Me.GroupBox26.TabStop = False
        Me.GroupBox26.Text = "Kennzeichnung der Probenahmeart in den Berichten"
        '
        'Label128
        '
        Me.Label128.AutoSize = True
        Me.Label128.Location = New System.Drawing.Point(15, 20)
        Me.Label128.Name = "Label128"
        Me.Label128.TabIndex = 0
        Me.Label128.Text = "Die Spalten der Probenahmeart:"
        '
        'Label115
        '
        Me.Label115.AutoSize = True
        Me.Label115.Location = New System.Drawing.Point(560, 175)
        Me.Label115.Name = "Label115"
        Me.Label115.TabIndex = 1
        Me.Label115.Text = "z.B. Stich"
        '
        'Label118
        '
        Me.Label118.AutoSize = True
        Me.Label118.Location = New System.Drawing.Point(15, 75)
        Me.Label118.Name = "Label118"
        Me.Label118.TabIndex = 2
        Me.Label118.Text = "(ZULAUF) - Name der Probenahmespalte im Monatsbericht für die ZULAUF-Messungen"
        '
        'Label116
        '
        Me.Label116.AutoSize = True
        Me.Label116.Location = New System.Drawing.Point(560, 145)
        Me.Label116.Name = "Label116"
        Me.Label116.TabIndex = 3
        Me.Label116.Text = "z.B. 24h"
        '
        'cbZulProbenahme
        '
        Me.cbZulProbenahme.Location = New System.Drawing.Point(15, 93)
        Me.cbZulProbenahme.Name = "cbZulProbenahme"
        Me.cbZulProbenahme.Size = New System.Drawing.Size(400, 21)
        Me.cbZulProbenahme.TabIndex = 4
        '
        'Label117
        '
        Me.Label117.AutoSize = True
        Me.Label117.Location = New System.Drawing.Point(560, 115)
        Me.Label117.Name = "Label117"
        Me.Label117.TabIndex = 5
        Me.Label117.Text = "z.B. 2h"
        '
        'Label64
        '
        Me.Label64.AutoSize = True
        Me.Label64.Location = New System.Drawing.Point(15, 25)
        Me.Label64.Name = "Label64"
        Me.Label64.TabIndex = 6
        Me.Label64.Text = "(ABLAUF) - Name der Probenahmespalte im Monatsbericht für die ABLAUF-Messungen"
        '
        'cbAblProbenahme
        '
        Me.cbAblProbenahme.Location = New System.Drawing.Point(15, 43)
        Me.cbAblProbenahme.Name = "cbAblProbenahme"
        Me.cbAblProbenahme.Size = New System.Drawing.Size(400, 21)
        Me.cbAblProbenahme.TabIndex = 7
        '
        'TextBox73
        '
        Me.TextBox73.Location = New System.Drawing.Point(400, 172)
        Me.TextBox73.Name = "TextBox73"
        Me.TextBox73.Size = New System.Drawing.Size(150, 21)
        Me.TextBox73.TabIndex = 8
        '
        'Label113
        '
        Me.Label113.AutoSize = True
        Me.Label113.Location = New System.Drawing.Point(15, 175)
        Me.Label113.Name = "Label113"
        Me.Label113.TabIndex = 9
        Me.Label113.Text = "Kennzeichnung der Stichproben"
        '
        'Label110
        '
        Me.Label110.Location = New System.Drawing.Point(15, 205)
        Me.Label110.Name = "Label110"
        Me.Label110.Size = New System.Drawing.Size(600, 45)
        Me.Label110.TabIndex = 10
        Me.Label110.Text = "Hinweis: Die Kennzeichnung muss eindeutig sein!" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Die Zeichenfolge, die Sie z.B. bei den 2h-Proben eingeben," & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "darf bei den anderen Probenahmearten nicht vorkommen."
        '
        'TextBox71
        '
        Me.TextBox71.Location = New System.Drawing.Point(400, 142)
        Me.TextBox71.Name = "TextBox71"
        Me.TextBox71.Size = New System.Drawing.Size(150, 21)
        Me.TextBox71.TabIndex = 11
        '
        'TextBox72
        '
        Me.TextBox72.Location = New System.Drawing.Point(400, 112)
        Me.TextBox72.Name = "TextBox72"
        Me.TextBox72.Size = New System.Drawing.Size(150, 21)
        Me.TextBox72.TabIndex = 12
        '
        'Label111
        '
        Me.Label111.AutoSize = True
        Me.Label111.Location = New System.Drawing.Point(15, 145)
        Me.Label111.Name = "Label111"
        Me.Label111.TabIndex = 13
        Me.Label111.Text = "Kennzeichnung der 24h-Proben"
        '
        'Label112
        '
        Me.Label112.AutoSize = True
        Me.Label112.Location = New System.Drawing.Point(15, 115)
        Me.Label112.Name = "Label112"
        Me.Label112.TabIndex = 14
        Me.Label112.Text = "Kennzeichnung der 2h-Proben"
        '
        'TabAnlageSonstiges
        '
        Me.TabAnlageSonstiges.Controls.Add(Me.GroupBox25)
        Me.TabAnlageSonstiges.Controls.Add(Me.Label105)
        Me.TabAnlageSonstiges.Controls.Add(Me.TextBox69)
        Me.TabAnlageSonstiges.Controls.Add(Me.Label104)
        Me.TabAnlageSonstiges.Controls.Add(Me.TextBox68)
        Me.TabAnlageSonstiges.Padding = New System.Windows.Forms.Padding(3)
        Me.TabAnlageSonstiges.Location = New System.Drawing.Point(4, 24)
        Me.TabAnlageSonstiges.Name = "TabAnlageSonstiges"
        Me.TabAnlageSonstiges.Size = New System.Drawing.Size(993, 439)
        Me.TabAnlageSonstiges.TabIndex = 3
        Me.TabAnlageSonstiges.Text = "Sonstiges"
        Me.TabAnlageSonstiges.UseVisualStyleBackColor = True
        '
        'GroupBox25
        '
        Me.GroupBox25.Controls.Add(Me.Label109)
        Me.GroupBox25.Controls.Add(Me.Label108)
        Me.GroupBox25.Controls.Add(Me.Label107)
        Me.GroupBox25.Controls.Add(Me.Button22)
        Me.GroupBox25.Controls.Add(Me.TextBox70)
        Me.GroupBox25.Controls.Add(Me.ComboBox12)
        Me.GroupBox25.Controls.Add(Me.ComboBox11)
        Me.GroupBox25.Controls.Add(Me.Label106)
        Me.GroupBox25.Location = New System.Drawing.Point(10, 75)
        Me.GroupBox25.Name = "GroupBox25"
        Me.GroupBox25.Size = New System.Drawing.Size(970, 200)
        Me.GroupBox25.TabIndex = 0
        Me.GroupBox25.TabStop = False
        Me.GroupBox25.Text = "Sauerstoffbedarfsstufe (SBS) - Grenzwertänderungen"
        '
        'Label109
        '
        Me.Label109.AutoSize = True
        Me.Label109.Location = New System.Drawing.Point(420, 80)
        Me.Label109.Name = "Label109"
        Me.Label109.TabIndex = 0
        Me.Label109.Text = "Neuer Grenzwert"
        '
        'Label108
        '
        Me.Label108.AutoSize = True
        Me.Label108.Location = New System.Drawing.Point(220, 80)
        Me.Label108.Name = "Label108"
        Me.Label108.TabIndex = 1
        Me.Label108.Text = "Grenzwertstufe"
        '
        'Label107
        '
        Me.Label107.AutoSize = True
        Me.Label107.Location = New System.Drawing.Point(15, 80)
        Me.Label107.Name = "Label107"
        Me.Label107.TabIndex = 2
        Me.Label107.Text = "Parameter"
        '
        'Button22
        '
        Me.Button22.Location = New System.Drawing.Point(620, 97)
        Me.Button22.Name = "Button22"
        Me.Button22.Size = New System.Drawing.Size(100, 25)
        Me.Button22.TabIndex = 3
        Me.Button22.Text = "Speichern"
        Me.Button22.UseVisualStyleBackColor = True
        '
        'TextBox70
        '
        Me.TextBox70.Location = New System.Drawing.Point(420, 98)
        Me.TextBox70.Name = "TextBox70"
        Me.TextBox70.Size = New System.Drawing.Size(150, 21)
        Me.TextBox70.TabIndex = 4
        '
        'ComboBox12
        '
        Me.ComboBox12.Items.AddRange(New Object() {"Wert1", "Wert2", "Wert3", "Wert4"})
        Me.ComboBox12.Location = New System.Drawing.Point(220, 97)
        Me.ComboBox12.Name = "ComboBox12"
        Me.ComboBox12.Size = New System.Drawing.Size(150, 21)
        Me.ComboBox12.TabIndex = 5
        '
        'ComboBox11
        '
        Me.ComboBox11.Items.AddRange(New Object() {"BSB5", "CSB", "NH4-N", "Nges", "Pges"})
        Me.ComboBox11.Location = New System.Drawing.Point(15, 97)
        Me.ComboBox11.Name = "ComboBox11"
        Me.ComboBox11.Size = New System.Drawing.Size(150, 21)
        Me.ComboBox11.TabIndex = 6
        '
        'Label106
        '
        Me.Label106.Location = New System.Drawing.Point(15, 20)
        Me.Label106.Name = "Label106"
        Me.Label106.Size = New System.Drawing.Size(900, 50)
        Me.Label106.TabIndex = 7
        Me.Label106.Text = "Ändert sich ein Grenzwert, so können Sie ihn hier ändern." & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Geben Sie immer den höchsten Wert der SBS-Stufe ein." & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Die übrigen Angaben ermittelt das Programm selbst."
        '
        'Label105
        '
        Me.Label105.AutoSize = True
        Me.Label105.Location = New System.Drawing.Point(10, 13)
        Me.Label105.Name = "Label105"
        Me.Label105.TabIndex = 1
        Me.Label105.Text = "Durchflussmessung (Hersteller, Verfahren)"
        '
        'TextBox69
        '
        Me.TextBox69.Location = New System.Drawing.Point(281, 10)
        Me.TextBox69.Name = "TextBox69"
        Me.TextBox69.Size = New System.Drawing.Size(507, 20)
        Me.TextBox69.TabIndex = 2
        '
        'Label104
        '
        Me.Label104.AutoSize = True
        Me.Label104.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label104.Location = New System.Drawing.Point(10, 41)
        Me.Label104.Name = "Label104"
    End Sub

End Class
