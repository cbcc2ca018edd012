Partial Class frmMain
    Inherits System.Windows.Forms.Form

    'Hinweis: Die folgende Prozedur ist für den Windows Form-Designer erforderlich.
    'Das Bearbeiten ist mit dem Windows Form-Designer möglich.  
    'Das Bearbeiten mit dem Code-Editor ist nicht möglich.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponentPart5()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmMain))
        Me.txSBW4ParNameKUNiveauXL.Location = New System.Drawing.Point(497, 139)
        Me.txSBW4ParNameKUNiveauXL.MinimumSize = New System.Drawing.Size(58, 4)
        Me.txSBW4ParNameKUNiveauXL.Name = "txSBW4ParNameKUNiveauXL"
        Me.txSBW4ParNameKUNiveauXL.Size = New System.Drawing.Size(229, 20)
        Me.txSBW4ParNameKUNiveauXL.TabIndex = 168
        Me.txSBW4BUmXL.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txSBW4BUmXL.Location = New System.Drawing.Point(108, 163)
        Me.txSBW4BUmXL.Name = "txSBW4BUmXL"
        Me.txSBW4BUmXL.Size = New System.Drawing.Size(42, 20)
        Me.txSBW4BUmXL.TabIndex = 149
        Me.Label157.AutoSize = True
        Me.Label157.BackColor = System.Drawing.Color.Gainsboro
        Me.Label157.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label157.Location = New System.Drawing.Point(224, 164)
        Me.Label157.Name = "Label157"
        Me.Label157.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label157.Size = New System.Drawing.Size(270, 13)
        Me.Label157.TabIndex = 171
        Me.Label157.Text = "Niveaumessung Beckenüberlauf BÜ (Parmametername)"
        Me.Label157.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ToolTip1.SetToolTip(Me.Label157, "Parametername in der CSV-Datei" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Höhenstandsmessung vom Becküberlauf")
        Me.txSBW4ZeitstempelXL.BackColor = System.Drawing.Color.LightGoldenrodYellow
        Me.txSBW4ZeitstempelXL.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txSBW4ZeitstempelXL.Location = New System.Drawing.Point(126, 5)
        Me.txSBW4ZeitstempelXL.Name = "txSBW4ZeitstempelXL"
        Me.txSBW4ZeitstempelXL.Size = New System.Drawing.Size(42, 20)
        Me.txSBW4ZeitstempelXL.TabIndex = 139
        Me.txSBW4ParNameNiederschlagXL.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txSBW4ParNameNiederschlagXL.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txSBW4ParNameNiederschlagXL.Location = New System.Drawing.Point(498, 105)
        Me.txSBW4ParNameNiederschlagXL.MinimumSize = New System.Drawing.Size(58, 4)
        Me.txSBW4ParNameNiederschlagXL.Name = "txSBW4ParNameNiederschlagXL"
        Me.txSBW4ParNameNiederschlagXL.Size = New System.Drawing.Size(231, 20)
        Me.txSBW4ParNameNiederschlagXL.TabIndex = 154
        Me.lbmcm2XL.AutoSize = True
        Me.lbmcm2XL.BackColor = System.Drawing.Color.Gainsboro
        Me.lbmcm2XL.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbmcm2XL.Location = New System.Drawing.Point(150, 145)
        Me.lbmcm2XL.Name = "lbmcm2XL"
        Me.lbmcm2XL.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lbmcm2XL.Size = New System.Drawing.Size(15, 13)
        Me.lbmcm2XL.TabIndex = 162
        Me.lbmcm2XL.Text = "m"
        Me.lbmcm2XL.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ToolTip1.SetToolTip(Me.lbmcm2XL, "Wasserstandshöhe im Becken (m)" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "die den Einstaubeginn festlegt.")
        Me.Label144.AutoSize = True
        Me.Label144.BackColor = System.Drawing.SystemColors.Control
        Me.Label144.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label144.Location = New System.Drawing.Point(344, 107)
        Me.Label144.Name = "Label144"
        Me.Label144.Size = New System.Drawing.Size(152, 13)
        Me.Label144.TabIndex = 158
        Me.Label144.Text = "Niederschlag (Parametername)"
        Me.ToolTip1.SetToolTip(Me.Label144, "Parametername in der CSV-Datei")
        Me.Label146.AutoSize = True
        Me.Label146.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label146.Location = New System.Drawing.Point(6, 36)
        Me.Label146.Name = "Label146"
        Me.Label146.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label146.Size = New System.Drawing.Size(129, 13)
        Me.Label146.TabIndex = 155
        Me.Label146.Text = "Beckeneinstau BE ab"
        Me.Label146.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ToolTip1.SetToolTip(Me.Label146, "Wasserstandshöhe im Becken (m)" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "die den Einstaubeginn festlegt.")
        Me.txSBW4KUmXL.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txSBW4KUmXL.Location = New System.Drawing.Point(108, 142)
        Me.txSBW4KUmXL.Name = "txSBW4KUmXL"
        Me.txSBW4KUmXL.Size = New System.Drawing.Size(42, 20)
        Me.txSBW4KUmXL.TabIndex = 146
        Me.txSBW4ParNameBUXL.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txSBW4ParNameBUXL.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txSBW4ParNameBUXL.Location = New System.Drawing.Point(498, 83)
        Me.txSBW4ParNameBUXL.MinimumSize = New System.Drawing.Size(58, 4)
        Me.txSBW4ParNameBUXL.Name = "txSBW4ParNameBUXL"
        Me.txSBW4ParNameBUXL.Size = New System.Drawing.Size(231, 20)
        Me.txSBW4ParNameBUXL.TabIndex = 150
        Me.Label156.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label156.BackColor = System.Drawing.Color.Gainsboro
        Me.Label156.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label156.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Label156.Location = New System.Drawing.Point(5, 134)
        Me.Label156.Name = "Label156"
        Me.Label156.Size = New System.Drawing.Size(725, 52)
        Me.Label156.TabIndex = 166
        Me.txSBW4ParNameKUXL.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txSBW4ParNameKUXL.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txSBW4ParNameKUXL.Location = New System.Drawing.Point(498, 61)
        Me.txSBW4ParNameKUXL.MinimumSize = New System.Drawing.Size(58, 4)
        Me.txSBW4ParNameKUXL.Name = "txSBW4ParNameKUXL"
        Me.txSBW4ParNameKUXL.Size = New System.Drawing.Size(231, 20)
        Me.txSBW4ParNameKUXL.TabIndex = 148
        Me.Label147.AutoSize = True
        Me.Label147.BackColor = System.Drawing.SystemColors.Control
        Me.Label147.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label147.Location = New System.Drawing.Point(237, 86)
        Me.Label147.Name = "Label147"
        Me.Label147.Size = New System.Drawing.Size(258, 13)
        Me.Label147.TabIndex = 153
        Me.Label147.Text = "Überlaufmenge Beckenüberlauf BÜ (Parametername)"
        Me.ToolTip1.SetToolTip(Me.Label147, "Parametername in der CSV-Datei")
        Me.Label148.AutoSize = True
        Me.Label148.BackColor = System.Drawing.SystemColors.Control
        Me.Label148.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label148.Location = New System.Drawing.Point(256, 65)
        Me.Label148.Name = "Label148"
        Me.Label148.Size = New System.Drawing.Size(239, 13)
        Me.Label148.TabIndex = 152
        Me.Label148.Text = "Überlaufmenge Klärüberlauf KÜ (Parametername)"
        Me.ToolTip1.SetToolTip(Me.Label148, "Parametername in der CSV-Datei")
        Me.txSBW4NutzwertXL.BackColor = System.Drawing.Color.LightGoldenrodYellow
        Me.txSBW4NutzwertXL.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txSBW4NutzwertXL.Location = New System.Drawing.Point(289, 5)
        Me.txSBW4NutzwertXL.Name = "txSBW4NutzwertXL"
        Me.txSBW4NutzwertXL.Size = New System.Drawing.Size(38, 20)
        Me.txSBW4NutzwertXL.TabIndex = 140
        Me.Label149.AutoSize = True
        Me.Label149.BackColor = System.Drawing.Color.Gainsboro
        Me.Label149.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label149.Location = New System.Drawing.Point(200, 9)
        Me.Label149.Name = "Label149"
        Me.Label149.Size = New System.Drawing.Size(88, 13)
        Me.Label149.TabIndex = 151
        Me.Label149.Text = "Nutzwert (Spalte)"
        Me.txSBW4PARXL.BackColor = System.Drawing.Color.LightGoldenrodYellow
        Me.txSBW4PARXL.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txSBW4PARXL.Location = New System.Drawing.Point(498, 5)
        Me.txSBW4PARXL.Name = "txSBW4PARXL"
        Me.txSBW4PARXL.Size = New System.Drawing.Size(38, 20)
        Me.txSBW4PARXL.TabIndex = 142
        Me.Label150.AutoSize = True
        Me.Label150.BackColor = System.Drawing.Color.Gainsboro
        Me.Label150.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label150.Location = New System.Drawing.Point(375, 9)
        Me.Label150.Name = "Label150"
        Me.Label150.Size = New System.Drawing.Size(120, 13)
        Me.Label150.TabIndex = 147
        Me.Label150.Text = "Parametername (Spalte)"
        Me.Label151.AutoSize = True
        Me.Label151.BackColor = System.Drawing.Color.Gainsboro
        Me.Label151.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label151.Location = New System.Drawing.Point(25, 9)
        Me.Label151.Name = "Label151"
        Me.Label151.Size = New System.Drawing.Size(100, 13)
        Me.Label151.TabIndex = 141
        Me.Label151.Text = "Zeitstempel (Spalte)"
        Me.ToolTip1.SetToolTip(Me.Label151, "Spalte des Zeitstempels" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & " " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Beispiel:" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Zeitstempel Format:  Date Time" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & _
                "12.03.2016 15:30" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "12.03.2016 15:30:40")
        Me.txSBW4FaktorXL.BackColor = System.Drawing.Color.LightGoldenrodYellow
        Me.txSBW4FaktorXL.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txSBW4FaktorXL.Location = New System.Drawing.Point(656, 4)
        Me.txSBW4FaktorXL.Name = "txSBW4FaktorXL"
        Me.txSBW4FaktorXL.Size = New System.Drawing.Size(38, 20)
        Me.txSBW4FaktorXL.TabIndex = 143
        Me.txSBW4FaktorXL.Text = "1"
        Me.Label152.AutoSize = True
        Me.Label152.BackColor = System.Drawing.Color.Gainsboro
        Me.Label152.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label152.Location = New System.Drawing.Point(576, 8)
        Me.Label152.Name = "Label152"
        Me.Label152.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label152.Size = New System.Drawing.Size(77, 13)
        Me.Label152.TabIndex = 138
        Me.Label152.Text = "Korrekturfaktor"
        Me.Label152.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ToolTip1.SetToolTip(Me.Label152, "Ergebnis * Faktor")
        Me.txSBW4ParNameHöhenstandXL.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txSBW4ParNameHöhenstandXL.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txSBW4ParNameHöhenstandXL.Location = New System.Drawing.Point(498, 32)
        Me.txSBW4ParNameHöhenstandXL.MinimumSize = New System.Drawing.Size(58, 4)
        Me.txSBW4ParNameHöhenstandXL.Name = "txSBW4ParNameHöhenstandXL"
        Me.txSBW4ParNameHöhenstandXL.Size = New System.Drawing.Size(231, 20)
        Me.txSBW4ParNameHöhenstandXL.TabIndex = 145
        Me.Label153.AutoSize = True
        Me.Label153.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label153.Location = New System.Drawing.Point(258, 36)
        Me.Label153.Name = "Label153"
        Me.Label153.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label153.Size = New System.Drawing.Size(237, 13)
        Me.Label153.TabIndex = 137
        Me.Label153.Text = "Höhenstand im Becken (Parametername)"
        Me.Label153.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ToolTip1.SetToolTip(Me.Label153, "Parametername in der CSV-Datei")
        Me.Label159.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label159.BackColor = System.Drawing.Color.Gainsboro
        Me.Label159.Location = New System.Drawing.Point(3, 0)
        Me.Label159.Name = "Label159"
        Me.Label159.Size = New System.Drawing.Size(729, 27)
        Me.Label159.TabIndex = 162
        Me.txtXLStabelle.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtXLStabelle.Location = New System.Drawing.Point(146, 20)
        Me.txtXLStabelle.Name = "txtXLStabelle"
        Me.txtXLStabelle.Size = New System.Drawing.Size(399, 21)
        Me.txtXLStabelle.TabIndex = 0
        Me.Label58.AutoSize = True
        Me.Label58.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label58.Location = New System.Drawing.Point(10, 23)
        Me.Label58.Name = "Label58"
        Me.Label58.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label58.Size = New System.Drawing.Size(132, 15)
        Me.Label58.TabIndex = 18
        Me.Label58.Text = "Name der Exceltabelle"
        Me.Label58.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.Label26.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label26.BackColor = System.Drawing.Color.OliveDrab
        Me.Label26.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label26.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Label26.Location = New System.Drawing.Point(-1, 3)
        Me.Label26.Name = "Label26"
        Me.Label26.Size = New System.Drawing.Size(749, 20)
        Me.Label26.TabIndex = 37
        Me.Label26.Text = "Parameter: "
        Me.Label26.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.TabAusgabe.BackColor = System.Drawing.Color.Gainsboro
        Me.TabAusgabe.Controls.Add(Me.TabControl1)
        Me.TabAusgabe.Controls.Add(Me.Label28)
        Me.TabAusgabe.ImageIndex = 6
        Me.TabAusgabe.Location = New System.Drawing.Point(4, 24)
        Me.TabAusgabe.Name = "TabAusgabe"
        Me.TabAusgabe.Padding = New System.Windows.Forms.Padding(3, 3, 3, 3)
        Me.TabAusgabe.Size = New System.Drawing.Size(751, 514)
        Me.TabAusgabe.TabIndex = 4
        Me.TabAusgabe.Text = "Ausgabe         "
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
        Me.TabPage1.Padding = New System.Windows.Forms.Padding(3, 3, 3, 3)
        Me.TabPage1.Size = New System.Drawing.Size(742, 415)
        Me.TabPage1.TabIndex = 0
        Me.TabPage1.Text = "Zeitsteuerung Monatsbericht"
        Me.Panel3.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Panel3.BackColor = System.Drawing.Color.Gainsboro
        Me.Panel3.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel3.Controls.Add(Me.DTPAbfrageBisDatum)
        Me.Panel3.Controls.Add(Me.tbImmerXTageRuckwirkend)
        Me.Panel3.Controls.Add(Me.cbImmerXTageRuckwirkend)
        Me.Panel3.Controls.Add(Me.DTPAbfrageDatum)
        Me.Panel3.Controls.Add(Me.ProgressBar2)
        Me.Panel3.Controls.Add(Me.CBAufVortag)
        Me.Panel3.Controls.Add(Me.Label61)
        Me.Panel3.Controls.Add(Me.cbAbDatumEinlesen)
        Me.Panel3.Controls.Add(Me.Button10)
        Me.Panel3.Location = New System.Drawing.Point(-1, 186)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(748, 92)
        Me.Panel3.TabIndex = 70
        Me.DTPAbfrageBisDatum.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.DTPAbfrageBisDatum.Location = New System.Drawing.Point(239, 44)
        Me.DTPAbfrageBisDatum.Name = "DTPAbfrageBisDatum"
        Me.DTPAbfrageBisDatum.Size = New System.Drawing.Size(238, 21)
        Me.DTPAbfrageBisDatum.TabIndex = 73
        Me.tbImmerXTageRuckwirkend.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tbImmerXTageRuckwirkend.Location = New System.Drawing.Point(40, 66)
        Me.tbImmerXTageRuckwirkend.Name = "tbImmerXTageRuckwirkend"
        Me.tbImmerXTageRuckwirkend.Size = New System.Drawing.Size(27, 20)
        Me.tbImmerXTageRuckwirkend.TabIndex = 72
        Me.tbImmerXTageRuckwirkend.Text = "2"
        Me.cbImmerXTageRuckwirkend.AutoSize = True
        Me.cbImmerXTageRuckwirkend.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cbImmerXTageRuckwirkend.Location = New System.Drawing.Point(22, 67)
        Me.cbImmerXTageRuckwirkend.Name = "cbImmerXTageRuckwirkend"
        Me.cbImmerXTageRuckwirkend.Size = New System.Drawing.Size(502, 19)
        Me.cbImmerXTageRuckwirkend.TabIndex = 70
        Me.cbImmerXTageRuckwirkend.Text = "          Tage rückwirkend den Datenimport autom. bei JEDEM Auslesevorgang beginnen."
        Me.ToolTip1.SetToolTip(Me.cbImmerXTageRuckwirkend, "Daten rückwirkend einlesen." & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Es werden Daten aus den verfügbaren Dateien von der  " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "angegebene" & _
                "n Anzahl Tagen rückwirkend eingelesen." & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Dieser Vorgang findet bei jedem Auslesevorgang statt.")
        Me.cbImmerXTageRuckwirkend.UseVisualStyleBackColor = True
        Me.DTPAbfrageDatum.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.DTPAbfrageDatum.Location = New System.Drawing.Point(21, 22)
        Me.DTPAbfrageDatum.Name = "DTPAbfrageDatum"
        Me.DTPAbfrageDatum.Size = New System.Drawing.Size(264, 21)
        Me.DTPAbfrageDatum.TabIndex = 25
        Me.ProgressBar2.Location = New System.Drawing.Point(536, 45)
        Me.ProgressBar2.Name = "ProgressBar2"
        Me.ProgressBar2.Size = New System.Drawing.Size(132, 19)
        Me.ProgressBar2.Step = 1
        Me.ProgressBar2.TabIndex = 30
        Me.ProgressBar2.Visible = False
        Me.CBAufVortag.AutoSize = True
        Me.CBAufVortag.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CBAufVortag.Location = New System.Drawing.Point(292, 24)
        Me.CBAufVortag.Name = "CBAufVortag"
        Me.CBAufVortag.Size = New System.Drawing.Size(224, 19)
        Me.CBAufVortag.TabIndex = 27
        Me.CBAufVortag.Text = "Speicherdatum auf Vortag einstellen"
        Me.ToolTip1.SetToolTip(Me.CBAufVortag, "Wenn das PLS die Quelldateien vom Vortag am aktuellen Tag liefert (Standard) (z.B" & _
                ". ab 0 Uhr)" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "dann werden die darin enthaltenen Vortag-Daten auch auf den Vortag (i" & _
                "m Betriebstagebuch) gespeichert.")
        Me.CBAufVortag.UseVisualStyleBackColor = True
        Me.Label61.AutoSize = True
        Me.Label61.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label61.Location = New System.Drawing.Point(3, 3)
        Me.Label61.Name = "Label61"
        Me.Label61.Size = New System.Drawing.Size(240, 15)
        Me.Label61.TabIndex = 69
        Me.Label61.Text = "Speicherdatum im Betriebstagebuch"
        Me.cbAbDatumEinlesen.AutoSize = True
        Me.cbAbDatumEinlesen.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cbAbDatumEinlesen.Location = New System.Drawing.Point(22, 46)
        Me.cbAbDatumEinlesen.Name = "cbAbDatumEinlesen"
        Me.cbAbDatumEinlesen.Size = New System.Drawing.Size(222, 19)
        Me.cbAbDatumEinlesen.TabIndex = 28
        Me.cbAbDatumEinlesen.Text = "Datenimport von diesem Datum bis "
        Me.ToolTip1.SetToolTip(Me.cbAbDatumEinlesen, "Daten rückwirkend einlesen." & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Es werden alle Daten aus den verfügbaren Dateien vom angegebene" & _
                "n Datum bis heute eingelesen." & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Hier muss das Datum im Dateinamen e" & _
                "nthalten sein. " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10))
        Me.cbAbDatumEinlesen.UseVisualStyleBackColor = True
        Me.Button10.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button10.Location = New System.Drawing.Point(481, 43)
        Me.Button10.Name = "Button10"
        Me.Button10.Size = New System.Drawing.Size(49, 23)
        Me.Button10.TabIndex = 29
        Me.Button10.Text = "Stop"
        Me.Button10.UseVisualStyleBackColor = True
        Me.Button10.Visible = False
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
        Me.Label68.AutoSize = True
        Me.Label68.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label68.Location = New System.Drawing.Point(3, 3)
        Me.Label68.Name = "Label68"
        Me.Label68.Size = New System.Drawing.Size(156, 15)
        Me.Label68.TabIndex = 70
        Me.Label68.Text = "Auswahl der Parameter"
        Me.CBEinParameter.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CBEinParameter.FormattingEnabled = True
        Me.CBEinParameter.Location = New System.Drawing.Point(242, 38)
        Me.CBEinParameter.Name = "CBEinParameter"
        Me.CBEinParameter.Size = New System.Drawing.Size(305, 23)
        Me.CBEinParameter.TabIndex = 41
        Me.ToolTip1.SetToolTip(Me.CBEinParameter, "Parameterliste mit aktiviertem Haken.")
        Me.RBAlleParameter.AutoSize = True
        Me.RBAlleParameter.BackColor = System.Drawing.Color.Gainsboro
        Me.RBAlleParameter.Checked = True
        Me.RBAlleParameter.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.RBAlleParameter.Location = New System.Drawing.Point(41, 19)
        Me.RBAlleParameter.Name = "RBAlleParameter"
        Me.RBAlleParameter.Size = New System.Drawing.Size(280, 19)
        Me.RBAlleParameter.TabIndex = 2
        Me.RBAlleParameter.TabStop = True
        Me.RBAlleParameter.Text = "Alle Parameter mit aktiviertem Haken auslesen"
        Me.ToolTip1.SetToolTip(Me.RBAlleParameter, "Alle Parameter mit 'Haken' werden ausgelesen")
        Me.RBAlleParameter.UseVisualStyleBackColor = False
        Me.RBEinParameter.AutoSize = True
        Me.RBEinParameter.BackColor = System.Drawing.Color.Gainsboro
        Me.RBEinParameter.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.RBEinParameter.Location = New System.Drawing.Point(41, 40)
        Me.RBEinParameter.Name = "RBEinParameter"
        Me.RBEinParameter.Size = New System.Drawing.Size(199, 19)
        Me.RBEinParameter.TabIndex = 1
        Me.RBEinParameter.Text = "Nur diesen Parameter auslesen"
        Me.ToolTip1.SetToolTip(Me.RBEinParameter, "Es wird nur der, im Klappmenü eingestellte " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Parameter ausgeslesen.")
        Me.RBEinParameter.UseVisualStyleBackColor = False
        Me.Label78.AutoSize = True
        Me.Label78.BackColor = System.Drawing.SystemColors.Control
        Me.Label78.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label78.ForeColor = System.Drawing.Color.Green
        Me.Label78.Location = New System.Drawing.Point(115, 15)
        Me.Label78.Name = "Label78"
        Me.Label78.Size = New System.Drawing.Size(240, 20)
        Me.Label78.TabIndex = 67
        Me.Label78.Text = "Zeitsteuerung Monatsbericht"
        Me.Label29.AutoSize = True
        Me.Label29.BackColor = System.Drawing.SystemColors.Control
        Me.Label29.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label29.ForeColor = System.Drawing.Color.Black
        Me.Label29.Location = New System.Drawing.Point(368, 18)
        Me.Label29.Name = "Label29"
        Me.Label29.Size = New System.Drawing.Size(241, 15)
        Me.Label29.TabIndex = 6
        Me.Label29.Text = "Eintragung der Werte in den Monatsbericht"
        Me.CBZeitsteuerung.AutoSize = True
        Me.CBZeitsteuerung.BackColor = System.Drawing.Color.LightPink
        Me.CBZeitsteuerung.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CBZeitsteuerung.Location = New System.Drawing.Point(59, 15)
        Me.CBZeitsteuerung.Name = "CBZeitsteuerung"
        Me.CBZeitsteuerung.Size = New System.Drawing.Size(53, 19)
        Me.CBZeitsteuerung.TabIndex = 39
        Me.CBZeitsteuerung.Text = "Aus "
        Me.ToolTip1.SetToolTip(Me.CBZeitsteuerung, "Zeitsteuerung AUS" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & " - Einlesen der Quelldaten erfolgt nur manuell" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Zeitsteuerung EIN" & _
                Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & " - Einlesen der Quelldaten erfolgt automatisch" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "    zum eingestellten Star" & _
                "tzeitpunkt")
        Me.CBZeitsteuerung.UseVisualStyleBackColor = False
        Me.PictureBox1.Image = CType(resources.GetObject("PictureBox1.Image"), System.Drawing.Image)
        Me.PictureBox1.Location = New System.Drawing.Point(13, 7)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(32, 32)
        Me.PictureBox1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PictureBox1.TabIndex = 5
        Me.PictureBox1.TabStop = False
        Me.Panel4.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Panel4.BackColor = System.Drawing.SystemColors.Control
        Me.Panel4.Controls.Add(Me.Label101)
        Me.Panel4.Controls.Add(Me.lbNextZykMB)
        Me.Panel4.Controls.Add(Me.Label64)
        Me.Panel4.Controls.Add(Me.MaskedUhrzeit)
        Me.Panel4.Controls.Add(Me.txtZyklusStartMinuteMB)
        Me.Panel4.Controls.Add(Me.MaskedUhrzeit0001)
        Me.Panel4.Controls.Add(Me.RBUhrzeit)
        Me.Panel4.Controls.Add(Me.txtMinuten)
        Me.Panel4.Controls.Add(Me.RBAlleMinuten)
        Me.Panel4.Location = New System.Drawing.Point(-1, 114)
        Me.Panel4.Name = "Panel4"
        Me.Panel4.Size = New System.Drawing.Size(753, 72)
        Me.Panel4.TabIndex = 71
        Me.Label101.AutoSize = True
        Me.Label101.Location = New System.Drawing.Point(240, 50)
        Me.Label101.Name = "Label101"
        Me.Label101.Size = New System.Drawing.Size(122, 15)
        Me.Label101.TabIndex = 75
        Me.Label101.Text = "Zyklusstart ab Minute"
        Me.lbNextZykMB.AutoSize = True
        Me.lbNextZykMB.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbNextZykMB.Location = New System.Drawing.Point(408, 50)
        Me.lbNextZykMB.Name = "lbNextZykMB"
        Me.lbNextZykMB.Size = New System.Drawing.Size(11, 15)
        Me.lbNextZykMB.TabIndex = 72
        Me.lbNextZykMB.Text = "-"
        Me.Label64.AutoSize = True
        Me.Label64.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label64.Location = New System.Drawing.Point(3, 4)
        Me.Label64.Name = "Label64"
        Me.Label64.Size = New System.Drawing.Size(283, 15)
        Me.Label64.TabIndex = 70
        Me.Label64.Text = "Startzeitpunkt  -  (Auslesen der Quelldaten)"
        Me.MaskedUhrzeit.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.MaskedUhrzeit.Location = New System.Drawing.Point(91, 23)
        Me.MaskedUhrzeit.Mask = "90:00"
        Me.MaskedUhrzeit.Name = "MaskedUhrzeit"
        Me.MaskedUhrzeit.Size = New System.Drawing.Size(47, 21)
        Me.MaskedUhrzeit.TabIndex = 6
        Me.MaskedUhrzeit.Text = "0500"
        Me.MaskedUhrzeit.ValidatingType = GetType(Date)
        Me.txtZyklusStartMinuteMB.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtZyklusStartMinuteMB.Location = New System.Drawing.Point(365, 47)
        Me.txtZyklusStartMinuteMB.Name = "txtZyklusStartMinuteMB"
        Me.txtZyklusStartMinuteMB.Size = New System.Drawing.Size(39, 21)
        Me.txtZyklusStartMinuteMB.TabIndex = 48
        Me.txtZyklusStartMinuteMB.Text = "00"
        Me.ToolTip1.SetToolTip(Me.txtZyklusStartMinuteMB, "Wertebereich:   0 bis 59")
        Me.MaskedUhrzeit0001.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.MaskedUhrzeit0001.Location = New System.Drawing.Point(298, 4)
        Me.MaskedUhrzeit0001.Mask = "90:00:00"
        Me.MaskedUhrzeit0001.Name = "MaskedUhrzeit0001"
        Me.MaskedUhrzeit0001.Size = New System.Drawing.Size(63, 21)
        Me.MaskedUhrzeit0001.TabIndex = 43
        Me.MaskedUhrzeit0001.Visible = False
        Me.RBUhrzeit.AutoSize = True
        Me.RBUhrzeit.Checked = True
        Me.RBUhrzeit.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.RBUhrzeit.Location = New System.Drawing.Point(42, 25)
        Me.RBUhrzeit.Name = "RBUhrzeit"
        Me.RBUhrzeit.Size = New System.Drawing.Size(131, 19)
        Me.RBUhrzeit.TabIndex = 2
        Me.RBUhrzeit.TabStop = True
        Me.RBUhrzeit.Text = "Um                      Uhr"
        Me.RBUhrzeit.UseVisualStyleBackColor = True
        Me.txtMinuten.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtMinuten.Location = New System.Drawing.Point(91, 47)
        Me.txtMinuten.Name = "txtMinuten"
        Me.txtMinuten.Size = New System.Drawing.Size(47, 21)
        Me.txtMinuten.TabIndex = 5
        Me.txtMinuten.Text = "60"
        Me.RBAlleMinuten.AutoSize = True
        Me.RBAlleMinuten.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.RBAlleMinuten.Location = New System.Drawing.Point(42, 47)
        Me.RBAlleMinuten.Name = "RBAlleMinuten"
        Me.RBAlleMinuten.Size = New System.Drawing.Size(156, 19)
        Me.RBAlleMinuten.TabIndex = 3
        Me.RBAlleMinuten.Text = "Alle                      Minuten"
        Me.RBAlleMinuten.UseVisualStyleBackColor = True
        Me.Panel2.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Panel2.BackColor = System.Drawing.SystemColors.Control
        Me.Panel2.Controls.Add(Me.cbInArchivMB)
        Me.Panel2.Controls.Add(Me.Label94)
        Me.Panel2.Controls.Add(Me.CBWertÜberschreiben)
        Me.Panel2.Controls.Add(Me.ButtonSofort)
        Me.Panel2.Location = New System.Drawing.Point(-1, 279)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(748, 155)
        Me.Panel2.TabIndex = 68
        Me.cbInArchivMB.AutoSize = True
        Me.cbInArchivMB.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cbInArchivMB.Location = New System.Drawing.Point(398, 42)
        Me.cbInArchivMB.Name = "cbInArchivMB"
        Me.cbInArchivMB.Size = New System.Drawing.Size(196, 49)
        Me.cbInArchivMB.TabIndex = 74
        Me.cbInArchivMB.Text = "Ausgelesene Quelldatei in den " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Ordner 'Archiv' verschieben " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "(Nur csv_2, csv_4)"
        Me.ToolTip1.SetToolTip(Me.cbInArchivMB, resources.GetString("cbInArchivMB.ToolTip"))
        Me.cbInArchivMB.UseVisualStyleBackColor = True
        Me.Label94.AutoSize = True
        Me.Label94.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label94.Location = New System.Drawing.Point(3, 3)
        Me.Label94.Name = "Label94"
        Me.Label94.Size = New System.Drawing.Size(62, 15)
        Me.Label94.TabIndex = 71
        Me.Label94.Text = "Ausgabe"
        Me.CBWertÜberschreiben.AutoSize = True
        Me.CBWertÜberschreiben.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CBWertÜberschreiben.Location = New System.Drawing.Point(28, 25)
        Me.CBWertÜberschreiben.Name = "CBWertÜberschreiben"
        Me.CBWertÜberschreiben.Size = New System.Drawing.Size(326, 19)
        Me.CBWertÜberschreiben.TabIndex = 42
        Me.CBWertÜberschreiben.Text = "Vorhandenen Wert im Betriebstagebuch überschreiben"
        Me.ToolTip1.SetToolTip(Me.CBWertÜberschreiben, "Achtung !" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Bereits vorhandene Werte im Betriebstagebuch werden" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "ohne Nachfrage überschri" & _
                "eben.")
        Me.CBWertÜberschreiben.UseVisualStyleBackColor = True
        Me.ButtonSofort.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ButtonSofort.Image = CType(resources.GetObject("ButtonSofort.Image"), System.Drawing.Image)
        Me.ButtonSofort.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ButtonSofort.Location = New System.Drawing.Point(25, 48)
        Me.ButtonSofort.Name = "ButtonSofort"
        Me.ButtonSofort.Size = New System.Drawing.Size(320, 41)
        Me.ButtonSofort.TabIndex = 0
        Me.ButtonSofort.Text = "Start - Ausgabe in den Monatsbericht"
        Me.ButtonSofort.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ButtonSofort.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.ButtonSofort.UseVisualStyleBackColor = True
        Me.lbTimertickMB.AutoSize = True
        Me.lbTimertickMB.BackColor = System.Drawing.Color.Transparent
        Me.lbTimertickMB.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbTimertickMB.Location = New System.Drawing.Point(42, 10)
        Me.lbTimertickMB.Name = "lbTimertickMB"
        Me.lbTimertickMB.Size = New System.Drawing.Size(19, 25)
        Me.lbTimertickMB.TabIndex = 75
        Me.lbTimertickMB.Text = ":"
        Me.TabPage2.BackColor = System.Drawing.SystemColors.Control
        Me.TabPage2.Controls.Add(Me.Panel7)
        Me.TabPage2.Controls.Add(Me.Label77)
        Me.TabPage2.Controls.Add(Me.Label67)
        Me.TabPage2.Controls.Add(Me.CBZeitsteuerungTB)
        Me.TabPage2.Controls.Add(Me.PictureBox3)
        Me.TabPage2.Controls.Add(Me.Panel6)
        Me.TabPage2.Controls.Add(Me.Panel9)
        Me.TabPage2.Controls.Add(Me.Panel8)
        Me.TabPage2.Controls.Add(Me.lbTimerTickTB)
        Me.TabPage2.ImageIndex = 6
        Me.TabPage2.Location = New System.Drawing.Point(4, 24)
        Me.TabPage2.Name = "TabPage2"
        Me.TabPage2.Size = New System.Drawing.Size(742, 415)
        Me.TabPage2.TabIndex = 1
        Me.TabPage2.Text = "Zeitsteuerung Tagesbericht"
        Me.Panel7.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Panel7.BackColor = System.Drawing.SystemColors.Control
        Me.Panel7.Controls.Add(Me.cbInArchivTB)
        Me.Panel7.Controls.Add(Me.cbTagInMonat)
        Me.Panel7.Controls.Add(Me.Label97)
        Me.Panel7.Controls.Add(Me.ButtonSofortTB)
        Me.Panel7.Controls.Add(Me.cbMBWertÜberschreiben)
        Me.Panel7.Location = New System.Drawing.Point(-1, 271)
        Me.Panel7.Name = "Panel7"
        Me.Panel7.Size = New System.Drawing.Size(749, 268)
        Me.Panel7.TabIndex = 70
        Me.cbInArchivTB.AutoSize = True
        Me.cbInArchivTB.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cbInArchivTB.Location = New System.Drawing.Point(400, 63)
        Me.cbInArchivTB.Name = "cbInArchivTB"
        Me.cbInArchivTB.Size = New System.Drawing.Size(196, 49)
        Me.cbInArchivTB.TabIndex = 73
        Me.cbInArchivTB.Text = "Ausgelesene Quelldatei in den " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Ordner 'Archiv' verschieben " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "(Nur csv_2, csv_4)"
        Me.ToolTip1.SetToolTip(Me.cbInArchivTB, "Dateien werden nach dem Auslesen in den Ordner 'Archiv' verschoben. " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Es werden alle verfügbaren Dateien, die bis zu" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "7 Tage alt sind ausgelesen.")
        Me.cbInArchivTB.UseVisualStyleBackColor = True
        Me.cbTagInMonat.AutoSize = True
        Me.cbTagInMonat.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cbTagInMonat.Location = New System.Drawing.Point(28, 23)
        Me.cbTagInMonat.Name = "cbTagInMonat"
        Me.cbTagInMonat.Size = New System.Drawing.Size(487, 19)
        Me.cbTagInMonat.TabIndex = 28
        Me.cbTagInMonat.Text = "Auswertung (Zusammenfassung) der Tageswerte in den Monatsbericht übernehmen"
        Me.cbTagInMonat.UseVisualStyleBackColor = True
        Me.Label97.AutoSize = True
        Me.Label97.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label97.Location = New System.Drawing.Point(3, 5)
        Me.Label97.Name = "Label97"
        Me.Label97.Size = New System.Drawing.Size(62, 15)
        Me.Label97.TabIndex = 72
        Me.Label97.Text = "Ausgabe"
        Me.ButtonSofortTB.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ButtonSofortTB.Image = CType(resources.GetObject("ButtonSofortTB.Image"), System.Drawing.Image)
        Me.ButtonSofortTB.Location = New System.Drawing.Point(27, 67)
        Me.ButtonSofortTB.Name = "ButtonSofortTB"
        Me.ButtonSofortTB.Size = New System.Drawing.Size(318, 41)
        Me.ButtonSofortTB.TabIndex = 54
        Me.ButtonSofortTB.Text = "Start - Ausgabe in den Tagesbericht"
        Me.ButtonSofortTB.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ButtonSofortTB.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.ButtonSofortTB.UseVisualStyleBackColor = True
        Me.cbMBWertÜberschreiben.AutoSize = True
        Me.cbMBWertÜberschreiben.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cbMBWertÜberschreiben.Location = New System.Drawing.Point(28, 42)
        Me.cbMBWertÜberschreiben.Name = "cbMBWertÜberschreiben"
        Me.cbMBWertÜberschreiben.Size = New System.Drawing.Size(401, 19)
        Me.cbMBWertÜberschreiben.TabIndex = 68
        Me.cbMBWertÜberschreiben.Text = "Vorhandenen Wert im Betriebstagebuch überschreiben  (TB und MB)"
        Me.ToolTip1.SetToolTip(Me.cbMBWertÜberschreiben, "Achtung !" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Bereits vorhandene Werte im Betriebstagebuch werden" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "ohne Nachfrage überschri" & _
                "eben.")
        Me.cbMBWertÜberschreiben.UseVisualStyleBackColor = True
        Me.Label77.AutoSize = True
        Me.Label77.BackColor = System.Drawing.Color.Transparent
        Me.Label77.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label77.ForeColor = System.Drawing.Color.Blue
        Me.Label77.Location = New System.Drawing.Point(115, 15)
        Me.Label77.Name = "Label77"
        Me.Label77.Size = New System.Drawing.Size(230, 20)
        Me.Label77.TabIndex = 67
        Me.Label77.Text = "Zeitsteuerung Tagesbericht"
        Me.Label67.AutoSize = True
        Me.Label67.BackColor = System.Drawing.Color.Transparent
        Me.Label67.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label67.ForeColor = System.Drawing.Color.Black
        Me.Label67.Location = New System.Drawing.Point(355, 18)
        Me.Label67.Name = "Label67"
        Me.Label67.Size = New System.Drawing.Size(352, 15)
        Me.Label67.TabIndex = 49
        Me.Label67.Text = "Eintragung der Werte in den Tagesbericht oder Aufgabenplaner"
        Me.CBZeitsteuerungTB.AutoSize = True
        Me.CBZeitsteuerungTB.BackColor = System.Drawing.Color.LightPink
        Me.CBZeitsteuerungTB.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.CBZeitsteuerungTB.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CBZeitsteuerungTB.Location = New System.Drawing.Point(59, 15)
        Me.CBZeitsteuerungTB.Name = "CBZeitsteuerungTB"
        Me.CBZeitsteuerungTB.Size = New System.Drawing.Size(53, 19)
        Me.CBZeitsteuerungTB.TabIndex = 50
        Me.CBZeitsteuerungTB.Text = "Aus "
        Me.ToolTip1.SetToolTip(Me.CBZeitsteuerungTB, "Zeitsteuerung AUS" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & " - Einlesen der Quelldaten erfolgt nur manuell" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Zeitsteuerung EIN" & _
                Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & " - Einlesen der Quelldaten erfolgt automatisch" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "    zum eingestellten Star" & _
                "tzeitpunkt")
        Me.CBZeitsteuerungTB.UseVisualStyleBackColor = False
        Me.PictureBox3.Image = CType(resources.GetObject("PictureBox3.Image"), System.Drawing.Image)
        Me.PictureBox3.Location = New System.Drawing.Point(13, 7)
        Me.PictureBox3.Name = "PictureBox3"
        Me.PictureBox3.Size = New System.Drawing.Size(32, 32)
        Me.PictureBox3.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PictureBox3.TabIndex = 48
        Me.PictureBox3.TabStop = False
        Me.Panel6.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Panel6.BackColor = System.Drawing.Color.Gainsboro
        Me.Panel6.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel6.Controls.Add(Me.Label69)
        Me.Panel6.Controls.Add(Me.CBEinParameterTB)
        Me.Panel6.Controls.Add(Me.RBEinParameterTB)
        Me.Panel6.Controls.Add(Me.RBAlleParameterTB)
        Me.Panel6.Location = New System.Drawing.Point(-1, 47)
        Me.Panel6.Name = "Panel6"
        Me.Panel6.Size = New System.Drawing.Size(744, 65)
        Me.Panel6.TabIndex = 69
        Me.Label69.AutoSize = True
        Me.Label69.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label69.Location = New System.Drawing.Point(3, 3)
        Me.Label69.Name = "Label69"
        Me.Label69.Size = New System.Drawing.Size(156, 15)
        Me.Label69.TabIndex = 71
        Me.Label69.Text = "Auswahl der Parameter"
        Me.CBEinParameterTB.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CBEinParameterTB.FormattingEnabled = True
        Me.CBEinParameterTB.Location = New System.Drawing.Point(244, 36)
        Me.CBEinParameterTB.Name = "CBEinParameterTB"
        Me.CBEinParameterTB.Size = New System.Drawing.Size(299, 23)
        Me.CBEinParameterTB.TabIndex = 51
        Me.ToolTip1.SetToolTip(Me.CBEinParameterTB, "Parameterliste mit aktiviertem Haken.")
        Me.RBEinParameterTB.AutoSize = True
    End Sub

End Class
