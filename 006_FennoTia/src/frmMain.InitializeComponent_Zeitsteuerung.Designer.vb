Partial Class frmMain
    Inherits System.Windows.Forms.Form

    'Hinweis: Die folgende Prozedur ist für den Windows Form-Designer erforderlich.
    'Das Bearbeiten ist mit dem Windows Form-Designer möglich.  
    'Das Bearbeiten mit dem Code-Editor ist nicht möglich.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponentPart4()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmMain))
        Me.Label68.Location = New System.Drawing.Point(3, 3)
        Me.Label68.Name = "Label68"
        Me.Label68.Size = New System.Drawing.Size(156, 15)
        Me.Label68.TabIndex = 70
        Me.Label68.Text = "Auswahl der Parameter"
        Me.CBEinParameter.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CBEinParameter.FormattingEnabled = True
        Me.CBEinParameter.Location = New System.Drawing.Point(242, 38)
        Me.CBEinParameter.Name = "CBEinParameter"
        Me.CBEinParameter.Size = New System.Drawing.Size(216, 23)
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
        Me.ToolTip1.SetToolTip(Me.CBZeitsteuerung, "Zeitsteuerung AUS" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & " - Einlesen der Quelldaten erfolg" & _
                "t nur manuell" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Zeitsteuerung EIN" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & " - Einle" & _
                "sen der Quelldaten erfolgt automatisch" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "    zum eingestellten Startzeitpunkt")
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
        Me.Panel4.Controls.Add(Me.Label102)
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
        Me.Label102.AutoSize = True
        Me.Label102.Location = New System.Drawing.Point(239, 50)
        Me.Label102.Name = "Label102"
        Me.Label102.Size = New System.Drawing.Size(122, 15)
        Me.Label102.TabIndex = 75
        Me.Label102.Text = "Zyklusstart ab Minute"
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
        Me.Panel2.Controls.Add(Me.cbOPCNichtAuslesen)
        Me.Panel2.Controls.Add(Me.cbInArchivMB)
        Me.Panel2.Controls.Add(Me.Label94)
        Me.Panel2.Controls.Add(Me.CBWertÜberschreiben)
        Me.Panel2.Controls.Add(Me.ButtonSofort)
        Me.Panel2.Location = New System.Drawing.Point(-1, 260)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(748, 156)
        Me.Panel2.TabIndex = 68
        Me.cbOPCNichtAuslesen.AutoSize = True
        Me.cbOPCNichtAuslesen.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cbOPCNichtAuslesen.Location = New System.Drawing.Point(361, 75)
        Me.cbOPCNichtAuslesen.Name = "cbOPCNichtAuslesen"
        Me.cbOPCNichtAuslesen.Size = New System.Drawing.Size(170, 19)
        Me.cbOPCNichtAuslesen.TabIndex = 75
        Me.cbOPCNichtAuslesen.Text = "OPC-Daten nicht auslesen"
        Me.ToolTip1.SetToolTip(Me.cbOPCNichtAuslesen, resources.GetString("cbOPCNichtAuslesen.ToolTip"))
        Me.cbOPCNichtAuslesen.UseVisualStyleBackColor = True
        Me.cbInArchivMB.AutoSize = True
        Me.cbInArchivMB.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cbInArchivMB.Location = New System.Drawing.Point(42, 21)
        Me.cbInArchivMB.Name = "cbInArchivMB"
        Me.cbInArchivMB.Size = New System.Drawing.Size(446, 19)
        Me.cbInArchivMB.TabIndex = 74
        Me.cbInArchivMB.Text = "Ausgelesene Quelldatei in den Ordner 'Archiv' verschieben (Nur csv_2, csv_4)"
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
        Me.CBWertÜberschreiben.Location = New System.Drawing.Point(42, 40)
        Me.CBWertÜberschreiben.Name = "CBWertÜberschreiben"
        Me.CBWertÜberschreiben.Size = New System.Drawing.Size(326, 19)
        Me.CBWertÜberschreiben.TabIndex = 42
        Me.CBWertÜberschreiben.Text = "Vorhandenen Wert im Betriebstagebuch überschreiben"
        Me.ToolTip1.SetToolTip(Me.CBWertÜberschreiben, "Achtung !" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Bereits vorhandene Werte im Betriebstagebuch werden" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "ohne Nachfrage überschrieben.")
        Me.CBWertÜberschreiben.UseVisualStyleBackColor = True
        Me.ButtonSofort.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ButtonSofort.Image = CType(resources.GetObject("ButtonSofort.Image"), System.Drawing.Image)
        Me.ButtonSofort.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ButtonSofort.Location = New System.Drawing.Point(42, 64)
        Me.ButtonSofort.Name = "ButtonSofort"
        Me.ButtonSofort.Size = New System.Drawing.Size(301, 38)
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
        Me.Panel7.Location = New System.Drawing.Point(-1, 275)
        Me.Panel7.Name = "Panel7"
        Me.Panel7.Size = New System.Drawing.Size(749, 194)
        Me.Panel7.TabIndex = 70
        Me.cbInArchivTB.AutoSize = True
        Me.cbInArchivTB.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cbInArchivTB.Location = New System.Drawing.Point(42, 21)
        Me.cbInArchivTB.Name = "cbInArchivTB"
        Me.cbInArchivTB.Size = New System.Drawing.Size(446, 19)
        Me.cbInArchivTB.TabIndex = 73
        Me.cbInArchivTB.Text = "Ausgelesene Quelldatei in den Ordner 'Archiv' verschieben (Nur csv_2, csv_4)"
        Me.ToolTip1.SetToolTip(Me.cbInArchivTB, "Dateien werden nach dem Auslesen in den Ordner 'Archiv' verschoben. " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Es werden alle verf" & _
                "ügbaren Dateien, die bis zu" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "7 Tage alt sind ausgelesen.")
        Me.cbInArchivTB.UseVisualStyleBackColor = True
        Me.cbTagInMonat.AutoSize = True
        Me.cbTagInMonat.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cbTagInMonat.Location = New System.Drawing.Point(42, 40)
        Me.cbTagInMonat.Name = "cbTagInMonat"
        Me.cbTagInMonat.Size = New System.Drawing.Size(487, 19)
        Me.cbTagInMonat.TabIndex = 28
        Me.cbTagInMonat.Text = "Auswertung (Zusammenfassung) der Tageswerte in den Monatsbericht übernehmen"
        Me.cbTagInMonat.UseVisualStyleBackColor = True
        Me.Label97.AutoSize = True
        Me.Label97.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label97.Location = New System.Drawing.Point(3, 3)
        Me.Label97.Name = "Label97"
        Me.Label97.Size = New System.Drawing.Size(62, 15)
        Me.Label97.TabIndex = 72
        Me.Label97.Text = "Ausgabe"
        Me.ButtonSofortTB.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ButtonSofortTB.Image = CType(resources.GetObject("ButtonSofortTB.Image"), System.Drawing.Image)
        Me.ButtonSofortTB.Location = New System.Drawing.Point(41, 81)
        Me.ButtonSofortTB.Name = "ButtonSofortTB"
        Me.ButtonSofortTB.Size = New System.Drawing.Size(281, 38)
        Me.ButtonSofortTB.TabIndex = 54
        Me.ButtonSofortTB.Text = "Start - Ausgabe in den Tagesbericht"
        Me.ButtonSofortTB.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ButtonSofortTB.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.ButtonSofortTB.UseVisualStyleBackColor = True
        Me.cbMBWertÜberschreiben.AutoSize = True
        Me.cbMBWertÜberschreiben.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cbMBWertÜberschreiben.Location = New System.Drawing.Point(42, 59)
        Me.cbMBWertÜberschreiben.Name = "cbMBWertÜberschreiben"
        Me.cbMBWertÜberschreiben.Size = New System.Drawing.Size(401, 19)
        Me.cbMBWertÜberschreiben.TabIndex = 68
        Me.cbMBWertÜberschreiben.Text = "Vorhandenen Wert im Betriebstagebuch überschreiben  (TB und MB)"
        Me.ToolTip1.SetToolTip(Me.cbMBWertÜberschreiben, "Achtung !" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Bereits vorhandene Werte im Betriebstagebuch werden" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "ohne Nachfrage überschrieben.")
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
        Me.Label67.Size = New System.Drawing.Size(234, 15)
        Me.Label67.TabIndex = 49
        Me.Label67.Text = "Eintragung der Werte in den Tagesbericht"
        Me.CBZeitsteuerungTB.AutoSize = True
        Me.CBZeitsteuerungTB.BackColor = System.Drawing.Color.LightPink
        Me.CBZeitsteuerungTB.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.CBZeitsteuerungTB.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CBZeitsteuerungTB.Location = New System.Drawing.Point(59, 15)
        Me.CBZeitsteuerungTB.Name = "CBZeitsteuerungTB"
        Me.CBZeitsteuerungTB.Size = New System.Drawing.Size(53, 19)
        Me.CBZeitsteuerungTB.TabIndex = 50
        Me.CBZeitsteuerungTB.Text = "Aus "
        Me.ToolTip1.SetToolTip(Me.CBZeitsteuerungTB, "Zeitsteuerung AUS" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & " - Einlesen der Quelldaten erfolg" & _
                "t nur manuell" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Zeitsteuerung EIN" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & " - Einle" & _
                "sen der Quelldaten erfolgt automatisch" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "    zum eingestellten Startzeitpunkt")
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
        Me.CBEinParameterTB.Size = New System.Drawing.Size(216, 23)
        Me.CBEinParameterTB.TabIndex = 51
        Me.ToolTip1.SetToolTip(Me.CBEinParameterTB, "Parameterliste mit aktiviertem Haken.")
        Me.RBEinParameterTB.AutoSize = True
        Me.RBEinParameterTB.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.RBEinParameterTB.Location = New System.Drawing.Point(41, 39)
        Me.RBEinParameterTB.Name = "RBEinParameterTB"
        Me.RBEinParameterTB.Size = New System.Drawing.Size(199, 19)
        Me.RBEinParameterTB.TabIndex = 45
        Me.RBEinParameterTB.Text = "Nur diesen Parameter auslesen"
        Me.ToolTip1.SetToolTip(Me.RBEinParameterTB, "Es wird nur der, im Klappmenü eingestellte " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Parameter ausgeslesen.")
        Me.RBEinParameterTB.UseVisualStyleBackColor = True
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
        Me.Panel9.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Panel9.BackColor = System.Drawing.Color.Gainsboro
        Me.Panel9.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel9.Controls.Add(Me.cbWerteVortagUndAktutagTB)
        Me.Panel9.Controls.Add(Me.Label96)
        Me.Panel9.Controls.Add(Me.ProgressBarTB)
        Me.Panel9.Controls.Add(Me.DTPAbfrageDatumTB)
        Me.Panel9.Controls.Add(Me.Button11)
        Me.Panel9.Controls.Add(Me.CBAufVortagTB)
        Me.Panel9.Controls.Add(Me.cbAbDatumEinlesenTB)
        Me.Panel9.Location = New System.Drawing.Point(-1, 183)
        Me.Panel9.Name = "Panel9"
        Me.Panel9.Size = New System.Drawing.Size(744, 92)
        Me.Panel9.TabIndex = 72
        Me.cbWerteVortagUndAktutagTB.AutoSize = True
        Me.cbWerteVortagUndAktutagTB.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cbWerteVortagUndAktutagTB.Location = New System.Drawing.Point(41, 68)
        Me.cbWerteVortagUndAktutagTB.Name = "cbWerteVortagUndAktutagTB"
        Me.cbWerteVortagUndAktutagTB.Size = New System.Drawing.Size(524, 19)
        Me.cbWerteVortagUndAktutagTB.TabIndex = 72
        Me.cbWerteVortagUndAktutagTB.Text = "Werte vom Vortag + aktuellen Tag lesen (Zeitstempel aus der Quelldatei) (Nur für " & _
            "Typ csv_4)"
        Me.ToolTip1.SetToolTip(Me.cbWerteVortagUndAktutagTB, "Wenn in einer Quelldatei der Vortag + der aktuelle Tag gemeinsam" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "gespeichert" & _
                " sind, dann werden beide Tage eingelesen." & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "-> Aktueller Tag = Abfragedatum")
        Me.cbWerteVortagUndAktutagTB.UseVisualStyleBackColor = True
        Me.Label96.AutoSize = True
        Me.Label96.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label96.Location = New System.Drawing.Point(3, 3)
        Me.Label96.Name = "Label96"
        Me.Label96.Size = New System.Drawing.Size(619, 15)
        Me.Label96.TabIndex = 70
        Me.Label96.Text = "Speicherdatum im Betriebstagebuch,   Zeitstempel der Quelldatei  (falls Datum im " & _
            "Dateinamen)"
        Me.ProgressBarTB.Location = New System.Drawing.Point(422, 46)
        Me.ProgressBarTB.Name = "ProgressBarTB"
        Me.ProgressBarTB.Size = New System.Drawing.Size(132, 19)
        Me.ProgressBarTB.Step = 1
        Me.ProgressBarTB.TabIndex = 33
        Me.ProgressBarTB.Visible = False
        Me.DTPAbfrageDatumTB.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.DTPAbfrageDatumTB.Location = New System.Drawing.Point(25, 23)
        Me.DTPAbfrageDatumTB.Name = "DTPAbfrageDatumTB"
        Me.DTPAbfrageDatumTB.Size = New System.Drawing.Size(266, 21)
        Me.DTPAbfrageDatumTB.TabIndex = 25
        Me.Button11.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button11.Location = New System.Drawing.Point(358, 44)
        Me.Button11.Name = "Button11"
        Me.Button11.Size = New System.Drawing.Size(56, 23)
        Me.Button11.TabIndex = 32
        Me.Button11.Text = "Stop"
        Me.Button11.UseVisualStyleBackColor = True
        Me.Button11.Visible = False
        Me.CBAufVortagTB.AutoSize = True
        Me.CBAufVortagTB.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CBAufVortagTB.Location = New System.Drawing.Point(305, 25)
        Me.CBAufVortagTB.Name = "CBAufVortagTB"
        Me.CBAufVortagTB.Size = New System.Drawing.Size(281, 19)
        Me.CBAufVortagTB.TabIndex = 27
        Me.CBAufVortagTB.Text = "Speicherdatum = Vortag  (Zeitstempel in Datei)"
        Me.ToolTip1.SetToolTip(Me.CBAufVortagTB, "Wenn das PLS die Quelldateien zum aktuellen Tag liefert (z.B. um 0 Uhr)" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "dann werden die dari" & _
                "n enthaltenen Daten auf den Vortag (im Betriebstagebuch) gespeichert.")
        Me.CBAufVortagTB.UseVisualStyleBackColor = True
        Me.cbAbDatumEinlesenTB.AutoSize = True
        Me.cbAbDatumEinlesenTB.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cbAbDatumEinlesenTB.Location = New System.Drawing.Point(41, 47)
        Me.cbAbDatumEinlesenTB.Name = "cbAbDatumEinlesenTB"
        Me.cbAbDatumEinlesenTB.Size = New System.Drawing.Size(313, 19)
        Me.cbAbDatumEinlesenTB.TabIndex = 31
        Me.cbAbDatumEinlesenTB.Text = "Datenimport von diesem Datum bis heute (Zeitraum)"
        Me.ToolTip1.SetToolTip(Me.cbAbDatumEinlesenTB, "Daten rückwirkend einlesen." & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Es werden alle Daten aus den verfügbaren" & _
                " Dateien vom angegebenen Datum bis heute eingelesen." & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Hier muss das D" & _
                "atum im Dateinamen enthalten sein. " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10))
        Me.cbAbDatumEinlesenTB.UseVisualStyleBackColor = True
        Me.Panel8.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Panel8.BackColor = System.Drawing.SystemColors.Control
        Me.Panel8.Controls.Add(Me.Label101)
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
        Me.Label101.AutoSize = True
        Me.Label101.Location = New System.Drawing.Point(240, 48)
        Me.Label101.Name = "Label101"
        Me.Label101.Size = New System.Drawing.Size(122, 15)
        Me.Label101.TabIndex = 74
        Me.Label101.Text = "Zyklusstart ab Minute"
        Me.lbNextZykTB.AutoSize = True
        Me.lbNextZykTB.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbNextZykTB.Location = New System.Drawing.Point(411, 48)
        Me.lbNextZykTB.Name = "lbNextZykTB"
        Me.lbNextZykTB.Size = New System.Drawing.Size(11, 15)
        Me.lbNextZykTB.TabIndex = 72
        Me.lbNextZykTB.Text = "-"
        Me.Label95.AutoSize = True
        Me.Label95.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label95.Location = New System.Drawing.Point(3, 3)
        Me.Label95.Name = "Label95"
        Me.Label95.Size = New System.Drawing.Size(283, 15)
        Me.Label95.TabIndex = 73
        Me.Label95.Text = "Startzeitpunkt  -  (Auslesen der Quelldaten)"
        Me.txtZyklusStartMinuteTB.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtZyklusStartMinuteTB.Location = New System.Drawing.Point(365, 45)
        Me.txtZyklusStartMinuteTB.Name = "txtZyklusStartMinuteTB"
        Me.txtZyklusStartMinuteTB.Size = New System.Drawing.Size(34, 21)
        Me.txtZyklusStartMinuteTB.TabIndex = 46
        Me.txtZyklusStartMinuteTB.Text = "00"
        Me.ToolTip1.SetToolTip(Me.txtZyklusStartMinuteTB, "Wertebereich:   0 bis 59")
        Me.txtMinutenTB.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtMinutenTB.Location = New System.Drawing.Point(90, 45)
        Me.txtMinutenTB.Name = "txtMinutenTB"
        Me.txtMinutenTB.Size = New System.Drawing.Size(47, 21)
        Me.txtMinutenTB.TabIndex = 5
        Me.txtMinutenTB.Text = "60"
        Me.MaskedUhrzeit0001TB.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.MaskedUhrzeit0001TB.Location = New System.Drawing.Point(301, 6)
        Me.MaskedUhrzeit0001TB.Mask = "90:00:00"
        Me.MaskedUhrzeit0001TB.Name = "MaskedUhrzeit0001TB"
        Me.MaskedUhrzeit0001TB.Size = New System.Drawing.Size(54, 21)
        Me.MaskedUhrzeit0001TB.TabIndex = 43
        Me.MaskedUhrzeit0001TB.Visible = False
        Me.MaskedUhrzeitTB.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.MaskedUhrzeitTB.Location = New System.Drawing.Point(90, 22)
        Me.MaskedUhrzeitTB.Mask = "90:00"
        Me.MaskedUhrzeitTB.Name = "MaskedUhrzeitTB"
        Me.MaskedUhrzeitTB.Size = New System.Drawing.Size(47, 21)
        Me.MaskedUhrzeitTB.TabIndex = 6
        Me.MaskedUhrzeitTB.Text = "0500"
        Me.MaskedUhrzeitTB.ValidatingType = GetType(Date)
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
        Me.RBAlleMinutenTB.AutoSize = True
        Me.RBAlleMinutenTB.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.RBAlleMinutenTB.Location = New System.Drawing.Point(41, 46)
        Me.RBAlleMinutenTB.Name = "RBAlleMinutenTB"
        Me.RBAlleMinutenTB.Size = New System.Drawing.Size(156, 19)
        Me.RBAlleMinutenTB.TabIndex = 3
        Me.RBAlleMinutenTB.Text = "Alle                      Minuten"
        Me.RBAlleMinutenTB.UseVisualStyleBackColor = True
        Me.lbTimerTickTB.AutoSize = True
        Me.lbTimerTickTB.BackColor = System.Drawing.Color.Transparent
        Me.lbTimerTickTB.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbTimerTickTB.Location = New System.Drawing.Point(42, 10)
        Me.lbTimerTickTB.Name = "lbTimerTickTB"
        Me.lbTimerTickTB.Size = New System.Drawing.Size(19, 25)
        Me.lbTimerTickTB.TabIndex = 74
        Me.lbTimerTickTB.Text = ":"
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
        Me.Panel13.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Panel13.BackColor = System.Drawing.SystemColors.Control
        Me.Panel13.Controls.Add(Me.Label100)
        Me.Panel13.Controls.Add(Me.ButtonSofortSB)
        Me.Panel13.Location = New System.Drawing.Point(-1, 279)
        Me.Panel13.Name = "Panel13"
        Me.Panel13.Size = New System.Drawing.Size(748, 198)
        Me.Panel13.TabIndex = 74
        Me.Label100.AutoSize = True
        Me.Label100.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label100.Location = New System.Drawing.Point(3, 3)
        Me.Label100.Name = "Label100"
        Me.Label100.Size = New System.Drawing.Size(62, 15)
        Me.Label100.TabIndex = 71
        Me.Label100.Text = "Ausgabe"
        Me.ButtonSofortSB.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ButtonSofortSB.Image = CType(resources.GetObject("ButtonSofortSB.Image"), System.Drawing.Image)
        Me.ButtonSofortSB.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ButtonSofortSB.Location = New System.Drawing.Point(41, 25)
        Me.ButtonSofortSB.Name = "ButtonSofortSB"
        Me.ButtonSofortSB.Size = New System.Drawing.Size(385, 38)
        Me.ButtonSofortSB.TabIndex = 64
        Me.ButtonSofortSB.Text = "Start - Ausgabe in den Bericht für Sonderbauwerke"
        Me.ButtonSofortSB.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ButtonSofortSB.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.ButtonSofortSB.UseVisualStyleBackColor = True
        Me.Panel12.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Panel12.BackColor = System.Drawing.Color.Gainsboro
        Me.Panel12.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel12.Controls.Add(Me.dtpAbfrageDatumSB)
        Me.Panel12.Controls.Add(Me.cbAufVortagSB)
        Me.Panel12.Controls.Add(Me.Label99)
        Me.Panel12.Location = New System.Drawing.Point(-1, 223)
        Me.Panel12.Name = "Panel12"
        Me.Panel12.Size = New System.Drawing.Size(746, 56)
        Me.Panel12.TabIndex = 73
        Me.dtpAbfrageDatumSB.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.dtpAbfrageDatumSB.Location = New System.Drawing.Point(21, 24)
        Me.dtpAbfrageDatumSB.Name = "dtpAbfrageDatumSB"
        Me.dtpAbfrageDatumSB.Size = New System.Drawing.Size(261, 21)
        Me.dtpAbfrageDatumSB.TabIndex = 25
        Me.cbAufVortagSB.AutoSize = True
        Me.cbAufVortagSB.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cbAufVortagSB.Location = New System.Drawing.Point(293, 18)
        Me.cbAufVortagSB.Name = "cbAufVortagSB"
        Me.cbAufVortagSB.Size = New System.Drawing.Size(228, 34)
        Me.cbAufVortagSB.TabIndex = 27
        Me.cbAufVortagSB.Text = "Speicherdatum auf Vortag einstellen" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "(Nur ak" & _
            "tiv, wenn Zeitsteuerung = EIN)"
        Me.cbAufVortagSB.UseVisualStyleBackColor = True
        Me.Label99.AutoSize = True
        Me.Label99.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label99.Location = New System.Drawing.Point(3, 3)
        Me.Label99.Name = "Label99"
        Me.Label99.Size = New System.Drawing.Size(240, 15)
        Me.Label99.TabIndex = 69
        Me.Label99.Text = "Speicherdatum im Betriebstagebuch"
        Me.Panel11.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Panel11.BackColor = System.Drawing.SystemColors.Control
        Me.Panel11.Controls.Add(Me.Label103)
        Me.Panel11.Controls.Add(Me.lbNextZykSB)
        Me.Panel11.Controls.Add(Me.Label98)
        Me.Panel11.Controls.Add(Me.txtMinutenSB)
        Me.Panel11.Controls.Add(Me.MaskedUhrzeitSB)
        Me.Panel11.Controls.Add(Me.rbAlleMinutenSB)
        Me.Panel11.Controls.Add(Me.rbUhrzeitSB)
        Me.Panel11.Controls.Add(Me.txOPCistTrueDelaySB)
        Me.Panel11.Controls.Add(Me.MaskedUhrzeit0001SB)
        Me.Panel11.Controls.Add(Me.GroupBox26)
        Me.Panel11.Controls.Add(Me.rbOPCistTrueSB)
        Me.Panel11.Controls.Add(Me.cbOPCistTrueSB)
        Me.Panel11.Controls.Add(Me.txtZyklusStartMinuteSB)
        Me.Panel11.Controls.Add(Me.lbOPCistTrueDBNrSB)
        Me.Panel11.Controls.Add(Me.Label91)
        Me.Panel11.Location = New System.Drawing.Point(-1, 114)
        Me.Panel11.Name = "Panel11"
        Me.Panel11.Size = New System.Drawing.Size(748, 109)
        Me.Panel11.TabIndex = 72
        Me.Label103.AutoSize = True
        Me.Label103.Location = New System.Drawing.Point(229, 48)
        Me.Label103.Name = "Label103"
        Me.Label103.Size = New System.Drawing.Size(122, 15)
        Me.Label103.TabIndex = 75
        Me.Label103.Text = "Zyklusstart ab Minute"
        Me.lbNextZykSB.AutoSize = True
        Me.lbNextZykSB.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbNextZykSB.Location = New System.Drawing.Point(395, 48)
        Me.lbNextZykSB.Name = "lbNextZykSB"
        Me.lbNextZykSB.Size = New System.Drawing.Size(11, 15)
        Me.lbNextZykSB.TabIndex = 71
        Me.lbNextZykSB.Text = "-"
        Me.Label98.AutoSize = True
        Me.Label98.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label98.Location = New System.Drawing.Point(3, 3)
        Me.Label98.Name = "Label98"
        Me.Label98.Size = New System.Drawing.Size(283, 15)
        Me.Label98.TabIndex = 73
        Me.Label98.Text = "Startzeitpunkt  -  (Auslesen der Quelldaten)"
        Me.txtMinutenSB.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtMinutenSB.Location = New System.Drawing.Point(92, 46)
        Me.txtMinutenSB.Name = "txtMinutenSB"
        Me.txtMinutenSB.Size = New System.Drawing.Size(47, 21)
        Me.txtMinutenSB.TabIndex = 5
        Me.txtMinutenSB.Text = "60"
        Me.MaskedUhrzeitSB.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.MaskedUhrzeitSB.Location = New System.Drawing.Point(92, 22)
        Me.MaskedUhrzeitSB.Mask = "90:00"
        Me.MaskedUhrzeitSB.Name = "MaskedUhrzeitSB"
        Me.MaskedUhrzeitSB.Size = New System.Drawing.Size(47, 21)
        Me.MaskedUhrzeitSB.TabIndex = 6
        Me.MaskedUhrzeitSB.Text = "0500"
        Me.MaskedUhrzeitSB.ValidatingType = GetType(Date)
        Me.rbAlleMinutenSB.AutoSize = True
        Me.rbAlleMinutenSB.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rbAlleMinutenSB.Location = New System.Drawing.Point(41, 47)
        Me.rbAlleMinutenSB.Name = "rbAlleMinutenSB"
        Me.rbAlleMinutenSB.Size = New System.Drawing.Size(156, 19)
        Me.rbAlleMinutenSB.TabIndex = 3
        Me.rbAlleMinutenSB.Text = "Alle                      Minuten"
        Me.rbAlleMinutenSB.UseVisualStyleBackColor = True
        Me.rbUhrzeitSB.AutoSize = True
        Me.rbUhrzeitSB.Checked = True
        Me.rbUhrzeitSB.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rbUhrzeitSB.Location = New System.Drawing.Point(41, 24)
        Me.rbUhrzeitSB.Name = "rbUhrzeitSB"
        Me.rbUhrzeitSB.Size = New System.Drawing.Size(131, 19)
        Me.rbUhrzeitSB.TabIndex = 2
        Me.rbUhrzeitSB.TabStop = True
        Me.rbUhrzeitSB.Text = "Um                      Uhr"
        Me.rbUhrzeitSB.UseVisualStyleBackColor = True
        Me.txOPCistTrueDelaySB.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txOPCistTrueDelaySB.Location = New System.Drawing.Point(416, 84)
        Me.txOPCistTrueDelaySB.Name = "txOPCistTrueDelaySB"
        Me.txOPCistTrueDelaySB.Size = New System.Drawing.Size(34, 21)
        Me.txOPCistTrueDelaySB.TabIndex = 66
        Me.txOPCistTrueDelaySB.Text = "60"
        Me.ToolTip1.SetToolTip(Me.txOPCistTrueDelaySB, "Wiedereinschaltverzögerung")
        Me.MaskedUhrzeit0001SB.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.MaskedUhrzeit0001SB.Location = New System.Drawing.Point(202, 24)
        Me.MaskedUhrzeit0001SB.Mask = "90:00:00"
        Me.MaskedUhrzeit0001SB.Name = "MaskedUhrzeit0001SB"
        Me.MaskedUhrzeit0001SB.Size = New System.Drawing.Size(63, 21)
        Me.MaskedUhrzeit0001SB.TabIndex = 43
        Me.MaskedUhrzeit0001SB.Visible = False
        Me.GroupBox26.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox26.Location = New System.Drawing.Point(30, 67)
        Me.GroupBox26.Name = "GroupBox26"
        Me.GroupBox26.Size = New System.Drawing.Size(697, 10)
        Me.GroupBox26.TabIndex = 70
        Me.GroupBox26.TabStop = False
        Me.rbOPCistTrueSB.AutoSize = True
        Me.rbOPCistTrueSB.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rbOPCistTrueSB.Location = New System.Drawing.Point(41, 85)
        Me.rbOPCistTrueSB.Name = "rbOPCistTrueSB"
        Me.rbOPCistTrueSB.Size = New System.Drawing.Size(150, 19)
        Me.rbOPCistTrueSB.TabIndex = 63
        Me.rbOPCistTrueSB.Text = "Start per OPC = True/1 "
        Me.ToolTip1.SetToolTip(Me.rbOPCistTrueSB, "Es wird nur der, im Klappmenü eingestellte " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Parameter ausgeslesen.")
        Me.rbOPCistTrueSB.UseVisualStyleBackColor = True
        Me.cbOPCistTrueSB.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbOPCistTrueSB.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cbOPCistTrueSB.FormattingEnabled = True
        Me.cbOPCistTrueSB.Location = New System.Drawing.Point(194, 82)
        Me.cbOPCistTrueSB.Name = "cbOPCistTrueSB"
    End Sub

End Class
