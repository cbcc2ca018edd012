Partial Class frmMain
    Inherits System.Windows.Forms.Form

    'Hinweis:	Die folgende Prozedur ist für den Windows Form-Designer erforderlich.
    'Das Bearbeiten ist mit dem Windows Form-Designer möglich.
    'Das Bearbeiten mit dem Code-Editor ist nicht möglich.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponentPart6()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmMain))
        Me.RBEinParameterTB.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.RBEinParameterTB.Location = New System.Drawing.Point(41, 39)
        Me.RBEinParameterTB.Name = "RBEinParameterTB"
        Me.RBEinParameterTB.Size = New System.Drawing.Size(199, 19)
        Me.RBEinParameterTB.TabIndex = 45
        Me.RBEinParameterTB.Text = "Nur diesen Parameter auslesen"
        Me.ToolTip1.SetToolTip(Me.RBEinParameterTB, "Es wird nur der, im Klappmenü eingestellte " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Parameter ausgeslesen.")
        Me.RBEinParameterTB.UseVisualStyleBackColor = True
        '
        'RBAlleParameterTB
        '
        Me.RBAlleParameterTB.AutoSize = True
        Me.RBAlleParameterTB.Checked = True
        Me.RBAlleParameterTB.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.RBAlleParameterTB.Location = New System.Drawing.Point(41, 19)
        Me.RBAlleParameterTB.Name = "RBAlleParameterTB"
        Me.RBAlleParameterTB.Size = New System.Drawing.Size(280, 19)
        Me.RBAlleParameterTB.TabIndex = 46
        Me.RBAlleParameterTB.TabStop = True
        Me.RBAlleParameterTB.Text = "Alle Parameter mit aktiviertem Haken auslesen"
        Me.ToolTip1.SetToolTip(Me.RBAlleParameterTB, "Alle Parameter mit 'Haken' werden ausgelesen")
        Me.RBAlleParameterTB.UseVisualStyleBackColor = True
        '
        'Panel9
        '
        Me.Panel9.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Panel9.BackColor = System.Drawing.Color.Gainsboro
        Me.Panel9.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel9.Controls.Add(Me.DTPAbfrageBisDatumTB)
        Me.Panel9.Controls.Add(Me.cbWerteVortagUndAktutagTB)
        Me.Panel9.Controls.Add(Me.Label96)
        Me.Panel9.Controls.Add(Me.ProgressBarTB)
        Me.Panel9.Controls.Add(Me.DTPAbfrageDatumTB)
        Me.Panel9.Controls.Add(Me.Button11)
        Me.Panel9.Controls.Add(Me.CBAufVortagTB)
        Me.Panel9.Controls.Add(Me.cbAbDatumEinlesenTB)
        Me.Panel9.Location = New System.Drawing.Point(-1, 183)
        Me.Panel9.Name = "Panel9"
        Me.Panel9.Size = New System.Drawing.Size(744, 88)
        Me.Panel9.TabIndex = 72
        '
        'DTPAbfrageBisDatumTB
        '
        Me.DTPAbfrageBisDatumTB.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.DTPAbfrageBisDatumTB.Location = New System.Drawing.Point(240, 45)
        Me.DTPAbfrageBisDatumTB.Name = "DTPAbfrageBisDatumTB"
        Me.DTPAbfrageBisDatumTB.Size = New System.Drawing.Size(251, 21)
        Me.DTPAbfrageBisDatumTB.TabIndex = 72
        Me.ToolTip1.SetToolTip(Me.DTPAbfrageBisDatumTB, "Abfragedatum")
        '
        'cbWerteVortagUndAktutagTB
        '
        Me.cbWerteVortagUndAktutagTB.AutoSize = True
        Me.cbWerteVortagUndAktutagTB.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cbWerteVortagUndAktutagTB.Location = New System.Drawing.Point(19, 65)
        Me.cbWerteVortagUndAktutagTB.Name = "cbWerteVortagUndAktutagTB"
        Me.cbWerteVortagUndAktutagTB.Size = New System.Drawing.Size(524, 19)
        Me.cbWerteVortagUndAktutagTB.TabIndex = 71
        Me.cbWerteVortagUndAktutagTB.Text = "Werte vom Vortag + aktuellen Tag lesen (Zeitstempel aus der Quelldatei) (Nur für " & _
            "Typ csv_4)"
        Me.ToolTip1.SetToolTip(Me.cbWerteVortagUndAktutagTB, "Wenn in einer Quelldatei der Vortag + der aktuelle Tag gemeinsam" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "gespe" & _
                "ichert sind, dann werden beide Tage eingelesen." & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "-> Aktuell" & _
                "er Tag = Datumanzeige")
        Me.cbWerteVortagUndAktutagTB.UseVisualStyleBackColor = True
        '
        'Label96
        '
        Me.Label96.AutoSize = True
        Me.Label96.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label96.Location = New System.Drawing.Point(3, 3)
        Me.Label96.Name = "Label96"
        Me.Label96.Size = New System.Drawing.Size(619, 15)
        Me.Label96.TabIndex = 70
        Me.Label96.Text = "Speicherdatum im Betriebstagebuch,   Zeitstempel der Quelldatei  (falls Datum im D" & _
            "ateinamen)"
        '
        'ProgressBarTB
        '
        Me.ProgressBarTB.Location = New System.Drawing.Point(567, 46)
        Me.ProgressBarTB.Name = "ProgressBarTB"
        Me.ProgressBarTB.Size = New System.Drawing.Size(132, 19)
        Me.ProgressBarTB.Step = 1
        Me.ProgressBarTB.TabIndex = 33
        Me.ProgressBarTB.Visible = False
        '
        'DTPAbfrageDatumTB
        '
        Me.DTPAbfrageDatumTB.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.DTPAbfrageDatumTB.Location = New System.Drawing.Point(19, 23)
        Me.DTPAbfrageDatumTB.Name = "DTPAbfrageDatumTB"
        Me.DTPAbfrageDatumTB.Size = New System.Drawing.Size(268, 21)
        Me.DTPAbfrageDatumTB.TabIndex = 25
        Me.ToolTip1.SetToolTip(Me.DTPAbfrageDatumTB, "Abfragedatum")
        '
        'Button11
        '
        Me.Button11.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button11.Location = New System.Drawing.Point(506, 44)
        Me.Button11.Name = "Button11"
        Me.Button11.Size = New System.Drawing.Size(56, 23)
        Me.Button11.TabIndex = 32
        Me.Button11.Text = "Stop"
        Me.Button11.UseVisualStyleBackColor = True
        Me.Button11.Visible = False
        '
        'CBAufVortagTB
        '
        Me.CBAufVortagTB.AutoSize = True
        Me.CBAufVortagTB.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CBAufVortagTB.Location = New System.Drawing.Point(295, 25)
        Me.CBAufVortagTB.Name = "CBAufVortagTB"
        Me.CBAufVortagTB.Size = New System.Drawing.Size(281, 19)
        Me.CBAufVortagTB.TabIndex = 27
        Me.CBAufVortagTB.Text = "Speicherdatum = Vortag  (Zeitstempel in Datei)"
        Me.ToolTip1.SetToolTip(Me.CBAufVortagTB, "Wenn das PLS die Quelldateien zum aktuellen Tag liefert (z.B. um 0 Uhr)" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "dann we" & _
                "rden die darin enthaltenen Daten auf den Vortag (im Betriebstagebuch) gespeichert.")
        Me.CBAufVortagTB.UseVisualStyleBackColor = True
        '
        'cbAbDatumEinlesenTB
        '
        Me.cbAbDatumEinlesenTB.AutoSize = True
        Me.cbAbDatumEinlesenTB.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cbAbDatumEinlesenTB.Location = New System.Drawing.Point(19, 47)
        Me.cbAbDatumEinlesenTB.Name = "cbAbDatumEinlesenTB"
        Me.cbAbDatumEinlesenTB.Size = New System.Drawing.Size(219, 19)
        Me.cbAbDatumEinlesenTB.TabIndex = 31
        Me.cbAbDatumEinlesenTB.Text = "Datenimport von diesem Datum bis"
        Me.ToolTip1.SetToolTip(Me.cbAbDatumEinlesenTB, "Daten rückwirkend einlesen." & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Es werden alle Daten aus den verfügbaren" & _
                " Dateien vom angegebenen Datum bis heute eingelesen." & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Hier muss das" & _
                " Datum im Dateinamen enthalten sein. " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10))
        Me.cbAbDatumEinlesenTB.UseVisualStyleBackColor = True
        '
        'Panel8
        '
        Me.Panel8.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Panel8.BackColor = System.Drawing.SystemColors.Control
        Me.Panel8.Controls.Add(Me.Label14)
        Me.Panel8.Controls.Add(Me.lbNextZykTB)
        Me.Panel8.Controls.Add(Me.Label95)
        Me.Panel8.Controls.Add(Me.txtZyklusStartMinuteTB)
        Me.Panel8.Controls.Add(Me.txtMinutenTB)
        Me.Panel8.Controls.Add(Me.MaskedUhrzeit0001TB)
        Me.Panel8.Controls.Add(Me.MaskedUhrzeitTB)
        Me.Panel8.Controls.Add(Me.RBUhrzeitTB)
        Me.Panel8.Controls.Add(Me.RBAlleMinutenTB)
        Me.Panel8.Location = New System.Drawing.Point(-1, 112)
        Me.Panel8.Name = "Panel8"
        Me.Panel8.Size = New System.Drawing.Size(753, 71)
        Me.Panel8.TabIndex = 71
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.Location = New System.Drawing.Point(237, 48)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(122, 15)
        Me.Label14.TabIndex = 75
        Me.Label14.Text = "Zyklusstart ab Minute"
        '
        'lbNextZykTB
        '
        Me.lbNextZykTB.AutoSize = True
        Me.lbNextZykTB.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbNextZykTB.Location = New System.Drawing.Point(411, 48)
        Me.lbNextZykTB.Name = "lbNextZykTB"
        Me.lbNextZykTB.Size = New System.Drawing.Size(11, 15)
        Me.lbNextZykTB.TabIndex = 72
        Me.lbNextZykTB.Text = "-"
        '
        'Label95
        '
        Me.Label95.AutoSize = True
        Me.Label95.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label95.Location = New System.Drawing.Point(3, 3)
        Me.Label95.Name = "Label95"
        Me.Label95.Size = New System.Drawing.Size(283, 15)
        Me.Label95.TabIndex = 73
        Me.Label95.Text = "Startzeitpunkt  -  (Auslesen der Quelldaten)"
        '
        'txtZyklusStartMinuteTB
        '
        Me.txtZyklusStartMinuteTB.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtZyklusStartMinuteTB.Location = New System.Drawing.Point(365, 45)
        Me.txtZyklusStartMinuteTB.Name = "txtZyklusStartMinuteTB"
        Me.txtZyklusStartMinuteTB.Size = New System.Drawing.Size(34, 21)
        Me.txtZyklusStartMinuteTB.TabIndex = 46
        Me.txtZyklusStartMinuteTB.Text = "00"
        Me.ToolTip1.SetToolTip(Me.txtZyklusStartMinuteTB, "Wertebereich:   0 bis 59")
        '
        'txtMinutenTB
        '
        Me.txtMinutenTB.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtMinutenTB.Location = New System.Drawing.Point(90, 45)
        Me.txtMinutenTB.Name = "txtMinutenTB"
        Me.txtMinutenTB.Size = New System.Drawing.Size(47, 21)
        Me.txtMinutenTB.TabIndex = 5
        Me.txtMinutenTB.Text = "60"
        '
        'MaskedUhrzeit0001TB
        '
        Me.MaskedUhrzeit0001TB.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.MaskedUhrzeit0001TB.Location = New System.Drawing.Point(301, 6)
        Me.MaskedUhrzeit0001TB.Mask = "90:00:00"
        Me.MaskedUhrzeit0001TB.Name = "MaskedUhrzeit0001TB"
        Me.MaskedUhrzeit0001TB.Size = New System.Drawing.Size(54, 21)
        Me.MaskedUhrzeit0001TB.TabIndex = 43
        Me.MaskedUhrzeit0001TB.Visible = False
        '
        'MaskedUhrzeitTB
        '
        Me.MaskedUhrzeitTB.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.MaskedUhrzeitTB.Location = New System.Drawing.Point(90, 22)
        Me.MaskedUhrzeitTB.Mask = "90:00"
        Me.MaskedUhrzeitTB.Name = "MaskedUhrzeitTB"
        Me.MaskedUhrzeitTB.Size = New System.Drawing.Size(47, 21)
        Me.MaskedUhrzeitTB.TabIndex = 6
        Me.MaskedUhrzeitTB.Text = "0500"
        Me.MaskedUhrzeitTB.ValidatingType = GetType(Date)
        '
        'RBUhrzeitTB
        '
        Me.RBUhrzeitTB.AutoSize = True
        Me.RBUhrzeitTB.Checked = True
        Me.RBUhrzeitTB.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.RBUhrzeitTB.Location = New System.Drawing.Point(41, 24)
        Me.RBUhrzeitTB.Name = "RBUhrzeitTB"
        Me.RBUhrzeitTB.Size = New System.Drawing.Size(131, 19)
        Me.RBUhrzeitTB.TabIndex = 2
        Me.RBUhrzeitTB.TabStop = True
        Me.RBUhrzeitTB.Text = "Um                      Uhr"
        Me.RBUhrzeitTB.UseVisualStyleBackColor = True
        '
        'RBAlleMinutenTB
        '
        Me.RBAlleMinutenTB.AutoSize = True
        Me.RBAlleMinutenTB.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.RBAlleMinutenTB.Location = New System.Drawing.Point(41, 46)
        Me.RBAlleMinutenTB.Name = "RBAlleMinutenTB"
        Me.RBAlleMinutenTB.Size = New System.Drawing.Size(156, 19)
        Me.RBAlleMinutenTB.TabIndex = 3
        Me.RBAlleMinutenTB.Text = "Alle                      Minuten"
        Me.RBAlleMinutenTB.UseVisualStyleBackColor = True
        '
        'lbTimerTickTB
        '
        Me.lbTimerTickTB.AutoSize = True
        Me.lbTimerTickTB.BackColor = System.Drawing.Color.Transparent
        Me.lbTimerTickTB.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbTimerTickTB.Location = New System.Drawing.Point(42, 10)
        Me.lbTimerTickTB.Name = "lbTimerTickTB"
        Me.lbTimerTickTB.Size = New System.Drawing.Size(19, 25)
        Me.lbTimerTickTB.TabIndex = 74
        Me.lbTimerTickTB.Text = ":"
        '
        'TabPage3
        '
        Me.TabPage3.BackColor = System.Drawing.SystemColors.Control
        Me.TabPage3.Controls.Add(Me.Panel13)
        Me.TabPage3.Controls.Add(Me.Panel12)
        Me.TabPage3.Controls.Add(Me.Panel11)
        Me.TabPage3.Controls.Add(Me.Panel10)
        Me.TabPage3.Controls.Add(Me.Label75)
        Me.TabPage3.Controls.Add(Me.Label73)
        Me.TabPage3.Controls.Add(Me.cbZeitsteuerungSB)
        Me.TabPage3.Controls.Add(Me.PictureBox4)
        Me.TabPage3.ImageIndex = 6
        Me.TabPage3.Location = New System.Drawing.Point(4, 24)
        Me.TabPage3.Name = "TabPage3"
        Me.TabPage3.Size = New System.Drawing.Size(742, 415)
        Me.TabPage3.TabIndex = 2
        Me.TabPage3.Text = "Zeitsteuerung Sonderbauwerk"
        '
        'Panel13
        '
        Me.Panel13.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                Or System.Windows.Forms.AnchorStyles.Left) _
                Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.Panel13.BackColor = System.Drawing.SystemColors.Control
        Me.Panel13.Controls.Add(Me.Label100)
        Me.Panel13.Controls.Add(Me.ButtonSofortSB)
        Me.Panel13.Location = New System.Drawing.Point(-1, 308)
        Me.Panel13.Name = "Panel13"
        Me.Panel13.Size = New System.Drawing.Size(748, 242)
        Me.Panel13.TabIndex = 74
        '
        'Label100
        '
        Me.Label100.AutoSize = True
        Me.Label100.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label100.Location = New System.Drawing.Point(3, 16)
        Me.Label100.Name = "Label100"
        Me.Label100.Size = New System.Drawing.Size(62, 15)
        Me.Label100.TabIndex = 71
        Me.Label100.Text = "Ausgabe"
        '
        'ButtonSofortSB
        '
        Me.ButtonSofortSB.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ButtonSofortSB.Image = CType(resources.GetObject("ButtonSofortSB.Image"), System.Drawing.Image)
        Me.ButtonSofortSB.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ButtonSofortSB.Location = New System.Drawing.Point(41, 36)
        Me.ButtonSofortSB.Name = "ButtonSofortSB"
        Me.ButtonSofortSB.Size = New System.Drawing.Size(385, 41)
        Me.ButtonSofortSB.TabIndex = 64
        Me.ButtonSofortSB.Text = "Start - Ausgabe in den Bericht für Sonderbauwerke"
        Me.ButtonSofortSB.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ButtonSofortSB.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.ButtonSofortSB.UseVisualStyleBackColor = True
        '
        'Panel12
        '
        Me.Panel12.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Panel12.BackColor = System.Drawing.Color.Gainsboro
        Me.Panel12.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel12.Controls.Add(Me.dtpAbfrageBisDatumSB)
        Me.Panel12.Controls.Add(Me.ProgressBarSB)
        Me.Panel12.Controls.Add(Me.cbAbDatumEinlesenSB)
        Me.Panel12.Controls.Add(Me.btStopSB)
        Me.Panel12.Controls.Add(Me.Label65)
        Me.Panel12.Controls.Add(Me.dtpAbfrageDatumSB)
        Me.Panel12.Controls.Add(Me.cbAufVortagSB)
        Me.Panel12.Controls.Add(Me.Label99)
        Me.Panel12.Location = New System.Drawing.Point(-1, 223)
        Me.Panel12.Name = "Panel12"
        Me.Panel12.Size = New System.Drawing.Size(746, 88)
        Me.Panel12.TabIndex = 73
        '
        'dtpAbfrageBisDatumSB
        '
        Me.dtpAbfrageBisDatumSB.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.dtpAbfrageBisDatumSB.Location = New System.Drawing.Point(244, 56)
        Me.dtpAbfrageBisDatumSB.Name = "dtpAbfrageBisDatumSB"
        Me.dtpAbfrageBisDatumSB.Size = New System.Drawing.Size(245, 21)
        Me.dtpAbfrageBisDatumSB.TabIndex = 81
        '
        'ProgressBarSB
        '
        Me.ProgressBarSB.Location = New System.Drawing.Point(556, 56)
        Me.ProgressBarSB.Name = "ProgressBarSB"
        Me.ProgressBarSB.Size = New System.Drawing.Size(132, 19)
        Me.ProgressBarSB.Step = 1
        Me.ProgressBarSB.TabIndex = 80
        Me.ProgressBarSB.Visible = False
        '
        'cbAbDatumEinlesenSB
        '
        Me.cbAbDatumEinlesenSB.AutoSize = True
        Me.cbAbDatumEinlesenSB.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cbAbDatumEinlesenSB.Location = New System.Drawing.Point(21, 58)
        Me.cbAbDatumEinlesenSB.Name = "cbAbDatumEinlesenSB"
        Me.cbAbDatumEinlesenSB.Size = New System.Drawing.Size(219, 19)
        Me.cbAbDatumEinlesenSB.TabIndex = 78
        Me.cbAbDatumEinlesenSB.Text = "Datenimport von diesem Datum bis"
        Me.ToolTip1.SetToolTip(Me.cbAbDatumEinlesenSB, "Daten rückwirkend einlesen." & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Es werden alle Daten aus den verfügbaren" & _
                " Dateien vom angegebenen Datum bis heute eingelesen." & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Hier muss das" & _
                " Datum im Dateinamen enthalten sein. " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10))
        Me.cbAbDatumEinlesenSB.UseVisualStyleBackColor = True
        '
        'btStopSB
        '
        Me.btStopSB.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btStopSB.Location = New System.Drawing.Point(496, 54)
        Me.btStopSB.Name = "btStopSB"
        Me.btStopSB.Size = New System.Drawing.Size(56, 23)
        Me.btStopSB.TabIndex = 79
        Me.btStopSB.Text = "Stop"
        Me.btStopSB.UseVisualStyleBackColor = True
        Me.btStopSB.Visible = False
        '
        'Label65
        '
        Me.Label65.AutoSize = True
        Me.Label65.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label65.Location = New System.Drawing.Point(245, 4)
        Me.Label65.Name = "Label65"
        Me.Label65.Size = New System.Drawing.Size(161, 13)
        Me.Label65.TabIndex = 77
        Me.Label65.Text = " (Bei RÜB -> BE Ende einstellen)"
        '
        'dtpAbfrageDatumSB
        '
        Me.dtpAbfrageDatumSB.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.dtpAbfrageDatumSB.Location = New System.Drawing.Point(21, 24)
        Me.dtpAbfrageDatumSB.Name = "dtpAbfrageDatumSB"
        Me.dtpAbfrageDatumSB.Size = New System.Drawing.Size(260, 21)
        Me.dtpAbfrageDatumSB.TabIndex = 25
        '
        'cbAufVortagSB
        '
        Me.cbAufVortagSB.AutoSize = True
        Me.cbAufVortagSB.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cbAufVortagSB.Location = New System.Drawing.Point(293, 18)
        Me.cbAufVortagSB.Name = "cbAufVortagSB"
        Me.cbAufVortagSB.Size = New System.Drawing.Size(228, 34)
        Me.cbAufVortagSB.TabIndex = 27
        Me.cbAufVortagSB.Text = "Speicherdatum auf Vortag einstellen" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "(Nur aktiv, wenn Zeitsteuerung = EIN)"
        Me.cbAufVortagSB.UseVisualStyleBackColor = True
        '
        'Label99
        '
        Me.Label99.AutoSize = True
        Me.Label99.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label99.Location = New System.Drawing.Point(3, 3)
        Me.Label99.Name = "Label99"
        Me.Label99.Size = New System.Drawing.Size(240, 15)
        Me.Label99.TabIndex = 69
        Me.Label99.Text = "Speicherdatum im Betriebstagebuch"
        '
        'Panel11
        '
        Me.Panel11.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Panel11.BackColor = System.Drawing.SystemColors.Control
        Me.Panel11.Controls.Add(Me.Label27)
        Me.Panel11.Controls.Add(Me.lbNextZykSB)
        Me.Panel11.Controls.Add(Me.Label98)
        Me.Panel11.Controls.Add(Me.txtMinutenSB)
        Me.Panel11.Controls.Add(Me.MaskedUhrzeitSB)
        Me.Panel11.Controls.Add(Me.rbAlleMinutenSB)
        Me.Panel11.Controls.Add(Me.rbUhrzeitSB)
        Me.Panel11.Controls.Add(Me.MaskedUhrzeit0001SB)
        Me.Panel11.Controls.Add(Me.txtZyklusStartMinuteSB)
        Me.Panel11.Location = New System.Drawing.Point(-1, 114)
        Me.Panel11.Name = "Panel11"
        Me.Panel11.Size = New System.Drawing.Size(748, 109)
        Me.Panel11.TabIndex = 72
        '
        'Label27
        '
        Me.Label27.AutoSize = True
        Me.Label27.Location = New System.Drawing.Point(229, 54)
        Me.Label27.Name = "Label27"
        Me.Label27.Size = New System.Drawing.Size(122, 15)
        Me.Label27.TabIndex = 76
        Me.Label27.Text = "Zyklusstart ab Minute"
        '
        'lbNextZykSB
        '
        Me.lbNextZykSB.AutoSize = True
        Me.lbNextZykSB.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbNextZykSB.Location = New System.Drawing.Point(395, 53)
        Me.lbNextZykSB.Name = "lbNextZykSB"
        Me.lbNextZykSB.Size = New System.Drawing.Size(11, 15)
        Me.lbNextZykSB.TabIndex = 71
        Me.lbNextZykSB.Text = "-"
        '
        'Label98
        '
        Me.Label98.AutoSize = True
        Me.Label98.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label98.Location = New System.Drawing.Point(3, 3)
        Me.Label98.Name = "Label98"
        Me.Label98.Size = New System.Drawing.Size(283, 15)
        Me.Label98.TabIndex = 73
        Me.Label98.Text = "Startzeitpunkt  -  (Auslesen der Quelldaten)"
        '
        'txtMinutenSB
        '
        Me.txtMinutenSB.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtMinutenSB.Location = New System.Drawing.Point(92, 51)
        Me.txtMinutenSB.Name = "txtMinutenSB"
        Me.txtMinutenSB.Size = New System.Drawing.Size(47, 21)
        Me.txtMinutenSB.TabIndex = 5
        Me.txtMinutenSB.Text = "60"
        '
        'MaskedUhrzeitSB
        '
        Me.MaskedUhrzeitSB.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.MaskedUhrzeitSB.Location = New System.Drawing.Point(92, 27)
        Me.MaskedUhrzeitSB.Mask = "90:00"
        Me.MaskedUhrzeitSB.Name = "MaskedUhrzeitSB"
        Me.MaskedUhrzeitSB.Size = New System.Drawing.Size(47, 21)
        Me.MaskedUhrzeitSB.TabIndex = 6
        Me.MaskedUhrzeitSB.Text = "0500"
        Me.MaskedUhrzeitSB.ValidatingType = GetType(Date)
        '
        'rbAlleMinutenSB
        '
        Me.rbAlleMinutenSB.AutoSize = True
        Me.rbAlleMinutenSB.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rbAlleMinutenSB.Location = New System.Drawing.Point(41, 52)
        Me.rbAlleMinutenSB.Name = "rbAlleMinutenSB"
        Me.rbAlleMinutenSB.Size = New System.Drawing.Size(156, 19)
        Me.rbAlleMinutenSB.TabIndex = 3
        Me.rbAlleMinutenSB.Text = "Alle                      Minuten"
        Me.rbAlleMinutenSB.UseVisualStyleBackColor = True
        '
        'rbUhrzeitSB
        '
        Me.rbUhrzeitSB.AutoSize = True
        Me.rbUhrzeitSB.Checked = True
        Me.rbUhrzeitSB.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rbUhrzeitSB.Location = New System.Drawing.Point(41, 29)
        Me.rbUhrzeitSB.Name = "rbUhrzeitSB"
        Me.rbUhrzeitSB.Size = New System.Drawing.Size(131, 19)
        Me.rbUhrzeitSB.TabIndex = 2
        Me.rbUhrzeitSB.TabStop = True
        Me.rbUhrzeitSB.Text = "Um                      Uhr"
        Me.rbUhrzeitSB.UseVisualStyleBackColor = True
        '
        'MaskedUhrzeit0001SB
        '
        Me.MaskedUhrzeit0001SB.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.MaskedUhrzeit0001SB.Location = New System.Drawing.Point(202, 29)
        Me.MaskedUhrzeit0001SB.Mask = "90:00:00"
        Me.MaskedUhrzeit0001SB.Name = "MaskedUhrzeit0001SB"
        Me.MaskedUhrzeit0001SB.Size = New System.Drawing.Size(63, 21)
        Me.MaskedUhrzeit0001SB.TabIndex = 43
        Me.MaskedUhrzeit0001SB.Visible = False
        '
        'txtZyklusStartMinuteSB
        '
        Me.txtZyklusStartMinuteSB.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtZyklusStartMinuteSB.Location = New System.Drawing.Point(357, 50)
        Me.txtZyklusStartMinuteSB.Name = "txtZyklusStartMinuteSB"
        Me.txtZyklusStartMinuteSB.Size = New System.Drawing.Size(32, 21)
        Me.txtZyklusStartMinuteSB.TabIndex = 68
        Me.txtZyklusStartMinuteSB.Text = "00"
        Me.ToolTip1.SetToolTip(Me.txtZyklusStartMinuteSB, "Wertebereich:   0 bis 59")
        '
        'Panel10
        '
        Me.Panel10.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Panel10.BackColor = System.Drawing.Color.Gainsboro
        Me.Panel10.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel10.Controls.Add(Me.Label74)
        Me.Panel10.Controls.Add(Me.RBAlleParameterSB)
        Me.Panel10.Controls.Add(Me.RBEinParameterSB)
        Me.Panel10.Controls.Add(Me.cbEinParameterSB)
        Me.Panel10.Location = New System.Drawing.Point(-1, 47)
        Me.Panel10.Name = "Panel10"
        Me.Panel10.Size = New System.Drawing.Size(746, 67)
        Me.Panel10.TabIndex = 70
        '
        'Label74
        '
        Me.Label74.AutoSize = True
        Me.Label74.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label74.Location = New System.Drawing.Point(3, 3)
        Me.Label74.Name = "Label74"
        Me.Label74.Size = New System.Drawing.Size(156, 15)
        Me.Label74.TabIndex = 71
        Me.Label74.Text = "Auswahl der Parameter"
        '
        'RBAlleParameterSB
        '
        Me.RBAlleParameterSB.AutoSize = True
        Me.RBAlleParameterSB.Checked = True
        Me.RBAlleParameterSB.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.RBAlleParameterSB.Location = New System.Drawing.Point(41, 19)
        Me.RBAlleParameterSB.Name = "RBAlleParameterSB"
        Me.RBAlleParameterSB.Size = New System.Drawing.Size(280, 19)
        Me.RBAlleParameterSB.TabIndex = 57
        Me.RBAlleParameterSB.TabStop = True
        Me.RBAlleParameterSB.Text = "Alle Parameter mit aktiviertem Haken auslesen"
        Me.ToolTip1.SetToolTip(Me.RBAlleParameterSB, "Alle Parameter mit 'Haken' werden ausgelesen")
        Me.RBAlleParameterSB.UseVisualStyleBackColor = True
        '
        'RBEinParameterSB
        '
        Me.RBEinParameterSB.AutoSize = True
        Me.RBEinParameterSB.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.RBEinParameterSB.Location = New System.Drawing.Point(41, 40)
        Me.RBEinParameterSB.Name = "RBEinParameterSB"
        Me.RBEinParameterSB.Size = New System.Drawing.Size(199, 19)
        Me.RBEinParameterSB.TabIndex = 56
        Me.RBEinParameterSB.Text = "Nur diesen Parameter auslesen"
        Me.ToolTip1.SetToolTip(Me.RBEinParameterSB, "Es wird nur der, im Klappmenü eingestellte " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Parameter ausgeslesen.")
        Me.RBEinParameterSB.UseVisualStyleBackColor = True
        '
        'cbEinParameterSB
        '
        Me.cbEinParameterSB.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbEinParameterSB.FormattingEnabled = True
        Me.cbEinParameterSB.Location = New System.Drawing.Point(243, 38)
        Me.cbEinParameterSB.Name = "cbEinParameterSB"
        Me.cbEinParameterSB.Size = New System.Drawing.Size(309, 23)
        Me.cbEinParameterSB.TabIndex = 62
        Me.ToolTip1.SetToolTip(Me.cbEinParameterSB, "Parameterliste mit aktiviertem Haken.")
        '
        'Label75
        '
        Me.Label75.AutoSize = True
        Me.Label75.BackColor = System.Drawing.Color.Transparent
        Me.Label75.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label75.ForeColor = System.Drawing.Color.DarkGoldenrod
        Me.Label75.Location = New System.Drawing.Point(115, 15)
        Me.Label75.Name = "Label75"
        Me.Label75.Size = New System.Drawing.Size(261, 20)
        Me.Label75.TabIndex = 66
        Me.Label75.Text = "Zeitsteuerung Sonderbauwerke"
        '
        'Label73
        '
        Me.Label73.AutoSize = True
        Me.Label73.BackColor = System.Drawing.Color.Transparent
        Me.Label73.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label73.ForeColor = System.Drawing.Color.Black
        Me.Label73.Location = New System.Drawing.Point(382, 18)
        Me.Label73.Name = "Label73"
        Me.Label73.Size = New System.Drawing.Size(315, 15)
        Me.Label73.TabIndex = 60
        Me.Label73.Text = "Eintragung der Werte in den Bericht für Sonderbauwerke"
        '
        'cbZeitsteuerungSB
        '
        Me.cbZeitsteuerungSB.AutoSize = True
        Me.cbZeitsteuerungSB.BackColor = System.Drawing.Color.LightPink
        Me.cbZeitsteuerungSB.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.cbZeitsteuerungSB.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cbZeitsteuerungSB.Location = New System.Drawing.Point(59, 15)
        Me.cbZeitsteuerungSB.Name = "cbZeitsteuerungSB"
        Me.cbZeitsteuerungSB.Size = New System.Drawing.Size(49, 19)
        Me.cbZeitsteuerungSB.TabIndex = 61
        Me.cbZeitsteuerungSB.Text = "Aus"
        Me.ToolTip1.SetToolTip(Me.cbZeitsteuerungSB, "Zeitsteuerung AUS" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & " - Einlesen der Quelldaten erfolgt nur " & _
                "manuell" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Zeitsteuerung EIN" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & " - Einlesen der" & _
                " Quelldaten erfolgt automatisch" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "    zum eingestellten Startzeit" & _
                "punkt")
        Me.cbZeitsteuerungSB.UseVisualStyleBackColor = False
        '
        'PictureBox4
        '
        Me.PictureBox4.Image = CType(resources.GetObject("PictureBox4.Image"), System.Drawing.Image)
        Me.PictureBox4.Location = New System.Drawing.Point(13, 7)
        Me.PictureBox4.Name = "PictureBox4"
        Me.PictureBox4.Size = New System.Drawing.Size(32, 32)
        Me.PictureBox4.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PictureBox4.TabIndex = 59
        Me.PictureBox4.TabStop = False
        '
        'Label28
        '
        Me.Label28.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label28.BackColor = System.Drawing.Color.Gray
        Me.Label28.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label28.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Label28.Location = New System.Drawing.Point(-1, 3)
        Me.Label28.Name = "Label28"
        Me.Label28.Size = New System.Drawing.Size(756, 23)
        Me.Label28.TabIndex = 37
        Me.Label28.Text = "Parameter: "
        Me.Label28.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'TabHilfe
        '
        Me.TabHilfe.BackColor = System.Drawing.SystemColors.Control
        Me.TabHilfe.Controls.Add(Me.lbCSV4_123)
        Me.TabHilfe.Controls.Add(Me.pbcsv4_V3)
        Me.TabHilfe.Controls.Add(Me.pbcsv4_V2)
        Me.TabHilfe.Controls.Add(Me.pbcsv4_V1)
        Me.TabHilfe.Controls.Add(Me.enPBmdb)
        Me.TabHilfe.Controls.Add(Me.enPBcsv3)
        Me.TabHilfe.Controls.Add(Me.enPBcsv2)
        Me.TabHilfe.Controls.Add(Me.pbHelpTyp1_2)
        Me.TabHilfe.Controls.Add(Me.enPBcsv1)
        Me.TabHilfe.Controls.Add(Me.Label60)
        Me.TabHilfe.Controls.Add(Me.GroupBox14)
        Me.TabHilfe.Controls.Add(Me.Label59)
        Me.TabHilfe.Controls.Add(Me.Label47)
        Me.TabHilfe.Controls.Add(Me.cbTypAlle)
        Me.TabHilfe.Controls.Add(Me.pbHelpDB)
        Me.TabHilfe.Controls.Add(Me.pbHelpH260)
        Me.TabHilfe.Controls.Add(Me.pbHelpTyp2_1)
        Me.TabHilfe.Controls.Add(Me.pbHelpTyp2_2)
        Me.TabHilfe.Controls.Add(Me.pbHelpTyp1_1)
        Me.TabHilfe.Controls.Add(Me.pbCSV4_V23)
        Me.TabHilfe.Controls.Add(Me.pbHelpTyp4_1)
        Me.TabHilfe.Location = New System.Drawing.Point(4, 24)
        Me.TabHilfe.Margin = New System.Windows.Forms.Padding(1)
        Me.TabHilfe.Name = "TabHilfe"
        Me.TabHilfe.Padding = New System.Windows.Forms.Padding(3, 3, 3, 3)
        Me.TabHilfe.Size = New System.Drawing.Size(751, 514)
        Me.TabHilfe.TabIndex = 5
        Me.TabHilfe.Text = "Kurzhilfe"
        '
        'lbCSV4_123
        '
        Me.lbCSV4_123.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lbCSV4_123.Location = New System.Drawing.Point(309, 411)
        Me.lbCSV4_123.Name = "lbCSV4_123"
        Me.lbCSV4_123.Size = New System.Drawing.Size(516, 77)
        Me.lbCSV4_123.TabIndex = 62
        Me.lbCSV4_123.Text = "Label160"
        Me.lbCSV4_123.Visible = False
        '
        'pbcsv4_V3
        '
        Me.pbcsv4_V3.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pbcsv4_V3.Image = CType(resources.GetObject("pbcsv4_V3.Image"), System.Drawing.Image)
        Me.pbcsv4_V3.Location = New System.Drawing.Point(310, 274)
        Me.pbcsv4_V3.Name = "pbcsv4_V3"
        Me.pbcsv4_V3.Size = New System.Drawing.Size(515, 132)
        Me.pbcsv4_V3.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.pbcsv4_V3.TabIndex = 61
        Me.pbcsv4_V3.TabStop = False
        Me.pbcsv4_V3.Visible = False
        '
        'pbcsv4_V2
        '
        Me.pbcsv4_V2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pbcsv4_V2.Image = CType(resources.GetObject("pbcsv4_V2.Image"), System.Drawing.Image)
        Me.pbcsv4_V2.Location = New System.Drawing.Point(310, 256)
        Me.pbcsv4_V2.Name = "pbcsv4_V2"
        Me.pbcsv4_V2.Size = New System.Drawing.Size(515, 132)
        Me.pbcsv4_V2.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.pbcsv4_V2.TabIndex = 60
        Me.pbcsv4_V2.TabStop = False
        Me.pbcsv4_V2.Visible = False
        '
        'pbcsv4_V1
        '
        Me.pbcsv4_V1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pbcsv4_V1.Image = CType(resources.GetObject("pbcsv4_V1.Image"), System.Drawing.Image)
        Me.pbcsv4_V1.Location = New System.Drawing.Point(310, 236)
        Me.pbcsv4_V1.Name = "pbcsv4_V1"
        Me.pbcsv4_V1.Size = New System.Drawing.Size(515, 132)
        Me.pbcsv4_V1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.pbcsv4_V1.TabIndex = 59
        Me.pbcsv4_V1.TabStop = False
        Me.pbcsv4_V1.Visible = False
        '
        'enPBmdb
        '
        Me.enPBmdb.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.enPBmdb.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.enPBmdb.Image = CType(resources.GetObject("enPBmdb.Image"), System.Drawing.Image)
        Me.enPBmdb.Location = New System.Drawing.Point(3, 262)
        Me.enPBmdb.Name = "enPBmdb"
        Me.enPBmdb.Size = New System.Drawing.Size(524, 177)
        Me.enPBmdb.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.enPBmdb.TabIndex = 56
        Me.enPBmdb.TabStop = False
        Me.enPBmdb.Visible = False
        '
        'enPBcsv3
        '
        Me.enPBcsv3.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.enPBcsv3.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.enPBcsv3.Image = CType(resources.GetObject("enPBcsv3.Image"), System.Drawing.Image)
        Me.enPBcsv3.Location = New System.Drawing.Point(3, 262)
        Me.enPBcsv3.Name = "enPBcsv3"
        Me.enPBcsv3.Size = New System.Drawing.Size(524, 177)
        Me.enPBcsv3.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.enPBcsv3.TabIndex = 55
        Me.enPBcsv3.TabStop = False
        Me.enPBcsv3.Visible = False
        '
        'enPBcsv2
        '
        Me.enPBcsv2.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.enPBcsv2.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.enPBcsv2.Image = CType(resources.GetObject("enPBcsv2.Image"), System.Drawing.Image)
        Me.enPBcsv2.Location = New System.Drawing.Point(3, 264)
        Me.enPBcsv2.Name = "enPBcsv2"
        Me.enPBcsv2.Size = New System.Drawing.Size(537, 177)
        Me.enPBcsv2.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.enPBcsv2.TabIndex = 54
        Me.enPBcsv2.TabStop = False
        Me.enPBcsv2.Visible = False
        '
        'pbHelpTyp1_2
        '
        Me.pbHelpTyp1_2.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.pbHelpTyp1_2.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.pbHelpTyp1_2.Image = CType(resources.GetObject("pbHelpTyp1_2.Image"), System.Drawing.Image)
        Me.pbHelpTyp1_2.Location = New System.Drawing.Point(533, 163)
        Me.pbHelpTyp1_2.Name = "pbHelpTyp1_2"
        Me.pbHelpTyp1_2.Size = New System.Drawing.Size(343, 278)
        Me.pbHelpTyp1_2.TabIndex = 10
        Me.pbHelpTyp1_2.TabStop = False
        Me.pbHelpTyp1_2.Visible = False
        '
        'enPBcsv1
        '
        Me.enPBcsv1.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.enPBcsv1.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.enPBcsv1.Image = CType(resources.GetObject("enPBcsv1.Image"), System.Drawing.Image)
        Me.enPBcsv1.Location = New System.Drawing.Point(2, 261)
        Me.enPBcsv1.Name = "enPBcsv1"
        Me.enPBcsv1.Size = New System.Drawing.Size(537, 177)
        Me.enPBcsv1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.enPBcsv1.TabIndex = 53
        Me.enPBcsv1.TabStop = False
        Me.enPBcsv1.Visible = False
        '
        'Label60
        '
        Me.Label60.AutoSize = True
        Me.Label60.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label60.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label60.Location = New System.Drawing.Point(236, 4)
        Me.Label60.Name = "Label60"
        Me.Label60.Size = New System.Drawing.Size(289, 47)
        Me.Label60.TabIndex = 9
        Me.Label60.Text = "Die Quelldatei muss täglich vom Prozessleitsystem " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "aktualisiert, und in einen immer glei" & _
            "chen Ordner" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "auf der Festplatte gespeichert werden."
        Me.Label60.Visible = False
        '
        'GroupBox14
        '
        Me.GroupBox14.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox14.Controls.Add(Me.PictureBox26)
        Me.GroupBox14.Controls.Add(Me.PictureBox25)
        Me.GroupBox14.Controls.Add(Me.PictureBox18)
        Me.GroupBox14.Controls.Add(Me.PictureBox17)
        Me.GroupBox14.Controls.Add(Me.Label62)
        Me.GroupBox14.Controls.Add(Me.Label63)
        Me.GroupBox14.Controls.Add(Me.PictureBox15)
        Me.GroupBox14.Controls.Add(Me.PictureBox16)
        Me.GroupBox14.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox14.Location = New System.Drawing.Point(550, 6)
        Me.GroupBox14.Name = "GroupBox14"
        Me.GroupBox14.Size = New System.Drawing.Size(177, 112)
        Me.GroupBox14.TabIndex = 52
        Me.GroupBox14.TabStop = False
        Me.GroupBox14.Text = "Lernvideos"
        '
        'PictureBox26
        '
        Me.PictureBox26.Cursor = System.Windows.Forms.Cursors.Hand
        Me.PictureBox26.Image = CType(resources.GetObject("PictureBox26.Image"), System.Drawing.Image)
        Me.PictureBox26.Location = New System.Drawing.Point(69, 87)
        Me.PictureBox26.Name = "PictureBox26"
        Me.PictureBox26.Size = New System.Drawing.Size(18, 19)
        Me.PictureBox26.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PictureBox26.TabIndex = 56
        Me.PictureBox26.TabStop = False
        Me.ToolTip1.SetToolTip(Me.PictureBox26, "Abspielen des Videos aus dem Internet" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "von der DALTETEC Datentechnik Homepage")
        '
        'PictureBox25
        '
        Me.PictureBox25.Cursor = System.Windows.Forms.Cursors.Hand
        Me.PictureBox25.Image = CType(resources.GetObject("PictureBox25.Image"), System.Drawing.Image)
        Me.PictureBox25.Location = New System.Drawing.Point(69, 36)
        Me.PictureBox25.Name = "PictureBox25"
        Me.PictureBox25.Size = New System.Drawing.Size(18, 19)
        Me.PictureBox25.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PictureBox25.TabIndex = 55
        Me.PictureBox25.TabStop = False
        Me.ToolTip1.SetToolTip(Me.PictureBox25, "Abspielen des Videos aus dem Internet" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "von der DALTETEC Datentechnik Homepage")
        '
        'PictureBox18
        '
        Me.PictureBox18.Cursor = System.Windows.Forms.Cursors.Hand
        Me.PictureBox18.Image = CType(resources.GetObject("PictureBox18.Image"), System.Drawing.Image)
        Me.PictureBox18.Location = New System.Drawing.Point(38, 36)
        Me.PictureBox18.Name = "PictureBox18"
        Me.PictureBox18.Size = New System.Drawing.Size(18, 19)
        Me.PictureBox18.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PictureBox18.TabIndex = 46
        Me.PictureBox18.TabStop = False
        Me.ToolTip1.SetToolTip(Me.PictureBox18, "Abspielen des Videos über den Standard-Browser")
        '
        'PictureBox17
        '
        Me.PictureBox17.Cursor = System.Windows.Forms.Cursors.Hand
        Me.PictureBox17.Image = CType(resources.GetObject("PictureBox17.Image"), System.Drawing.Image)
        Me.PictureBox17.Location = New System.Drawing.Point(8, 36)
        Me.PictureBox17.Name = "PictureBox17"
        Me.PictureBox17.Size = New System.Drawing.Size(18, 19)
        Me.PictureBox17.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PictureBox17.TabIndex = 47
        Me.PictureBox17.TabStop = False
        Me.ToolTip1.SetToolTip(Me.PictureBox17, "Abspielen des Videos mit dem verknüpften Flash-Player")
        '
        'Label62
        '
        Me.Label62.AutoSize = True
        Me.Label62.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label62.Location = New System.Drawing.Point(4, 17)
        Me.Label62.Name = "Label62"
        Me.Label62.Size = New System.Drawing.Size(138, 15)
        Me.Label62.TabIndex = 51
        Me.Label62.Text = "Externe Daten einlesen."
        '
        'Label63
        '
        Me.Label63.AutoSize = True
        Me.Label63.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label63.Location = New System.Drawing.Point(5, 67)
        Me.Label63.Name = "Label63"
        Me.Label63.Size = New System.Drawing.Size(155, 15)
        Me.Label63.TabIndex = 50
        Me.Label63.Text = "OPC-Verbindung einstellen"
        '
        'PictureBox15
        '
        Me.PictureBox15.Cursor = System.Windows.Forms.Cursors.Hand
        Me.PictureBox15.Image = CType(resources.GetObject("PictureBox15.Image"), System.Drawing.Image)
        Me.PictureBox15.Location = New System.Drawing.Point(8, 87)
        Me.PictureBox15.Name = "PictureBox15"
        Me.PictureBox15.Size = New System.Drawing.Size(18, 19)
        Me.PictureBox15.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PictureBox15.TabIndex = 49
        Me.PictureBox15.TabStop = False
        Me.ToolTip1.SetToolTip(Me.PictureBox15, "Abspielen des Videos mit dem verknüpften Flash-Player")
        '
        'PictureBox16
        '
        Me.PictureBox16.Cursor = System.Windows.Forms.Cursors.Hand
        Me.PictureBox16.Image = CType(resources.GetObject("PictureBox16.Image"), System.Drawing.Image)
        Me.PictureBox16.Location = New System.Drawing.Point(38, 87)
        Me.PictureBox16.Name = "PictureBox16"
        Me.PictureBox16.Size = New System.Drawing.Size(18, 19)
        Me.PictureBox16.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PictureBox16.TabIndex = 48
        Me.PictureBox16.TabStop = False
        Me.ToolTip1.SetToolTip(Me.PictureBox16, "Abspielen des Videos über den Standard-Browser")
        '
        'Label59
        '
        Me.Label59.AutoSize = True
        Me.Label59.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label59.Location = New System.Drawing.Point(10, 58)
        Me.Label59.Name = "Label59"
        Me.Label59.Size = New System.Drawing.Size(208, 15)
        Me.Label59.TabIndex = 8
        Me.Label59.Text = "Wählen Sie ein Thema aus der Liste."
        '
        'Label47
        '
        Me.Label47.AutoSize = True
        Me.Label47.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label47.Location = New System.Drawing.Point(5, 18)
        Me.Label47.Name = "Label47"
        Me.Label47.Size = New System.Drawing.Size(29, 15)
        Me.Label47.TabIndex = 3
        Me.Label47.Text = "Typ"
        '
        'cbTypAlle
        '
        Me.cbTypAlle.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbTypAlle.FormattingEnabled = True
        Me.cbTypAlle.Location = New System.Drawing.Point(38, 15)
        Me.cbTypAlle.Name = "cbTypAlle"
        Me.cbTypAlle.Size = New System.Drawing.Size(191, 23)
        Me.cbTypAlle.TabIndex = 2
        '
        'pbHelpDB
        '
        Me.pbHelpDB.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.pbHelpDB.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.pbHelpDB.Image = CType(resources.GetObject("pbHelpDB.Image"), System.Drawing.Image)
        Me.pbHelpDB.Location = New System.Drawing.Point(9, 218)
        Me.pbHelpDB.Name = "pbHelpDB"
        Me.pbHelpDB.Size = New System.Drawing.Size(479, 222)
        Me.pbHelpDB.TabIndex = 7
        Me.pbHelpDB.TabStop = False
        Me.pbHelpDB.Visible = False
        '
        'pbHelpH260
        '
        Me.pbHelpH260.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.pbHelpH260.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.pbHelpH260.Image = CType(resources.GetObject("pbHelpH260.Image"), System.Drawing.Image)
        Me.pbHelpH260.Location = New System.Drawing.Point(9, 255)
        Me.pbHelpH260.Name = "pbHelpH260"
    End Sub
End Class
