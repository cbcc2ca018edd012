Partial Class frmBerichtW
    Inherits System.Windows.Forms.Form

    'Hinweis: Die folgende Prozedur ist für den Windows Form-Designer erforderlich.
    'Das Bearbeiten ist mit dem Windows Form-Designer möglich.  
    'Das Bearbeiten mit dem Code-Editor ist nicht möglich.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponentPart3()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmBerichtW))
        Dim ChartArea4 As System.Windows.Forms.DataVisualization.Charting.ChartArea = New System.Windows.Forms.DataVisualization.Charting.ChartArea()
        Dim Legend4 As System.Windows.Forms.DataVisualization.Charting.Legend = New System.Windows.Forms.DataVisualization.Charting.Legend()
        Dim Series4 As System.Windows.Forms.DataVisualization.Charting.Series = New System.Windows.Forms.DataVisualization.Charting.Series()
        Dim ChartArea5 As System.Windows.Forms.DataVisualization.Charting.ChartArea = New System.Windows.Forms.DataVisualization.Charting.ChartArea()
        Dim Legend5 As System.Windows.Forms.DataVisualization.Charting.Legend = New System.Windows.Forms.DataVisualization.Charting.Legend()
        Dim Series5 As System.Windows.Forms.DataVisualization.Charting.Series = New System.Windows.Forms.DataVisualization.Charting.Series()
        Dim ChartArea2 As System.Windows.Forms.DataVisualization.Charting.ChartArea = New System.Windows.Forms.DataVisualization.Charting.ChartArea()
        Dim Legend2 As System.Windows.Forms.DataVisualization.Charting.Legend = New System.Windows.Forms.DataVisualization.Charting.Legend()
        Dim Series2 As System.Windows.Forms.DataVisualization.Charting.Series = New System.Windows.Forms.DataVisualization.Charting.Series()
        Dim ChartArea3 As System.Windows.Forms.DataVisualization.Charting.ChartArea = New System.Windows.Forms.DataVisualization.Charting.ChartArea()
        Dim Legend3 As System.Windows.Forms.DataVisualization.Charting.Legend = New System.Windows.Forms.DataVisualization.Charting.Legend()
        Dim Series3 As System.Windows.Forms.DataVisualization.Charting.Series = New System.Windows.Forms.DataVisualization.Charting.Series()
        PictureBox20.Location = New System.Drawing.Point(9, 110)
        PictureBox20.Name = "PictureBox20"
        PictureBox20.Size = New System.Drawing.Size(22, 18)
        PictureBox20.TabIndex = 58
        PictureBox20.TabStop = False
        '
        'cbCoVergaerung
        '
        cbCoVergaerung.AutoSize = True
        cbCoVergaerung.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        cbCoVergaerung.Location = New System.Drawing.Point(21, 82)
        cbCoVergaerung.Name = "cbCoVergaerung"
        cbCoVergaerung.Size = New System.Drawing.Size(259, 19)
        cbCoVergaerung.TabIndex = 9
        cbCoVergaerung.Text = "Co-Vergärung  (z.B. durch Substratzugabe)"
        cbCoVergaerung.UseVisualStyleBackColor = True
        '
        'cbStromFossilJaNein
        '
        cbStromFossilJaNein.AutoSize = True
        cbStromFossilJaNein.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        cbStromFossilJaNein.Location = New System.Drawing.Point(21, 64)
        cbStromFossilJaNein.Name = "cbStromFossilJaNein"
        cbStromFossilJaNein.Size = New System.Drawing.Size(302, 19)
        cbStromFossilJaNein.TabIndex = 3
        cbStromFossilJaNein.Text = "Stromerzeugung durch Einsatz fossiler Brennstoffe"
        cbStromFossilJaNein.UseVisualStyleBackColor = True
        '
        'Label74
        '
        Label74.AutoSize = True
        Label74.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Label74.Location = New System.Drawing.Point(79, 44)
        Label74.Name = "Label74"
        Label74.Size = New System.Drawing.Size(325, 15)
        Label74.TabIndex = 12
        Label74.Text = "Faktor zur Heizwertberechnung:   Erdgas: 8,6-11,4 kWh/m³"
        '
        'tbEH3GasHeizwertFaktor
        '
        tbEH3GasHeizwertFaktor.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        tbEH3GasHeizwertFaktor.Location = New System.Drawing.Point(21, 42)
        tbEH3GasHeizwertFaktor.Name = "tbEH3GasHeizwertFaktor"
        tbEH3GasHeizwertFaktor.Size = New System.Drawing.Size(55, 20)
        tbEH3GasHeizwertFaktor.TabIndex = 11
        tbEH3GasHeizwertFaktor.Text = "11"
        ToolTip1.SetToolTip(tbEH3GasHeizwertFaktor, "Der ermittelte Wert aus den Monatsberichten " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "wird mit diesem Faktor berechnet und im EH-Bogen 3.2 angezeigt.")
        '
        'Label73
        '
        Label73.AutoSize = True
        Label73.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Label73.Location = New System.Drawing.Point(33, 110)
        Label73.Name = "Label73"
        Label73.Size = New System.Drawing.Size(548, 91)
        Label73.TabIndex = 10
        Label73.Text = resources.GetString("Label73.Text")
        '
        'Label72
        '
        Label72.AutoSize = True
        Label72.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Label72.Location = New System.Drawing.Point(79, 23)
        Label72.Name = "Label72"
        Label72.Size = New System.Drawing.Size(333, 15)
        Label72.TabIndex = 8
        Label72.Text = "Faktor zur Heizwertberechnung:   Diesel/Heizöl 11,8 kWh/kg"
        '
        'tbEH3ÖlHeizwertFaktor
        '
        tbEH3ÖlHeizwertFaktor.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        tbEH3ÖlHeizwertFaktor.Location = New System.Drawing.Point(21, 21)
        tbEH3ÖlHeizwertFaktor.Name = "tbEH3ÖlHeizwertFaktor"
        tbEH3ÖlHeizwertFaktor.Size = New System.Drawing.Size(55, 20)
        tbEH3ÖlHeizwertFaktor.TabIndex = 7
        tbEH3ÖlHeizwertFaktor.Text = "11,8"
        ToolTip1.SetToolTip(tbEH3ÖlHeizwertFaktor, "Der ermittelte Wert aus den Monatsberichten " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "wird mit diesem Faktor berechnet und im EH-Bogen 3.2 angezeigt.")
        '
        'CheckBox9
        '
        CheckBox9.AutoSize = True
        CheckBox9.Checked = True
        CheckBox9.CheckState = System.Windows.Forms.CheckState.Checked
        CheckBox9.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        CheckBox9.ForeColor = System.Drawing.SystemColors.MenuText
        CheckBox9.Location = New System.Drawing.Point(24, 44)
        CheckBox9.Name = "CheckBox9"
        CheckBox9.Size = New System.Drawing.Size(174, 17)
        CheckBox9.TabIndex = 5
        CheckBox9.Text = "Nur 24h Messwerte verwenden"
        CheckBox9.UseVisualStyleBackColor = True
        '
        'GroupBox8
        '
        GroupBox8.Controls.Add(RadioButton8)
        GroupBox8.Controls.Add(RadioButton7)
        GroupBox8.Controls.Add(RadioButton6)
        GroupBox8.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        GroupBox8.ForeColor = System.Drawing.SystemColors.ControlText
        GroupBox8.Location = New System.Drawing.Point(12, 91)
        GroupBox8.Name = "GroupBox8"
        GroupBox8.Size = New System.Drawing.Size(414, 82)
        GroupBox8.TabIndex = 1
        GroupBox8.TabStop = False
        GroupBox8.Text = "Einstellungen für Nges (TN) Ablauf"
        '
        'RadioButton8
        '
        RadioButton8.AutoSize = True
        RadioButton8.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        RadioButton8.Location = New System.Drawing.Point(16, 59)
        RadioButton8.Name = "RadioButton8"
        RadioButton8.Size = New System.Drawing.Size(92, 19)
        RadioButton8.TabIndex = 2
        RadioButton8.Text = "Nges anorg."
        RadioButton8.UseVisualStyleBackColor = True
        '
        'RadioButton7
        '
        RadioButton7.AutoSize = True
        RadioButton7.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        RadioButton7.Location = New System.Drawing.Point(16, 40)
        RadioButton7.Name = "RadioButton7"
        RadioButton7.Size = New System.Drawing.Size(191, 19)
        RadioButton7.TabIndex = 1
        RadioButton7.Text = "Nges = Nanorg. + 2mg/l  Norg."
        RadioButton7.UseVisualStyleBackColor = True
        '
        'RadioButton6
        '
        RadioButton6.AutoSize = True
        RadioButton6.Checked = True
        RadioButton6.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        RadioButton6.Location = New System.Drawing.Point(16, 22)
        RadioButton6.Name = "RadioButton6"
        RadioButton6.Size = New System.Drawing.Size(265, 19)
        RadioButton6.TabIndex = 0
        RadioButton6.TabStop = True
        RadioButton6.Text = "Nges (TN) Direktmessung (Norg. + Nanorg.)"
        RadioButton6.UseVisualStyleBackColor = True
        '
        'GBLV
        '
        GBLV.BackColor = System.Drawing.Color.WhiteSmoke
        GBLV.Controls.Add(GroupBox14)
        GBLV.Controls.Add(cbLV2013)
        GBLV.Controls.Add(GroupBox13)
        GBLV.Controls.Add(CheckBox12)
        GBLV.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        GBLV.ForeColor = System.Drawing.Color.Blue
        GBLV.Location = New System.Drawing.Point(208, 72)
        GBLV.Name = "GBLV"
        GBLV.Size = New System.Drawing.Size(722, 338)
        GBLV.TabIndex = 62
        GBLV.TabStop = False
        GBLV.Text = "Einstellungen Leistungsvergleich"
        GBLV.Visible = False
        '
        'GroupBox14
        '
        GroupBox14.BackColor = System.Drawing.Color.WhiteSmoke
        GroupBox14.Controls.Add(cbDiesenFWwertVerwendenFWTrWa2)
        GroupBox14.Controls.Add(cbDiesenFWwertVerwendenFWGM2)
        GroupBox14.Controls.Add(cbDiesenFWwertVerwendenFW2)
        GroupBox14.Controls.Add(Label91)
        GroupBox14.Controls.Add(cbZeitraumHBelastung)
        GroupBox14.Controls.Add(Label75)
        GroupBox14.Controls.Add(Label29)
        GroupBox14.Controls.Add(DTP_Nvon)
        GroupBox14.Controls.Add(DTP_Nbis)
        GroupBox14.Controls.Add(Label27)
        GroupBox14.Controls.Add(Button20)
        GroupBox14.Controls.Add(Label32)
        GroupBox14.Controls.Add(Label33)
        GroupBox14.Controls.Add(Button19)
        GroupBox14.Controls.Add(Label34)
        GroupBox14.Controls.Add(DTP_Hvon)
        GroupBox14.Controls.Add(DTP_Hbis)
        GroupBox14.Controls.Add(Label93)
        GroupBox14.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        GroupBox14.Location = New System.Drawing.Point(36, 25)
        GroupBox14.Name = "GroupBox14"
        GroupBox14.Size = New System.Drawing.Size(315, 281)
        GroupBox14.TabIndex = 17
        GroupBox14.TabStop = False
        GroupBox14.Text = "Auswertungszeitraum"
        '
        'cbDiesenFWwertVerwendenFWTrWa2
        '
        cbDiesenFWwertVerwendenFWTrWa2.AutoSize = True
        cbDiesenFWwertVerwendenFWTrWa2.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        cbDiesenFWwertVerwendenFWTrWa2.ForeColor = System.Drawing.Color.Black
        cbDiesenFWwertVerwendenFWTrWa2.Location = New System.Drawing.Point(14, 240)
        cbDiesenFWwertVerwendenFWTrWa2.Name = "cbDiesenFWwertVerwendenFWTrWa2"
        cbDiesenFWwertVerwendenFWTrWa2.Size = New System.Drawing.Size(282, 19)
        cbDiesenFWwertVerwendenFWTrWa2.TabIndex = 73
        cbDiesenFWwertVerwendenFWTrWa2.Text = "FW-Bericht (aus Trinkw.-Verbrauch) verwenden"
        ToolTip1.SetToolTip(cbDiesenFWwertVerwendenFWTrWa2, "Fremdwasserbericht über den" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Trinkwasserverbrauch")
        cbDiesenFWwertVerwendenFWTrWa2.UseVisualStyleBackColor = True
        '
        'cbDiesenFWwertVerwendenFWGM2
        '
        cbDiesenFWwertVerwendenFWGM2.AutoSize = True
        cbDiesenFWwertVerwendenFWGM2.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        cbDiesenFWwertVerwendenFWGM2.ForeColor = System.Drawing.Color.Black
        cbDiesenFWwertVerwendenFWGM2.Location = New System.Drawing.Point(14, 223)
        cbDiesenFWwertVerwendenFWGM2.Name = "cbDiesenFWwertVerwendenFWGM2"
        cbDiesenFWwertVerwendenFWGM2.Size = New System.Drawing.Size(180, 19)
        cbDiesenFWwertVerwendenFWGM2.TabIndex = 72
        cbDiesenFWwertVerwendenFWGM2.Text = "FW-Bericht (GM) verwenden"
        ToolTip1.SetToolTip(cbDiesenFWwertVerwendenFWGM2, "Fremdwasserbericht über" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "'Gleitendes Minimum'" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Hinweis: Die Jahresschmut" &
                    "zwassermenge über das GM ist nur korrekt, " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "wenn ein ganzes Jahr (1.1. bis 31.12.) ausgewertet wird. " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10))
        cbDiesenFWwertVerwendenFWGM2.UseVisualStyleBackColor = True
        '
        'cbDiesenFWwertVerwendenFW2
        '
        cbDiesenFWwertVerwendenFW2.AutoSize = True
        cbDiesenFWwertVerwendenFW2.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        cbDiesenFWwertVerwendenFW2.ForeColor = System.Drawing.Color.Black
        cbDiesenFWwertVerwendenFW2.Location = New System.Drawing.Point(14, 206)
        cbDiesenFWwertVerwendenFW2.Name = "cbDiesenFWwertVerwendenFW2"
        cbDiesenFWwertVerwendenFW2.Size = New System.Drawing.Size(288, 19)
        cbDiesenFWwertVerwendenFW2.TabIndex = 71
        cbDiesenFWwertVerwendenFW2.Text = "FW-Bericht (geringster Nachtzufluss) verwenden"
        ToolTip1.SetToolTip(cbDiesenFWwertVerwendenFW2, "Fremdwasserbericht über den" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "geringsten Nachtzufluss")
        cbDiesenFWwertVerwendenFW2.UseVisualStyleBackColor = True
        '
        'Label91
        '
        Label91.AutoSize = True
        Label91.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Label91.ForeColor = System.Drawing.SystemColors.WindowText
        Label91.Location = New System.Drawing.Point(14, 49)
        Label91.Name = "Label91"
        Label91.Size = New System.Drawing.Size(69, 15)
        Label91.TabIndex = 69
        Label91.Text = "H-Zeitraum"
        '
        'cbZeitraumHBelastung
        '
        cbZeitraumHBelastung.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        cbZeitraumHBelastung.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        cbZeitraumHBelastung.FormattingEnabled = True
        cbZeitraumHBelastung.Location = New System.Drawing.Point(88, 45)
        cbZeitraumHBelastung.Name = "cbZeitraumHBelastung"
        cbZeitraumHBelastung.Size = New System.Drawing.Size(179, 23)
        cbZeitraumHBelastung.TabIndex = 68
        '
        'Label75
        '
        Label75.AutoSize = True
        Label75.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Label75.ForeColor = System.Drawing.SystemColors.WindowText
        Label75.Location = New System.Drawing.Point(169, 143)
        Label75.Name = "Label75"
        Label75.Size = New System.Drawing.Size(32, 15)
        Label75.TabIndex = 14
        Label75.Text = "oder"
        '
        'Label29
        '
        Label29.AutoSize = True
        Label29.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Label29.ForeColor = System.Drawing.SystemColors.WindowText
        Label29.Location = New System.Drawing.Point(14, 143)
        Label29.Name = "Label29"
        Label29.Size = New System.Drawing.Size(69, 15)
        Label29.TabIndex = 6
        Label29.Text = "N-Zeitraum"
        '
        'DTP_Nvon
        '
        DTP_Nvon.CustomFormat = "dd.MM.yyyy"
        DTP_Nvon.Enabled = False
        DTP_Nvon.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DTP_Nvon.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        DTP_Nvon.Location = New System.Drawing.Point(21, 170)
        DTP_Nvon.Name = "DTP_Nvon"
        DTP_Nvon.Size = New System.Drawing.Size(107, 21)
        DTP_Nvon.TabIndex = 3
        '
        'DTP_Nbis
        '
        DTP_Nbis.CustomFormat = "dd.MM.yyyy"
        DTP_Nbis.Enabled = False
        DTP_Nbis.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DTP_Nbis.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        DTP_Nbis.Location = New System.Drawing.Point(164, 170)
        DTP_Nbis.Name = "DTP_Nbis"
        DTP_Nbis.Size = New System.Drawing.Size(107, 21)
        DTP_Nbis.TabIndex = 4
        '
        'Label27
        '
        Label27.AutoSize = True
        Label27.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Label27.ForeColor = System.Drawing.Color.Green
        Label27.Location = New System.Drawing.Point(15, 120)
        Label27.Name = "Label27"
        Label27.Size = New System.Drawing.Size(259, 15)
        Label27.TabIndex = 5
        Label27.Text = "Auswertungszeitraum für die N-Belastung vom"
        '
        'Button20
        '
        Button20.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Button20.ForeColor = System.Drawing.SystemColors.WindowText
        Button20.Location = New System.Drawing.Point(205, 139)
        Button20.Name = "Button20"
        Button20.Size = New System.Drawing.Size(66, 25)
        Button20.TabIndex = 13
        Button20.Text = "Jahr"
        Button20.UseVisualStyleBackColor = True
        '
        'Label32
        '
        Label32.AutoSize = True
        Label32.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Label32.ForeColor = System.Drawing.SystemColors.WindowText
        Label32.Location = New System.Drawing.Point(131, 172)
        Label32.Name = "Label32"
        Label32.Size = New System.Drawing.Size(23, 15)
        Label32.TabIndex = 7
        Label32.Text = "bis"
        '
        'Label33
        '
        Label33.AutoSize = True
        Label33.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Label33.ForeColor = System.Drawing.SystemColors.WindowText
        Label33.Location = New System.Drawing.Point(129, 79)
        Label33.Name = "Label33"
        Label33.Size = New System.Drawing.Size(23, 15)
        Label33.TabIndex = 12
        Label33.Text = "bis"
        '
        'Button19
        '
        Button19.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Button19.ForeColor = System.Drawing.SystemColors.WindowText
        Button19.Location = New System.Drawing.Point(87, 139)
        Button19.Name = "Button19"
        Button19.Size = New System.Drawing.Size(79, 25)
        Button19.TabIndex = 8
        Button19.Text = "1.5. -  31.10."
        Button19.UseVisualStyleBackColor = True
        '
        'Label34
        '
        Label34.AutoSize = True
        Label34.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Label34.ForeColor = System.Drawing.SystemColors.WindowText
        Label34.Location = New System.Drawing.Point(11, 27)
        Label34.Name = "Label34"
        Label34.Size = New System.Drawing.Size(136, 15)
        Label34.TabIndex = 11
        Label34.Text = "Hydraulische Belastung"
        '
        'DTP_Hvon
        '
        DTP_Hvon.CustomFormat = "dd.MM.yyyy"
        DTP_Hvon.Enabled = False
        DTP_Hvon.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DTP_Hvon.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        DTP_Hvon.Location = New System.Drawing.Point(19, 76)
        DTP_Hvon.Name = "DTP_Hvon"
        DTP_Hvon.Size = New System.Drawing.Size(107, 21)
        DTP_Hvon.TabIndex = 9
        '
        'DTP_Hbis
        '
        DTP_Hbis.CustomFormat = "dd.MM.yyyy"
        DTP_Hbis.Enabled = False
        DTP_Hbis.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DTP_Hbis.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        DTP_Hbis.Location = New System.Drawing.Point(162, 76)
        DTP_Hbis.Name = "DTP_Hbis"
        DTP_Hbis.Size = New System.Drawing.Size(107, 21)
        DTP_Hbis.TabIndex = 10
        '
        'Label93
        '
        Label93.AutoSize = True
        Label93.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Label93.ForeColor = System.Drawing.Color.Gray
        Label93.Location = New System.Drawing.Point(4, 97)
        Label93.Name = "Label93"
        Label93.Size = New System.Drawing.Size(308, 15)
        Label93.TabIndex = 70
        Label93.Text = "___________________________________________"
        '
        'cbLV2013
        '
        cbLV2013.AutoSize = True
        cbLV2013.Checked = True
        cbLV2013.CheckState = System.Windows.Forms.CheckState.Checked
        cbLV2013.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        cbLV2013.ForeColor = System.Drawing.Color.Black
        cbLV2013.Location = New System.Drawing.Point(393, 215)
        cbLV2013.Name = "cbLV2013"
        cbLV2013.Size = New System.Drawing.Size(293, 19)
        cbLV2013.TabIndex = 16
        cbLV2013.Text = "Leistungsvergleich -  Version ab 2013 verwenden"
        cbLV2013.UseVisualStyleBackColor = True
        cbLV2013.Visible = False
        '
        'GroupBox13
        '
        GroupBox13.Controls.Add(cbRohabwasserInZulBiologie)
        GroupBox13.Controls.Add(txZulaufBiologieFaktor)
        GroupBox13.Controls.Add(Label50)
        GroupBox13.Controls.Add(Label49)
        GroupBox13.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        GroupBox13.Location = New System.Drawing.Point(357, 26)
        GroupBox13.Name = "GroupBox13"
        GroupBox13.Size = New System.Drawing.Size(324, 168)
        GroupBox13.TabIndex = 15
        GroupBox13.TabStop = False
        GroupBox13.Text = "'Zulauf Biologie' Messwerte ermitteln"
        '
        'cbRohabwasserInZulBiologie
        '
        cbRohabwasserInZulBiologie.AutoSize = True
        cbRohabwasserInZulBiologie.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        cbRohabwasserInZulBiologie.ForeColor = System.Drawing.Color.Black
        cbRohabwasserInZulBiologie.Location = New System.Drawing.Point(36, 106)
        cbRohabwasserInZulBiologie.Name = "cbRohabwasserInZulBiologie"
        cbRohabwasserInZulBiologie.Size = New System.Drawing.Size(228, 34)
        cbRohabwasserInZulBiologie.TabIndex = 17
        cbRohabwasserInZulBiologie.Text = "Zulaufwerte (Rohabwasser) in " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "'Zulauf Biologie' umrechnen (Zeile e)"
        cbRohabwasserInZulBiologie.UseVisualStyleBackColor = True
        '
        'txZulaufBiologieFaktor
        '
        txZulaufBiologieFaktor.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        txZulaufBiologieFaktor.Location = New System.Drawing.Point(178, 140)
        txZulaufBiologieFaktor.Name = "txZulaufBiologieFaktor"
        txZulaufBiologieFaktor.Size = New System.Drawing.Size(43, 21)
        txZulaufBiologieFaktor.TabIndex = 16
        txZulaufBiologieFaktor.Text = "1,5"
        '
        'Label50
        '
        Label50.AutoSize = True
        Label50.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Label50.ForeColor = System.Drawing.SystemColors.WindowText
        Label50.Location = New System.Drawing.Point(52, 142)
        Label50.Name = "Label50"
        Label50.Size = New System.Drawing.Size(128, 15)
        Label50.TabIndex = 15
        Label50.Text = "Umrechnungsfaktor = "
        '
        'Label49
        '
        Label49.AutoSize = True
        Label49.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Label49.ForeColor = System.Drawing.SystemColors.WindowText
        Label49.Location = New System.Drawing.Point(14, 20)
        Label49.Name = "Label49"
        Label49.Size = New System.Drawing.Size(274, 75)
        Label49.TabIndex = 12
        Label49.Text = resources.GetString("Label49.Text")
        '
        'CheckBox12
        '
        CheckBox12.AutoSize = True
        CheckBox12.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        CheckBox12.ForeColor = System.Drawing.SystemColors.WindowText
        CheckBox12.Location = New System.Drawing.Point(388, 240)
        CheckBox12.Name = "CheckBox12"
        CheckBox12.Size = New System.Drawing.Size(321, 17)
        CheckBox12.TabIndex = 2
        CheckBox12.Text = "Für Anlagen < 5000 EW - Mittelwert aller TW-Tage verwenden"
        CheckBox12.UseVisualStyleBackColor = True
        '
        'SplitConWeitere
        '
        SplitConWeitere.Location = New System.Drawing.Point(105, 137)
        SplitConWeitere.Name = "SplitConWeitere"
        SplitConWeitere.Orientation = System.Windows.Forms.Orientation.Horizontal
        '
        'SplitConWeitere.Panel1
        '
        SplitConWeitere.Panel1.Controls.Add(PictureBox2)
        SplitConWeitere.Panel1.Controls.Add(PictureBox26)
        SplitConWeitere.Panel1.Controls.Add(GroupBox21)
        SplitConWeitere.Panel1.Controls.Add(Label28)
        SplitConWeitere.Panel1.Controls.Add(GridWeitere)
        '
        'SplitConWeitere.Panel2
        '
        SplitConWeitere.Panel2.Controls.Add(Chart1)
        SplitConWeitere.Size = New System.Drawing.Size(706, 377)
        SplitConWeitere.SplitterDistance = 249
        SplitConWeitere.SplitterWidth = 6
        SplitConWeitere.TabIndex = 61
        '
        'PictureBox2
        '
        PictureBox2.Image = CType(resources.GetObject("PictureBox2.Image"), System.Drawing.Image)
        PictureBox2.Location = New System.Drawing.Point(17, 13)
        PictureBox2.Name = "PictureBox2"
        PictureBox2.Size = New System.Drawing.Size(29, 26)
        PictureBox2.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        PictureBox2.TabIndex = 57
        PictureBox2.TabStop = False
        '
        'PictureBox26
        '
        PictureBox26.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        PictureBox26.Image = CType(resources.GetObject("PictureBox26.Image"), System.Drawing.Image)
        PictureBox26.Location = New System.Drawing.Point(9, 217)
        PictureBox26.Name = "PictureBox26"
        PictureBox26.Size = New System.Drawing.Size(29, 26)
        PictureBox26.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        PictureBox26.TabIndex = 76
        PictureBox26.TabStop = False
        ToolTip1.SetToolTip(PictureBox26, resources.GetString("PictureBox26.ToolTip"))
        '
        'GroupBox21
        '
        GroupBox21.Controls.Add(Label89)
        GroupBox21.Controls.Add(Label88)
        GroupBox21.Controls.Add(Label87)
        GroupBox21.Controls.Add(Label86)
        GroupBox21.Controls.Add(Label85)
        GroupBox21.Controls.Add(Label31)
        GroupBox21.Controls.Add(Label30)
        GroupBox21.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        GroupBox21.Location = New System.Drawing.Point(10, 49)
        GroupBox21.Name = "GroupBox21"
        GroupBox21.Size = New System.Drawing.Size(290, 167)
        GroupBox21.TabIndex = 69
        GroupBox21.TabStop = False
        GroupBox21.Text = "Ergebnisse"
        '
        'Label89
        '
        Label89.AutoSize = True
        Label89.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Label89.Location = New System.Drawing.Point(84, 133)
        Label89.Name = "Label89"
        Label89.Size = New System.Drawing.Size(201, 13)
        Label89.TabIndex = 67
        Label89.Text = "(6-9 Anlagen GK 1-4 / 3-6 Anlagen GK 5)"
        '
        'Label88
        '
        Label88.AutoSize = True
        Label88.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Label88.Location = New System.Drawing.Point(10, 112)
        Label88.Name = "Label88"
        Label88.Size = New System.Drawing.Size(26, 16)
        Label88.TabIndex = 66
        Label88.Text = "xxx"
        Label88.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label87
        '
        Label87.AutoSize = True
        Label87.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Label87.Location = New System.Drawing.Point(10, 92)
        Label87.Name = "Label87"
        Label87.Size = New System.Drawing.Size(26, 16)
        Label87.TabIndex = 65
        Label87.Text = "xxx"
        Label87.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label86
        '
        Label86.AutoSize = True
        Label86.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Label86.Location = New System.Drawing.Point(10, 132)
        Label86.Name = "Label86"
        Label86.Size = New System.Drawing.Size(26, 16)
        Label86.TabIndex = 64
        Label86.Text = "xxx"
        Label86.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label85
        '
        Label85.AutoSize = True
        Label85.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Label85.Location = New System.Drawing.Point(10, 72)
        Label85.Name = "Label85"
        Label85.Size = New System.Drawing.Size(22, 16)
        Label85.TabIndex = 63
        Label85.Text = "13"
        Label85.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label31
        '
        Label31.AutoSize = True
        Label31.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Label31.Location = New System.Drawing.Point(10, 52)
        Label31.Name = "Label31"
        Label31.Size = New System.Drawing.Size(22, 16)
        Label31.TabIndex = 62
        Label31.Text = "12"
        Label31.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label30
        '
        Label30.AutoSize = True
        Label30.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Label30.Location = New System.Drawing.Point(12, 24)
        Label30.Name = "Label30"
        Label30.Size = New System.Drawing.Size(29, 20)
        Label30.TabIndex = 61
        Label30.Text = "11"
        Label30.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label28
        '
        Label28.AutoSize = True
        Label28.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Label28.Location = New System.Drawing.Point(42, 15)
        Label28.Name = "Label28"
        Label28.Size = New System.Drawing.Size(417, 20)
        Label28.TabIndex = 59
        Label28.Text = "Fremdwasserbestimmung über gleitendes Minimum"
        '
        'GridWeitere
        '
        GridWeitere.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                Or System.Windows.Forms.AnchorStyles.Left) _
                Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        GridWeitere.CellFrameColor = System.Drawing.Color.Silver
        GridWeitere.CellHomeVisible = True
        GridWeitere.ContextMenuStrip = ContextMenuStrip1
        GridWeitere.FixedRowType = dalneVia.eFixedRowType.None
        GridWeitere.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        GridWeitere.HideSelection = dalneVia.eHighlight.None
        GridWeitere.Location = New System.Drawing.Point(310, 51)
        GridWeitere.Margin = New System.Windows.Forms.Padding(0, 1, 0, 1)
        GridWeitere.MinColWidth = 100
        GridWeitere.Name = "GridWeitere"
        GridWeitere.OptimizeColWidth = dalneVia.eOptimizeColWidth.CalcByAllCells
        GridWeitere.OptimizeRowHeight = dalneVia.eOptimizeRowHeight.None
        GridWeitere.Scrollbar = dalneVia.eScrollbar.Vertical
        GridWeitere.ScrollbarVisible = dalneVia.eScrollbarVisible.Always
        GridWeitere.SelectionType = dalneVia.eSelectionType.Single
        GridWeitere.Size = New System.Drawing.Size(391, 185)
        GridWeitere.SortMode = dalneVia.eSortMode.Single
        GridWeitere.SortVisual = dalneVia.eSortVisual.None
        GridWeitere.StringAlignHorz = dalneVia.eContentAlign.Center
        GridWeitere.StringAlignVert = dalneVia.eContentAlign.Center
        GridWeitere.TabIndex = 55
        '
        'ContextMenuStrip1
        '
        ContextMenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {ToolStripZeileKennzeichnen, ToolStripSeparator2, AuswahlLöschen, MBAuswahlKopieren, ToolStripSeparator1, MBkopieren, ExportXML, ExportCSV, ToolStripSeparator3, tsmKurveAusSpalte, tsmSpalteAusSpalte})
        ContextMenuStrip1.Name = "ContextMenuStrip1"
        ContextMenuStrip1.Size = New System.Drawing.Size(271, 198)
        ContextMenuStrip1.Text = "Kopieren"
        '
        'ToolStripZeileKennzeichnen
        '
        ToolStripZeileKennzeichnen.Image = CType(resources.GetObject("ToolStripZeileKennzeichnen.Image"), System.Drawing.Image)
        ToolStripZeileKennzeichnen.Name = "ToolStripZeileKennzeichnen"
        ToolStripZeileKennzeichnen.Size = New System.Drawing.Size(270, 22)
        ToolStripZeileKennzeichnen.Text = "Zeile kennzeichnen"
        '
        'ToolStripSeparator2
        '
        ToolStripSeparator2.Name = "ToolStripSeparator2"
        ToolStripSeparator2.Size = New System.Drawing.Size(267, 6)
        '
        'AuswahlLöschen
        '
        AuswahlLöschen.Image = CType(resources.GetObject("AuswahlLöschen.Image"), System.Drawing.Image)
        AuswahlLöschen.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        AuswahlLöschen.Name = "AuswahlLöschen"
        AuswahlLöschen.Size = New System.Drawing.Size(270, 22)
        AuswahlLöschen.Text = "Auswahl löschen"
        '
        'MBAuswahlKopieren
        '
        MBAuswahlKopieren.Image = CType(resources.GetObject("MBAuswahlKopieren.Image"), System.Drawing.Image)
        MBAuswahlKopieren.Name = "MBAuswahlKopieren"
        MBAuswahlKopieren.Size = New System.Drawing.Size(270, 22)
        MBAuswahlKopieren.Text = "Auswahl kopieren"
        '
        'ToolStripSeparator1
        '
        ToolStripSeparator1.Name = "ToolStripSeparator1"
        ToolStripSeparator1.Size = New System.Drawing.Size(267, 6)
        '
        'MBkopieren
        '
        MBkopieren.Image = CType(resources.GetObject("MBkopieren.Image"), System.Drawing.Image)
        MBkopieren.Name = "MBkopieren"
        MBkopieren.Size = New System.Drawing.Size(270, 22)
        MBkopieren.Text = "Bericht kopieren"
        '
        'ExportXML
        '
        ExportXML.Image = CType(resources.GetObject("ExportXML.Image"), System.Drawing.Image)
        ExportXML.Name = "ExportXML"
        ExportXML.Size = New System.Drawing.Size(270, 22)
        ExportXML.Text = "Bericht als XML Datei exportieren"
        '
        'ExportCSV
        '
        ExportCSV.Image = CType(resources.GetObject("ExportCSV.Image"), System.Drawing.Image)
        ExportCSV.Name = "ExportCSV"
        ExportCSV.Size = New System.Drawing.Size(270, 22)
        ExportCSV.Text = "Bericht als CSV Datei exportieren"
        '
        'ToolStripSeparator3
        '
        ToolStripSeparator3.Name = "ToolStripSeparator3"
        ToolStripSeparator3.Size = New System.Drawing.Size(267, 6)
        '
        'tsmKurveAusSpalte
        '
        tsmKurveAusSpalte.Image = CType(resources.GetObject("tsmKurveAusSpalte.Image"), System.Drawing.Image)
        tsmKurveAusSpalte.Name = "tsmKurveAusSpalte"
        tsmKurveAusSpalte.Size = New System.Drawing.Size(270, 22)
        tsmKurveAusSpalte.Text = "Kurvendiagramm aus Spalte"
        '
        'tsmSpalteAusSpalte
        '
        tsmSpalteAusSpalte.Image = CType(resources.GetObject("tsmSpalteAusSpalte.Image"), System.Drawing.Image)
        tsmSpalteAusSpalte.Name = "tsmSpalteAusSpalte"
        tsmSpalteAusSpalte.Size = New System.Drawing.Size(270, 22)
        tsmSpalteAusSpalte.Text = "Balkendiagramm aus Spalte"
        '
        'Chart1
        '
        Chart1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        ChartArea4.Name = "ChartArea1"
        Chart1.ChartAreas.Add(ChartArea4)
        Legend4.Docking = System.Windows.Forms.DataVisualization.Charting.Docking.Bottom
        Legend4.MaximumAutoSize = 80.0!
        Legend4.Name = "Legend1"
        Chart1.Legends.Add(Legend4)
        Chart1.Location = New System.Drawing.Point(0, 0)
        Chart1.Name = "Chart1"
        Series4.ChartArea = "ChartArea1"
        Series4.Legend = "Legend1"
        Series4.Name = "Series1"
        Chart1.Series.Add(Series4)
        Chart1.Size = New System.Drawing.Size(276, 121)
        Chart1.TabIndex = 0
        Chart1.Text = "Chart1"
        '
        'BtnSpeichern
        '
        BtnSpeichern.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        BtnSpeichern.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        BtnSpeichern.Image = CType(resources.GetObject("BtnSpeichern.Image"), System.Drawing.Image)
        BtnSpeichern.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        BtnSpeichern.Location = New System.Drawing.Point(32, 658)
        BtnSpeichern.Name = "BtnSpeichern"
        BtnSpeichern.Size = New System.Drawing.Size(192, 58)
        BtnSpeichern.TabIndex = 59
        BtnSpeichern.Text = "Einstellungen speichern"
        BtnSpeichern.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        BtnSpeichern.UseVisualStyleBackColor = True
        BtnSpeichern.Visible = False
        '
        'TextBox1
        '
        TextBox1.Enabled = False
        TextBox1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        TextBox1.Location = New System.Drawing.Point(1129, 132)
        TextBox1.Name = "TextBox1"
        TextBox1.Size = New System.Drawing.Size(33, 21)
        TextBox1.TabIndex = 2
        TextBox1.Text = "21"
        TextBox1.Visible = False
        '
        'Label23
        '
        Label23.AutoSize = True
        Label23.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Label23.ForeColor = System.Drawing.SystemColors.ControlText
        Label23.Location = New System.Drawing.Point(970, 140)
        Label23.Name = "Label23"
        Label23.Size = New System.Drawing.Size(129, 15)
        Label23.TabIndex = 1
        Label23.Text = "Gleitzeit in Tagen = 21"
        Label23.Visible = False
        '
        'SplitContainer4
        '
        SplitContainer4.Location = New System.Drawing.Point(32, 189)
        SplitContainer4.Name = "SplitContainer4"
        SplitContainer4.Orientation = System.Windows.Forms.Orientation.Horizontal
        '
        'SplitContainer4.Panel1
        '
        SplitContainer4.Panel1.Controls.Add(PictureBox1)
        SplitContainer4.Panel1.Controls.Add(Label20)
        SplitContainer4.Panel1.Controls.Add(GridFW)
        SplitContainer4.Panel1.Controls.Add(Label19)
        '
        'SplitContainer4.Panel2
        '
        SplitContainer4.Panel2.BackColor = System.Drawing.Color.Silver
        SplitContainer4.Panel2.Controls.Add(SplitContainer5)
        SplitContainer4.Size = New System.Drawing.Size(587, 288)
        SplitContainer4.SplitterDistance = 122
        SplitContainer4.SplitterWidth = 6
        SplitContainer4.TabIndex = 56
        SplitContainer4.Visible = False
        '
        'PictureBox1
        '
        PictureBox1.Anchor = System.Windows.Forms.AnchorStyles.Top
        PictureBox1.Image = CType(resources.GetObject("PictureBox1.Image"), System.Drawing.Image)
        PictureBox1.Location = New System.Drawing.Point(54, 9)
        PictureBox1.Name = "PictureBox1"
        PictureBox1.Size = New System.Drawing.Size(22, 18)
        PictureBox1.TabIndex = 57
        PictureBox1.TabStop = False
        '
        'Label20
        '
        Label20.Anchor = System.Windows.Forms.AnchorStyles.Top
        Label20.AutoSize = True
        Label20.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Label20.Location = New System.Drawing.Point(456, 9)
        Label20.Name = "Label20"
        Label20.Size = New System.Drawing.Size(24, 20)
        Label20.TabIndex = 56
        Label20.Text = "%"
        Label20.Visible = False
        '
        'GridFW
        '
        GridFW.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                Or System.Windows.Forms.AnchorStyles.Left) _
                Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        GridFW.CellFrameColor = System.Drawing.Color.Silver
        GridFW.CellHomeVisible = True
        GridFW.ContextMenuStrip = ContextMenuStrip1
        GridFW.FixedRowType = dalneVia.eFixedRowType.None
        GridFW.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        GridFW.HideSelection = dalneVia.eHighlight.None
        GridFW.Location = New System.Drawing.Point(2, 42)
        GridFW.Margin = New System.Windows.Forms.Padding(0, 1, 0, 1)
        GridFW.MinColWidth = 100
        GridFW.Name = "GridFW"
        GridFW.OptimizeColWidth = dalneVia.eOptimizeColWidth.CalcByAllCells
        GridFW.OptimizeRowHeight = dalneVia.eOptimizeRowHeight.None
        GridFW.Rows.AddRange(New Object() {GridRow5, GridRow6})
        GridFW.Scrollbar = dalneVia.eScrollbar.Vertical
        GridFW.ScrollbarVisible = dalneVia.eScrollbarVisible.Always
        GridFW.SelectionType = dalneVia.eSelectionType.Single
        GridFW.Size = New System.Drawing.Size(581, 77)
        GridFW.SortMode = dalneVia.eSortMode.Single
        GridFW.SortVisual = dalneVia.eSortVisual.None
        GridFW.StringAlignHorz = dalneVia.eContentAlign.Center
        GridFW.StringAlignVert = dalneVia.eContentAlign.Center
        GridFW.TabIndex = 55
        '
        'GridRow5
        '
        GridRow5.CellGradientRowMode = False
        GridRow5.Name = "GridRow5"
        '
        'GridRow6
        '
        GridRow6.CellGradientRowMode = False
        GridRow6.Name = "GridRow6"
        '
        'Label19
        '
        Label19.Anchor = System.Windows.Forms.AnchorStyles.Top
        Label19.AutoSize = True
        Label19.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Label19.Location = New System.Drawing.Point(78, 9)
        Label19.Name = "Label19"
        Label19.Size = New System.Drawing.Size(351, 20)
        Label19.TabIndex = 0
        Label19.Text = "Fremdwasseranteil 2013 im Jahresmittel = "
        '
        'SplitContainer5
        '
        SplitContainer5.Dock = System.Windows.Forms.DockStyle.Fill
        SplitContainer5.Location = New System.Drawing.Point(0, 0)
        SplitContainer5.Name = "SplitContainer5"
        '
        'SplitContainer5.Panel1
        '
        SplitContainer5.Panel1.Controls.Add(Button22)
        SplitContainer5.Panel1.Controls.Add(Button21)
        SplitContainer5.Panel1.Controls.Add(btnTYP)
        SplitContainer5.Panel1.Controls.Add(Chart5)
        SplitContainer5.Panel1.Controls.Add(Chart4)
        SplitContainer5.Panel1.Controls.Add(Chart2)
        '
        'SplitContainer5.Panel2
        '
        SplitContainer5.Panel2.Controls.Add(Chart3)
        SplitContainer5.Size = New System.Drawing.Size(587, 160)
        SplitContainer5.SplitterDistance = 441
        SplitContainer5.SplitterWidth = 6
        SplitContainer5.TabIndex = 65
        '
        'Button22
        '
        Button22.Location = New System.Drawing.Point(2, 53)
        Button22.Name = "Button22"
        Button22.Size = New System.Drawing.Size(16, 19)
        Button22.TabIndex = 67
        Button22.Text = "2"
        Button22.UseVisualStyleBackColor = True
        '
        'Button21
        '
        Button21.Location = New System.Drawing.Point(2, 34)
        Button21.Name = "Button21"
        Button21.Size = New System.Drawing.Size(16, 19)
        Button21.TabIndex = 66
        Button21.Text = "1"
        Button21.UseVisualStyleBackColor = True
        '
        'btnTYP
        '
        btnTYP.Image = CType(resources.GetObject("btnTYP.Image"), System.Drawing.Image)
        btnTYP.Location = New System.Drawing.Point(2, 1)
        btnTYP.Name = "btnTYP"
        btnTYP.Size = New System.Drawing.Size(32, 32)
        btnTYP.TabIndex = 64
        btnTYP.UseVisualStyleBackColor = True
        '
        'Chart5
        '
        ChartArea5.Name = "ChartArea1"
        Chart5.ChartAreas.Add(ChartArea5)
        Legend5.Name = "Legend1"
        Chart5.Legends.Add(Legend5)
        Chart5.Location = New System.Drawing.Point(56, 34)
        Chart5.Name = "Chart5"
        Series5.ChartArea = "ChartArea1"
        Series5.Legend = "Legend1"
        Series5.Name = "Series1"
        Chart5.Series.Add(Series5)
        Chart5.Size = New System.Drawing.Size(229, 53)
        Chart5.TabIndex = 65
        Chart5.Text = "Chart5"
        '
        'Chart4
        '
        Chart4.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom), System.Windows.Forms.AnchorStyles)
        ChartArea2.Name = "ChartArea1"
        Chart4.ChartAreas.Add(ChartArea2)
        Legend2.Name = "Legend1"
        Chart4.Legends.Add(Legend2)
        Chart4.Location = New System.Drawing.Point(60, 1)
        Chart4.Name = "Chart4"
        Series2.ChartArea = "ChartArea1"
        Series2.Legend = "Legend1"
        Series2.Name = "Series1"
        Chart4.Series.Add(Series2)
        Chart4.Size = New System.Drawing.Size(162, 158)
        Chart4.TabIndex = 2
        Chart4.Text = "Chart4"
        Chart4.Visible = False
        '
        'Chart2
        '
        Chart2.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom), System.Windows.Forms.AnchorStyles)
        ChartArea3.Name = "ChartArea1"
        Chart2.ChartAreas.Add(ChartArea3)
        Legend3.Name = "Legend1"
        Chart2.Legends.Add(Legend3)
        Chart2.Location = New System.Drawing.Point(221, 0)
        Chart2.Name = "Chart2"
        Series3.ChartArea = "ChartArea1"
        Series3.Legend = "Legend1"
        Series3.Name = "Series1"
        Chart2.Series.Add(Series3)
        Chart2.Size = New System.Drawing.Size(162, 158)
        Chart2.TabIndex = 1
        Chart2.Text = "Chart2"
        Chart2.Visible = False
    End Sub

End Class
