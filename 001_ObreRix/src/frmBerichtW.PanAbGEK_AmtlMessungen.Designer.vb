Partial Class frmBerichtW
    Inherits System.Windows.Forms.Form

    'HINWEIS: Die folgende Prozedur ist für den Windows Form-Designer erforderlich.
    'Das Bearbeiten ist mit dem Windows Form-Designer möglich.  
    'Das Bearbeiten mit dem Code-Editor ist nicht möglich.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponentPart5()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmBerichtW))
        '
        'Button44
        '
        Me.Button44.Location = New System.Drawing.Point(436, 37)
        Me.Button44.Name = "Button44"
        Me.Button44.Size = New System.Drawing.Size(38, 25)
        Me.Button44.TabIndex = 62
        Me.Button44.Text = "Q1"
        Me.ToolTip1.SetToolTip(Me.Button44, "Quartal 1")
        Me.Button44.UseVisualStyleBackColor = True
        '
        'Button45
        '
        Me.Button45.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button45.Location = New System.Drawing.Point(469, 37)
        Me.Button45.Name = "Button45"
        Me.Button45.Size = New System.Drawing.Size(38, 25)
        Me.Button45.TabIndex = 63
        Me.Button45.Text = "Q2"
        Me.ToolTip1.SetToolTip(Me.Button45, "Quartal 2")
        Me.Button45.UseVisualStyleBackColor = True
        '
        'Button46
        '
        Me.Button46.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button46.Location = New System.Drawing.Point(533, 37)
        Me.Button46.Name = "Button46"
        Me.Button46.Size = New System.Drawing.Size(38, 25)
        Me.Button46.TabIndex = 65
        Me.Button46.Text = "Q4"
        Me.ToolTip1.SetToolTip(Me.Button46, "Quartal 4")
        Me.Button46.UseVisualStyleBackColor = True
        '
        'Button47
        '
        Me.Button47.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button47.Location = New System.Drawing.Point(501, 37)
        Me.Button47.Name = "Button47"
        Me.Button47.Size = New System.Drawing.Size(38, 25)
        Me.Button47.TabIndex = 64
        Me.Button47.Text = "Q3"
        Me.ToolTip1.SetToolTip(Me.Button47, "Quartal 3")
        Me.Button47.UseVisualStyleBackColor = True
        '
        'lbEPMinWert
        '
        Me.lbEPMinWert.AutoSize = True
        Me.lbEPMinWert.BackColor = System.Drawing.Color.White
        Me.lbEPMinWert.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbEPMinWert.Location = New System.Drawing.Point(657, 52)
        Me.lbEPMinWert.Name = "lbEPMinWert"
        Me.lbEPMinWert.Size = New System.Drawing.Size(63, 15)
        Me.lbEPMinWert.TabIndex = 72
        Me.lbEPMinWert.Text = "Min-Wert: "
        '
        'Label111
        '
        Me.Label111.BackColor = System.Drawing.Color.White
        Me.Label111.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label111.Location = New System.Drawing.Point(650, 51)
        Me.Label111.Name = "Label111"
        Me.Label111.Size = New System.Drawing.Size(305, 79)
        Me.Label111.TabIndex = 77
        '
        'GridEinzParameter
        '
        Me.GridEinzParameter.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GridEinzParameter.AutoScroll = True
        Me.GridEinzParameter.BackColorRowAlternate = System.Drawing.Color.White
        Me.GridEinzParameter.CellFrameColor = System.Drawing.Color.Silver
        Me.GridEinzParameter.CellHomeVisible = True
        Me.GridEinzParameter.ContextMenuStrip = Me.ContextMenuStrip1
        Me.GridEinzParameter.FixedRowType = dalneVia.eFixedRowType.None
        Me.GridEinzParameter.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GridEinzParameter.ForeColorRowAlternate = System.Drawing.Color.Black
        Me.GridEinzParameter.HideSelection = dalneVia.eHighlight.Always
        Me.GridEinzParameter.Location = New System.Drawing.Point(6, 135)
        Me.GridEinzParameter.Margin = New System.Windows.Forms.Padding(0, 1, 0, 1)
        Me.GridEinzParameter.MinColWidth = 100
        Me.GridEinzParameter.MinRowHeight = 25
        Me.GridEinzParameter.Name = "GridEinzParameter"
        Me.GridEinzParameter.OptimizeColWidth = dalneVia.eOptimizeColWidth.CalcByClientCells
        Me.GridEinzParameter.OptimizeRowHeight = dalneVia.eOptimizeRowHeight.None
        Me.GridEinzParameter.Scrollbar = dalneVia.eScrollbar.Both
        Me.GridEinzParameter.ScrollbarVisible = dalneVia.eScrollbarVisible.Required
        Me.GridEinzParameter.Size = New System.Drawing.Size(1119, 236)
        Me.GridEinzParameter.SortMode = dalneVia.eSortMode.None
        Me.GridEinzParameter.SortVisual = dalneVia.eSortVisual.None
        Me.GridEinzParameter.StringAlignHorz = dalneVia.eContentAlign.Center
        Me.GridEinzParameter.StringAlignVert = dalneVia.eContentAlign.Center
        Me.GridEinzParameter.TabIndex = 70
        '
        'PanAbGEK
        '
        Me.PanAbGEK.BackColor = System.Drawing.Color.WhiteSmoke
        Me.PanAbGEK.Controls.Add(Me.GridAbGEK)
        Me.PanAbGEK.Controls.Add(Me.lbBetreiber)
        Me.PanAbGEK.Controls.Add(Me.lbAusbaugr)
        Me.PanAbGEK.Controls.Add(Me.PictureBox18)
        Me.PanAbGEK.Controls.Add(Me.Label55)
        Me.PanAbGEK.Controls.Add(Me.lbKlaranlage)
        Me.PanAbGEK.Controls.Add(Me.Label59)
        Me.PanAbGEK.Location = New System.Drawing.Point(61, 302)
        Me.PanAbGEK.Name = "PanAbGEK"
        Me.PanAbGEK.Size = New System.Drawing.Size(628, 321)
        Me.PanAbGEK.TabIndex = 67
        Me.PanAbGEK.Visible = False
        '
        'GridAbGEK
        '
        Me.GridAbGEK.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GridAbGEK.AutoScroll = True
        Me.GridAbGEK.BackColorHover = System.Drawing.Color.White
        Me.GridAbGEK.BackColorRowAlternate = System.Drawing.Color.White
        Me.GridAbGEK.CellFrameColor = System.Drawing.Color.Silver
        Me.GridAbGEK.CellHomeVisible = True
        Me.GridAbGEK.ContextMenuStrip = Me.ContextMenuStrip1
        Me.GridAbGEK.FixedRowType = dalneVia.eFixedRowType.None
        Me.GridAbGEK.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GridAbGEK.ForeColorRowAlternate = System.Drawing.Color.Black
        Me.GridAbGEK.HideSelection = dalneVia.eHighlight.Always
        Me.GridAbGEK.Location = New System.Drawing.Point(5, 92)
        Me.GridAbGEK.Margin = New System.Windows.Forms.Padding(0, 1, 0, 1)
        Me.GridAbGEK.MinColWidth = 100
        Me.GridAbGEK.MinRowHeight = 30
        Me.GridAbGEK.Name = "GridAbGEK"
        Me.GridAbGEK.OptimizeColWidth = dalneVia.eOptimizeColWidth.CalcByClientCells
        Me.GridAbGEK.OptimizeRowHeight = dalneVia.eOptimizeRowHeight.None
        Me.GridAbGEK.Scrollbar = dalneVia.eScrollbar.Both
        Me.GridAbGEK.ScrollbarVisible = dalneVia.eScrollbarVisible.Required
        Me.GridAbGEK.SelectionType = dalneVia.eSelectionType.Single
        Me.GridAbGEK.Size = New System.Drawing.Size(613, 224)
        Me.GridAbGEK.SortMode = dalneVia.eSortMode.None
        Me.GridAbGEK.SortVisual = dalneVia.eSortVisual.None
        Me.GridAbGEK.StringAlignHorz = dalneVia.eContentAlign.Center
        Me.GridAbGEK.StringAlignVert = dalneVia.eContentAlign.Center
        Me.GridAbGEK.TabIndex = 60
        '
        'lbBetreiber
        '
        Me.lbBetreiber.AutoSize = True
        Me.lbBetreiber.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbBetreiber.Location = New System.Drawing.Point(74, 70)
        Me.lbBetreiber.Name = "lbBetreiber"
        Me.lbBetreiber.Size = New System.Drawing.Size(60, 15)
        Me.lbBetreiber.TabIndex = 73
        Me.lbBetreiber.Text = "Betreiber:"
        '
        'lbAusbaugr
        '
        Me.lbAusbaugr.AutoSize = True
        Me.lbAusbaugr.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbAusbaugr.Location = New System.Drawing.Point(74, 52)
        Me.lbAusbaugr.Name = "lbAusbaugr"
        Me.lbAusbaugr.Size = New System.Drawing.Size(83, 15)
        Me.lbAusbaugr.TabIndex = 72
        Me.lbAusbaugr.Text = "Ausbaugröße:"
        '
        'PictureBox18
        '
        Me.PictureBox18.Image = CType(resources.GetObject("PictureBox18.Image"), System.Drawing.Image)
        Me.PictureBox18.Location = New System.Drawing.Point(22, 10)
        Me.PictureBox18.Name = "PictureBox18"
        Me.PictureBox18.Size = New System.Drawing.Size(24, 24)
        Me.PictureBox18.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PictureBox18.TabIndex = 70
        Me.PictureBox18.TabStop = False
        '
        'Label55
        '
        Me.Label55.AutoSize = True
        Me.Label55.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label55.Location = New System.Drawing.Point(59, 12)
        Me.Label55.Name = "Label55"
        Me.Label55.Size = New System.Drawing.Size(413, 20)
        Me.Label55.TabIndex = 69
        Me.Label55.Text = "Anlage zur Abgabeerklärung               Berichtsjahr:"
        '
        'lbKlaranlage
        '
        Me.lbKlaranlage.AutoSize = True
        Me.lbKlaranlage.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbKlaranlage.Location = New System.Drawing.Point(74, 35)
        Me.lbKlaranlage.Name = "lbKlaranlage"
        Me.lbKlaranlage.Size = New System.Drawing.Size(70, 15)
        Me.lbKlaranlage.TabIndex = 61
        Me.lbKlaranlage.Text = "Kläranlage:"
        '
        'Label59
        '
        Me.Label59.AutoSize = True
        Me.Label59.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label59.Location = New System.Drawing.Point(63, 36)
        Me.Label59.Name = "Label59"
        Me.Label59.Size = New System.Drawing.Size(594, 45)
        Me.Label59.TabIndex = 74
        Me.Label59.Text = "A = Wetterschlüssel für das Wetter des gesamten Tages" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "       Trocken" & _
            " = 1; Frost = 2; Regen = 3; Gewitter = 4; Schneeschmelze = 5; Schneefall = 6; Reg" & _
            "ennachlauf = 7" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "B = Tagesabflussmengen in m³"
        '
        'PanAmtlMessungen
        '
        Me.PanAmtlMessungen.BackColor = System.Drawing.Color.WhiteSmoke
        Me.PanAmtlMessungen.Controls.Add(Me.PictureBox4)
        Me.PanAmtlMessungen.Controls.Add(Me.dtpGridAmt)
        Me.PanAmtlMessungen.Controls.Add(Me.Label40)
        Me.PanAmtlMessungen.Controls.Add(Me.Label42)
        Me.PanAmtlMessungen.Controls.Add(Me.Label39)
        Me.PanAmtlMessungen.Controls.Add(Me.tbGridAmt)
        Me.PanAmtlMessungen.Controls.Add(Me.GridAmt)
        Me.PanAmtlMessungen.Location = New System.Drawing.Point(21, 358)
        Me.PanAmtlMessungen.Name = "PanAmtlMessungen"
        Me.PanAmtlMessungen.Size = New System.Drawing.Size(705, 375)
        Me.PanAmtlMessungen.TabIndex = 76
        Me.PanAmtlMessungen.Visible = False
        '
        'PictureBox4
        '
        Me.PictureBox4.Image = CType(resources.GetObject("PictureBox4.Image"), System.Drawing.Image)
        Me.PictureBox4.Location = New System.Drawing.Point(18, 22)
        Me.PictureBox4.Name = "PictureBox4"
        Me.PictureBox4.Size = New System.Drawing.Size(16, 16)
        Me.PictureBox4.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PictureBox4.TabIndex = 59
        Me.PictureBox4.TabStop = False
        '
        'dtpGridAmt
        '
        Me.dtpGridAmt.CalendarMonthBackground = System.Drawing.Color.LightCyan
        Me.dtpGridAmt.CustomFormat = "dd.MM.yyyy"
        Me.dtpGridAmt.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.dtpGridAmt.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dtpGridAmt.Location = New System.Drawing.Point(423, 55)
        Me.dtpGridAmt.Margin = New System.Windows.Forms.Padding(0)
        Me.dtpGridAmt.Name = "dtpGridAmt"
        Me.dtpGridAmt.ShowUpDown = True
        Me.dtpGridAmt.Size = New System.Drawing.Size(106, 20)
        Me.dtpGridAmt.TabIndex = 65
        Me.dtpGridAmt.Visible = False
        '
        'Label40
        '
        Me.Label40.AutoSize = True
        Me.Label40.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label40.Location = New System.Drawing.Point(42, 20)
        Me.Label40.Name = "Label40"
        Me.Label40.Size = New System.Drawing.Size(400, 20)
        Me.Label40.TabIndex = 58
        Me.Label40.Text = "Amtliche Messungen und Eigenmessungen, AQS"
        '
        'Label42
        '
        Me.Label42.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label42.AutoSize = True
        Me.Label42.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label42.Location = New System.Drawing.Point(181, 61)
        Me.Label42.Name = "Label42"
        Me.Label42.Size = New System.Drawing.Size(233, 39)
        Me.Label42.TabIndex = 61
        Me.Label42.Text = "Amt = Amtiche Messung (WWA)   " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "DIN = Messung DIN-Labor oder AQS-Labor   " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Eigen = Eigenmessung" & _
            " oder Vergleichsmessung"
        '
        'Label39
        '
        Me.Label39.AutoSize = True
        Me.Label39.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label39.Location = New System.Drawing.Point(12, 61)
        Me.Label39.Name = "Label39"
        Me.Label39.Size = New System.Drawing.Size(352, 39)
        Me.Label39.TabIndex = 58
        Me.Label39.Text = "Tragen Sie hier die Untersuchungsergebnisse der " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Überwachungsbehörde (Amt) ein, sowie (optional) die" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Vergleichsm" & _
            "essung des DIN-Labors oder Ihre eigene Vergleichsmessung."
        '
        'tbGridAmt
        '
        Me.tbGridAmt.BackColor = System.Drawing.Color.LightCyan
        Me.tbGridAmt.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.tbGridAmt.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tbGridAmt.ForeColor = System.Drawing.Color.Black
        Me.tbGridAmt.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.tbGridAmt.Location = New System.Drawing.Point(423, 79)
        Me.tbGridAmt.Margin = New System.Windows.Forms.Padding(1)
        Me.tbGridAmt.Name = "tbGridAmt"
        Me.tbGridAmt.Size = New System.Drawing.Size(106, 20)
        Me.tbGridAmt.TabIndex = 60
        Me.tbGridAmt.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.tbGridAmt.Visible = False
        Me.tbGridAmt.WordWrap = False
        '
        'GridAmt
        '
        Me.GridAmt.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GridAmt.AutoScroll = True
        Me.GridAmt.BackColorHover = System.Drawing.Color.White
        Me.GridAmt.BackColorRowAlternate = System.Drawing.Color.White
        Me.GridAmt.CellFrameColor = System.Drawing.Color.Silver
        Me.GridAmt.CellHomeVisible = True
        Me.GridAmt.ContextMenuStrip = Me.ContextMenuStrip1
        Me.GridAmt.FixedRowType = dalneVia.eFixedRowType.None
        Me.GridAmt.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GridAmt.ForeColorRowAlternate = System.Drawing.Color.Black
        Me.GridAmt.HideSelection = dalneVia.eHighlight.Always
        Me.GridAmt.Location = New System.Drawing.Point(7, 110)
        Me.GridAmt.Margin = New System.Windows.Forms.Padding(0, 1, 0, 1)
        Me.GridAmt.MinColWidth = 100
        Me.GridAmt.MinRowHeight = 25
        Me.GridAmt.Name = "GridAmt"
        Me.GridAmt.OptimizeColWidth = dalneVia.eOptimizeColWidth.CalcByClientCells
        Me.GridAmt.OptimizeRowHeight = dalneVia.eOptimizeRowHeight.None
        Me.GridAmt.Scrollbar = dalneVia.eScrollbar.Both
        Me.GridAmt.ScrollbarVisible = dalneVia.eScrollbarVisible.Required
        Me.GridAmt.SelectionType = dalneVia.eSelectionType.Single
        Me.GridAmt.Size = New System.Drawing.Size(686, 255)
        Me.GridAmt.SortMode = dalneVia.eSortMode.None
        Me.GridAmt.SortVisual = dalneVia.eSortVisual.None
        Me.GridAmt.StringAlignHorz = dalneVia.eContentAlign.Center
        Me.GridAmt.StringAlignVert = dalneVia.eContentAlign.Center
        Me.GridAmt.TabIndex = 59
        '
        'PanFWTrinkwasser
        '
        Me.PanFWTrinkwasser.BackColor = System.Drawing.Color.WhiteSmoke
        Me.PanFWTrinkwasser.Controls.Add(Me.cbDiesenFWwertVerwendenFWTrWa)
        Me.PanFWTrinkwasser.Controls.Add(Me.GroupBox18)
        Me.PanFWTrinkwasser.Controls.Add(Me.PictureBox21)
        Me.PanFWTrinkwasser.Controls.Add(Me.Label77)
        Me.PanFWTrinkwasser.Controls.Add(Me.Label78)
        Me.PanFWTrinkwasser.Controls.Add(Me.btnFWABerechnung1)
        Me.PanFWTrinkwasser.Location = New System.Drawing.Point(308, 59)
        Me.PanFWTrinkwasser.Name = "PanFWTrinkwasser"
        Me.PanFWTrinkwasser.Size = New System.Drawing.Size(880, 556)
        Me.PanFWTrinkwasser.TabIndex = 72
        Me.PanFWTrinkwasser.Visible = False
        '
        'cbDiesenFWwertVerwendenFWTrWa
        '
        Me.cbDiesenFWwertVerwendenFWTrWa.AutoSize = True
        Me.cbDiesenFWwertVerwendenFWTrWa.Checked = True
        Me.cbDiesenFWwertVerwendenFWTrWa.CheckState = System.Windows.Forms.CheckState.Checked
        Me.cbDiesenFWwertVerwendenFWTrWa.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cbDiesenFWwertVerwendenFWTrWa.ForeColor = System.Drawing.SystemColors.MenuText
        Me.cbDiesenFWwertVerwendenFWTrWa.Location = New System.Drawing.Point(88, 408)
        Me.cbDiesenFWwertVerwendenFWTrWa.Name = "cbDiesenFWwertVerwendenFWTrWa"
        Me.cbDiesenFWwertVerwendenFWTrWa.Size = New System.Drawing.Size(370, 19)
        Me.cbDiesenFWwertVerwendenFWTrWa.TabIndex = 73
        Me.cbDiesenFWwertVerwendenFWTrWa.Text = "Diesen Fremdwasserwert in den Berichten verwenden"
        Me.cbDiesenFWwertVerwendenFWTrWa.UseVisualStyleBackColor = True
        '
        'GroupBox18
        '
        Me.GroupBox18.Controls.Add(Me.GroupBox1)
        Me.GroupBox18.Controls.Add(Me.Label8)
        Me.GroupBox18.Controls.Add(Me.Label6)
        Me.GroupBox18.Controls.Add(Me.Label79)
        Me.GroupBox18.Controls.Add(Me.rbFWTW2)
        Me.GroupBox18.Controls.Add(Me.rbFWTW1)
        Me.GroupBox18.Controls.Add(Me.lbFWAausLiterEWd)
        Me.GroupBox18.Controls.Add(Me.txLiterEWd)
        Me.GroupBox18.Controls.Add(Me.lbFWA1)
        Me.GroupBox18.Controls.Add(Me.txTrinkwasserverbrauch)
        Me.GroupBox18.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox18.Location = New System.Drawing.Point(70, 114)
        Me.GroupBox18.Name = "GroupBox18"
        Me.GroupBox18.Size = New System.Drawing.Size(767, 212)
        Me.GroupBox18.TabIndex = 28
        Me.GroupBox18.TabStop = False
        Me.GroupBox18.Text = "FWA - Alternative Berechnung anhand der JS-M oder demTrinkwasserverbrauch"
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.rbTW_verwendet)
        Me.GroupBox1.Controls.Add(Me.rbJSM_verwendet)
        Me.GroupBox1.Location = New System.Drawing.Point(38, 51)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(352, 54)
        Me.GroupBox1.TabIndex = 68
        Me.GroupBox1.TabStop = False
        '
        'rbTW_verwendet
        '
        Me.rbTW_verwendet.AutoSize = True
        Me.rbTW_verwendet.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rbTW_verwendet.ForeColor = System.Drawing.Color.Black
        Me.rbTW_verwendet.Location = New System.Drawing.Point(6, 29)
        Me.rbTW_verwendet.Name = "rbTW_verwendet"
        Me.rbTW_verwendet.Size = New System.Drawing.Size(286, 17)
        Me.rbTW_verwendet.TabIndex = 30
        Me.rbTW_verwendet.Text = "Eingesetzt wurde abgerechneter Trinkwasserverbrauch"
        Me.ToolTip1.SetToolTip(Me.rbTW_verwendet, "Variante 2")
        Me.rbTW_verwendet.UseVisualStyleBackColor = True
        '
        'rbJSM_verwendet
        '
        Me.rbJSM_verwendet.AutoSize = True
        Me.rbJSM_verwendet.Checked = True
        Me.rbJSM_verwendet.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rbJSM_verwendet.ForeColor = System.Drawing.Color.Black
        Me.rbJSM_verwendet.Location = New System.Drawing.Point(6, 11)
        Me.rbJSM_verwendet.Name = "rbJSM_verwendet"
        Me.rbJSM_verwendet.Size = New System.Drawing.Size(317, 17)
        Me.rbJSM_verwendet.TabIndex = 29
        Me.rbJSM_verwendet.TabStop = True
        Me.rbJSM_verwendet.Text = "Eingesetzt wurde abgerechneter Jahresschmutzwasserabfluss"
        Me.ToolTip1.SetToolTip(Me.rbJSM_verwendet, "Variante 2")
        Me.rbJSM_verwendet.UseVisualStyleBackColor = True
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label8.Location = New System.Drawing.Point(389, 28)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(28, 15)
        Me.Label8.TabIndex = 67
        Me.Label8.Text = "[m³]"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.Location = New System.Drawing.Point(441, 22)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(331, 60)
        Me.Label6.TabIndex = 65
        Me.Label6.Text = "Jährlicher Schmutzwasserabfluss [QS,a] " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "   (wird aus der abgerechneten Abwassermenge ermittelt)    " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "oder alternativ, wenn " & _
            "QS,a nicht verfügbar" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "abgerechneter jährlicher Trinkwasserverbrauch x 0,9"
        '
        'Label79
        '
        Me.Label79.AutoSize = True
        Me.Label79.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label79.Location = New System.Drawing.Point(441, 143)
        Me.Label79.Name = "Label79"
        Me.Label79.Size = New System.Drawing.Size(279, 60)
        Me.Label79.TabIndex = 63
        Me.Label79.Text = "Trinkwasserverbrauch [Liter pro EW/Tag]" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "       Akzeptiert wird in der Regel ein Wert zwisc" & _
            "hen" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "       100 bis 150 Liter pro EW/Tag" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "       Standard = 12" & _
            "5 Liter pro EW/Tag" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10)
        '
        'rbFWTW2
        '
        Me.rbFWTW2.AutoSize = True
        Me.rbFWTW2.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rbFWTW2.ForeColor = System.Drawing.Color.Black
        Me.rbFWTW2.Location = New System.Drawing.Point(7, 150)
        Me.rbFWTW2.Name = "rbFWTW2"
        Me.rbFWTW2.Size = New System.Drawing.Size(248, 19)
        Me.rbFWTW2.TabIndex = 28
        Me.rbFWTW2.Text = "Trinkwasserverbrauch [Liter pro EW/Tag ]"
        Me.ToolTip1.SetToolTip(Me.rbFWTW2, "Variante 2")
        Me.rbFWTW2.UseVisualStyleBackColor = True
        '
        'btnFWABerechnung1
        '
        Me.btnFWABerechnung1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnFWABerechnung1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnFWABerechnung1.Location = New System.Drawing.Point(83, 335)
        Me.btnFWABerechnung1.Name = "btnFWABerechnung1"
        Me.btnFWABerechnung1.Size = New System.Drawing.Size(254, 43)
        Me.btnFWABerechnung1.TabIndex = 21
        Me.btnFWABerechnung1.Text = "&FWA berechnen"
        Me.btnFWABerechnung1.UseVisualStyleBackColor = True
        '
        'rbFWTW1
        '
        Me.rbFWTW1.AutoSize = True
        Me.rbFWTW1.Checked = True
        Me.rbFWTW1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rbFWTW1.ForeColor = System.Drawing.Color.Black
        Me.rbFWTW1.Location = New System.Drawing.Point(7, 19)
        Me.rbFWTW1.Name = "rbFWTW1"
        Me.rbFWTW1.Size = New System.Drawing.Size(272, 34)
        Me.rbFWTW1.TabIndex = 27
        Me.rbFWTW1.TabStop = True
        Me.rbFWTW1.Text = "Abgerechneter Jahresschmutzwasserabfluss " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "oder abgerechneter Tr" & _
            "inkwasserverbrauch"
        Me.ToolTip1.SetToolTip(Me.rbFWTW1, "Variante 1")
        Me.rbFWTW1.UseVisualStyleBackColor = True
        '
        'lbFWAausLiterEWd
        '
        Me.lbFWAausLiterEWd.AutoSize = True
        Me.lbFWAausLiterEWd.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbFWAausLiterEWd.ForeColor = System.Drawing.Color.Black
        Me.lbFWAausLiterEWd.Location = New System.Drawing.Point(35, 181)
        Me.lbFWAausLiterEWd.Name = "lbFWAausLiterEWd"
        Me.lbFWAausLiterEWd.Size = New System.Drawing.Size(185, 15)
        Me.lbFWAausLiterEWd.TabIndex = 25
        Me.lbFWAausLiterEWd.Text = "Fremdwasser Anteil [FWA] ="
        Me.ToolTip1.SetToolTip(Me.lbFWAausLiterEWd, "Berechnung:" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Trinkwasserverbrauch = (Liter pro EW/d  *  EWz  *" & _
                "  365) / 1000" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Fremdwasser [QF]  =  JSM - Trinkwasserverbrauch" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Fremdwasse" & _
                "ranteil = (QF / JSM) * 100% ")
        '
        'txLiterEWd
        '
        Me.txLiterEWd.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txLiterEWd.Location = New System.Drawing.Point(285, 150)
        Me.txLiterEWd.Name = "txLiterEWd"
        Me.txLiterEWd.Size = New System.Drawing.Size(104, 20)
        Me.txLiterEWd.TabIndex = 24
        Me.txLiterEWd.Text = "125"
        '
        'lbFWA1
        '
        Me.lbFWA1.AutoSize = True
        Me.lbFWA1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbFWA1.ForeColor = System.Drawing.Color.Black
        Me.lbFWA1.Location = New System.Drawing.Point(37, 108)
        Me.lbFWA1.Name = "lbFWA1"
        Me.lbFWA1.Size = New System.Drawing.Size(185, 15)
        Me.lbFWA1.TabIndex = 20
        Me.lbFWA1.Text = "Fremdwasser Anteil [FWA] ="
        Me.ToolTip1.SetToolTip(Me.lbFWA1, "Berechnung:" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Fremdwasser [QF]  =  JSM - Trinkwasserverbrauch" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Fremdwasseranteil = (QF" & _
                " / JSM) * 100% ")
        '
        'txTrinkwasserverbrauch
        '
        Me.txTrinkwasserverbrauch.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txTrinkwasserverbrauch.Location = New System.Drawing.Point(284, 28)
        Me.txTrinkwasserverbrauch.Name = "txTrinkwasserverbrauch"
        Me.txTrinkwasserverbrauch.Size = New System.Drawing.Size(104, 20)
        Me.txTrinkwasserverbrauch.TabIndex = 19
        '
        'PictureBox21
        '
        Me.PictureBox21.Image = CType(resources.GetObject("PictureBox21.Image"), System.Drawing.Image)
        Me.PictureBox21.Location = New System.Drawing.Point(20, 14)
        Me.PictureBox21.Name = "PictureBox21"
        Me.PictureBox21.Size = New System.Drawing.Size(33, 31)
        Me.PictureBox21.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PictureBox21.TabIndex = 72
        Me.PictureBox21.TabStop = False
        '
        'Label77
        '
        Me.Label77.AutoSize = True
        Me.Label77.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label77.Location = New System.Drawing.Point(59, 21)
        Me.Label77.Name = "Label77"
        Me.Label77.Size = New System.Drawing.Size(760, 20)
        Me.Label77.TabIndex = 69
        Me.Label77.Text = "Fremdwasserermittlung aus Trinkwasserverbrauch bzw. Jahresschmutzwassermethode (JS" & _
            "-M)"
        '
        'Label78
        '
        Me.Label78.AutoSize = True
        Me.Label78.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label78.Location = New System.Drawing.Point(73, 52)
        Me.Label78.Name = "Label78"
        Me.Label78.Size = New System.Drawing.Size(631, 45)
        Me.Label78.TabIndex = 61
        Me.Label78.Text = resources.GetString("Label78.Text")
        '
        'GridRow1
        '
        Me.GridRow1.CellGradientRowMode = False
        Me.GridRow1.Name = "GridRow1"
        '
        'GridCol1
        '
        Me.GridCol1.Name = "GridCol1"
        '
        'GridCol2
        '
        Me.GridCol2.Name = "GridCol2"
        '
        'GridRow2
        '
        Me.GridRow2.CellGradientRowMode = False
        Me.GridRow2.Name = "GridRow2"
        '
        'ImageList2
        '
        Me.ImageList2.ImageStream = CType(resources.GetObject("ImageList2.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageList2.TransparentColor = System.Drawing.Color.Transparent
        Me.ImageList2.Images.SetKeyName(0, "5PixelLeft.png")
        Me.ImageList2.Images.SetKeyName(1, "1PixelLeft.png")
        Me.ImageList2.Images.SetKeyName(2, "2PixelLeft.png")
        Me.ImageList2.Images.SetKeyName(3, "3PixelLeft.png")
        Me.ImageList2.Images.SetKeyName(4, "3PixelLeft_blau.png")
        Me.ImageList2.Images.SetKeyName(5, "Formel.ico")
        '
        'Timer1
        '
        Me.Timer1.Interval = 320
        '
        'GridCellBorder1
        '
        Me.GridCellBorder1.BorderSide = dalneVia.eCellBorderSide.Bottom
        Me.GridCellBorder1.Color = System.Drawing.SystemColors.WindowFrame
        '
        'ImageListSchalter
        '
        Me.ImageListSchalter.ImageStream = CType(resources.GetObject("ImageListSchalter.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageListSchalter.TransparentColor = System.Drawing.Color.Transparent
        Me.ImageListSchalter.Images.SetKeyName(0, "Schalter1.png")
        Me.ImageListSchalter.Images.SetKeyName(1, "Schalter2.png")
        '
        'Timer2
        '
        Me.Timer2.Interval = 2000
        '
        'GridRow3
        '
        Me.GridRow3.CellGradientRowMode = False
        Me.GridRow3.Name = "GridRow3"
        '
        'GridCol3
        '
        Me.GridCol3.Name = "GridCol3"
        '
        'GridRow4
        '
        Me.GridRow4.CellGradientRowMode = False
        Me.GridRow4.Name = "GridRow4"
        '
        'GridCellBorder2
        '
        Me.GridCellBorder2.BorderSide = dalneVia.eCellBorderSide.Bottom
        Me.GridCellBorder2.Color = System.Drawing.SystemColors.WindowFrame
        '
        'GridCol4
        '
        Me.GridCol4.Name = "GridCol4"
        '
        'GridCol6
        '
        Me.GridCol6.Name = "GridCol6"
        '
        'GridCol5
        '
        Me.GridCol5.Name = "GridCol5"
        '
        'ToolTip1
        '
        Me.ToolTip1.AutoPopDelay = 25000
        Me.ToolTip1.InitialDelay = 500
        Me.ToolTip1.IsBalloon = True
        Me.ToolTip1.ReshowDelay = 100
        '
        'OpenFileDialog1
        '
        Me.OpenFileDialog1.FileName = "OpenFileDialog1"
        '
        'frmBerichtW
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(2065, 807)
        Me.Controls.Add(Me.SplitContainer1)
        Me.DoubleBuffered = True
        Me.KeyPreview = True
        Me.Name = "frmBerichtW"
        Me.Text = "BerichtW"
        Me.SplitContainer1.Panel1.ResumeLayout(False)
        Me.SplitContainer1.Panel2.ResumeLayout(False)
        Me.SplitContainer1.Panel2.PerformLayout()
        Me.SplitContainer1.ResumeLayout(False)
        Me.SplitContainer3.Panel1.ResumeLayout(False)
        Me.SplitContainer3.Panel2.ResumeLayout(False)
        Me.SplitContainer3.ResumeLayout(False)
        Me.GBWeitere.ResumeLayout(False)
        Me.GBWeitere.PerformLayout()
        CType(Me.udDTPWeitere, System.ComponentModel.ISupportInitialize).EndInit()
        Me.gbxAbgabeerklärungTyp.ResumeLayout(False)
        Me.gbxAbgabeerklärungTyp.PerformLayout()
        Me.PanelWeitere.ResumeLayout(False)
        Me.PanelWeitere.PerformLayout()
        Me.GBAmt.ResumeLayout(False)
        Me.GBAmt.PerformLayout()
        Me.GroupBox15.ResumeLayout(False)
        Me.GroupBox15.PerformLayout()
        Me.GroupBox7.ResumeLayout(False)
        Me.GroupBox7.PerformLayout()
        Me.GroupBox9.ResumeLayout(False)
        Me.GroupBox9.PerformLayout()
        Me.GBFWGM.ResumeLayout(False)
        Me.GBFWGM.PerformLayout()
        Me.GroupBox6.ResumeLayout(False)
        Me.GroupBox6.PerformLayout()
        CType(Me.PictureBox8, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox7, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GBFW.ResumeLayout(False)
        Me.GBFW.PerformLayout()
        Me.GroupBox24.ResumeLayout(False)
        Me.GroupBox24.PerformLayout()
        Me.GBEB.ResumeLayout(False)
        Me.GBEB.PerformLayout()
        Me.GroupBoxDWABetrieb.ResumeLayout(False)
        Me.GroupBoxDWABetrieb.PerformLayout()
        Me.GroupBox16.ResumeLayout(False)
        Me.GroupBox16.PerformLayout()
        CType(Me.PictureBox20, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox8.ResumeLayout(False)
        Me.GroupBox8.PerformLayout()
        Me.GBLV.ResumeLayout(False)
        Me.GBLV.PerformLayout()
        Me.GroupBox14.ResumeLayout(False)
        Me.GroupBox14.PerformLayout()
        Me.GroupBox13.ResumeLayout(False)
        Me.GroupBox13.PerformLayout()
        Me.SplitConWeitere.Panel1.ResumeLayout(False)
        Me.SplitConWeitere.Panel1.PerformLayout()
        Me.SplitConWeitere.Panel2.ResumeLayout(False)
        Me.SplitConWeitere.ResumeLayout(False)
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox26, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox21.ResumeLayout(False)
        Me.GroupBox21.PerformLayout()
        Me.ContextMenuStrip1.ResumeLayout(False)
        CType(Me.Chart1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainer4.Panel1.ResumeLayout(False)
        Me.SplitContainer4.Panel1.PerformLayout()
        Me.SplitContainer4.Panel2.ResumeLayout(False)
        Me.SplitContainer4.ResumeLayout(False)
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainer5.Panel1.ResumeLayout(False)
        Me.SplitContainer5.Panel2.ResumeLayout(False)
        Me.SplitContainer5.ResumeLayout(False)
        CType(Me.Chart5, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Chart4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Chart2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Chart3, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContGMBY.Panel1.ResumeLayout(False)
        Me.SplitContGMBY.Panel1.PerformLayout()
        Me.SplitContGMBY.Panel2.ResumeLayout(False)
        Me.SplitContGMBY.ResumeLayout(False)
        CType(Me.picInfoGMBY, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox28.ResumeLayout(False)
        Me.GroupBox28.PerformLayout()
        CType(Me.CharGMBY, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox27.ResumeLayout(False)
        Me.GroupBox27.PerformLayout()
        CType(Me.PictureBox25, System.ComponentModel.ISupportInitialize).EndInit()
        Me.PanMessprogramm.ResumeLayout(False)
        Me.PanMessprogramm.PerformLayout()
        CType(Me.PictureBox3, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox11.ResumeLayout(False)
        Me.GroupBox11.PerformLayout()
        CType(Me.PictureBox19, System.ComponentModel.ISupportInitialize).EndInit()
        Me.StatusStrip1.ResumeLayout(False)
        Me.StatusStrip1.PerformLayout()
        Me.PanEKVO.ResumeLayout(False)
        Me.PanEKVO.PerformLayout()
        CType(Me.PictureBox5, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBoxEKVO.ResumeLayout(False)
        Me.PanEinzelParameter.ResumeLayout(False)
        Me.PanEinzelParameter.PerformLayout()
        CType(Me.PictureBox6, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox19.ResumeLayout(False)
        Me.GroupBox19.PerformLayout()
        Me.PanAbGEK.ResumeLayout(False)
        Me.PanAbGEK.PerformLayout()
        CType(Me.PictureBox18, System.ComponentModel.ISupportInitialize).EndInit()
        Me.PanAmtlMessungen.ResumeLayout(False)
        Me.PanAmtlMessungen.PerformLayout()
        CType(Me.PictureBox4, System.ComponentModel.ISupportInitialize).EndInit()
        Me.PanFWTrinkwasser.ResumeLayout(False)
        Me.PanFWTrinkwasser.PerformLayout()
        Me.GroupBox18.ResumeLayout(False)
        Me.GroupBox18.PerformLayout()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        CType(Me.PictureBox21, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
End Class
