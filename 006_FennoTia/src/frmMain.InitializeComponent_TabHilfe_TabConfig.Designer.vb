Partial Class frmMain
    Inherits System.Windows.Forms.Form

    'Hinweis: Die folgende Prozedur ist für den Windows Form-Designer erforderlich.
    'Das Bearbeiten ist mit dem Windows Form-Designer möglich.  
    'Das Bearbeiten mit dem Code-Editor ist nicht möglich.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponentPart5()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmMain))
        Me.cbOPCistTrueSB.Size = New System.Drawing.Size(216, 23)
        Me.cbOPCistTrueSB.TabIndex = 64
        Me.ToolTip1.SetToolTip(Me.cbOPCistTrueSB, "Parameterliste mit aktiviertem Haken.")
        Me.txtZyklusStartMinuteSB.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtZyklusStartMinuteSB.Location = New System.Drawing.Point(357, 45)
        Me.txtZyklusStartMinuteSB.Name = "txtZyklusStartMinuteSB"
        Me.txtZyklusStartMinuteSB.Size = New System.Drawing.Size(32, 21)
        Me.txtZyklusStartMinuteSB.TabIndex = 68
        Me.txtZyklusStartMinuteSB.Text = "00"
        Me.ToolTip1.SetToolTip(Me.txtZyklusStartMinuteSB, "Wertebereich:   0 bis 59")
        Me.lbOPCistTrueDBNrSB.AutoSize = True
        Me.lbOPCistTrueDBNrSB.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbOPCistTrueDBNrSB.Location = New System.Drawing.Point(523, 89)
        Me.lbOPCistTrueDBNrSB.Name = "lbOPCistTrueDBNrSB"
        Me.lbOPCistTrueDBNrSB.Size = New System.Drawing.Size(37, 15)
        Me.lbOPCistTrueDBNrSB.TabIndex = 65
        Me.lbOPCistTrueDBNrSB.Text = "DBNr"
        Me.lbOPCistTrueDBNrSB.Visible = False
        Me.Label91.AutoSize = True
        Me.Label91.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label91.Location = New System.Drawing.Point(453, 88)
        Me.Label91.Name = "Label91"
        Me.Label91.Size = New System.Drawing.Size(64, 15)
        Me.Label91.TabIndex = 67
        Me.Label91.Text = "Verz. (sec)"
        Me.ToolTip1.SetToolTip(Me.Label91, "Wiedereinschaltverzögerung")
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
        Me.cbEinParameterSB.Size = New System.Drawing.Size(216, 23)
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
        Me.ToolTip1.SetToolTip(Me.cbZeitsteuerungSB, "Zeitsteuerung AUS" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & " - Einlesen der Quelldaten erfolgt nur manuell" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Zeitsteuerung EIN" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & " - Einlesen de" & _
                    "r Quelldaten erfolgt automatisch" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "    zum eingestellten Startzeitpunkt")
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
        Me.Label28.BackColor = System.Drawing.Color.DimGray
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
        Me.TabHilfe.Controls.Add(Me.pbHelpTyp4_1)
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
        Me.TabHilfe.Controls.Add(Me.pbHelpTyp1_1)
        Me.TabHilfe.Controls.Add(Me.pbHelpDB)
        Me.TabHilfe.Controls.Add(Me.pbHelpH260)
        Me.TabHilfe.Controls.Add(Me.pbHelpTyp2_1)
        Me.TabHilfe.Controls.Add(Me.pbHelpTyp2_2)
        Me.TabHilfe.Location = New System.Drawing.Point(4, 24)
        Me.TabHilfe.Margin = New System.Windows.Forms.Padding(1)
        Me.TabHilfe.Name = "TabHilfe"
        Me.TabHilfe.Padding = New System.Windows.Forms.Padding(3)
        Me.TabHilfe.Size = New System.Drawing.Size(751, 466)
        Me.TabHilfe.TabIndex = 5
        Me.TabHilfe.Text = "Kurzhilfe"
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
        Me.Label60.Location = New System.Drawing.Point(157, 4)
        Me.Label60.Name = "Label60"
        Me.Label60.Size = New System.Drawing.Size(289, 47)
        Me.Label60.TabIndex = 9
        Me.Label60.Text = "Die Quelldatei muss täglich vom Prozessleitsystem " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "aktualisiert, und in einen immer gleichen Ordner" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "auf der Festplatte gespeichert werden."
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
        Me.cbTypAlle.Location = New System.Drawing.Point(44, 15)
        Me.cbTypAlle.Name = "cbTypAlle"
        Me.cbTypAlle.Size = New System.Drawing.Size(105, 23)
        Me.cbTypAlle.TabIndex = 2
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
        'TabConfig
        '
        Me.TabConfig.BackColor = System.Drawing.SystemColors.Control
        Me.TabConfig.Controls.Add(Me.TabControl3)
        Me.TabConfig.Controls.Add(Me.lbLoggerpfad)
        Me.TabConfig.Location = New System.Drawing.Point(4, 24)
        Me.TabConfig.Name = "TabConfig"
        Me.TabConfig.Size = New System.Drawing.Size(751, 466)
        Me.TabConfig.TabIndex = 6
        Me.TabConfig.Text = "Einstellungen"
        '
        'TabControl3
        '
        Me.TabControl3.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TabControl3.Controls.Add(Me.TabPage4)
        Me.TabControl3.Controls.Add(Me.TabPage5)
        Me.TabControl3.Controls.Add(Me.TabPage6)
        Me.TabControl3.Location = New System.Drawing.Point(2, 23)
        Me.TabControl3.Name = "TabControl3"
        Me.TabControl3.Padding = New System.Drawing.Point(10, 3)
        Me.TabControl3.SelectedIndex = 0
        Me.TabControl3.Size = New System.Drawing.Size(746, 368)
        Me.TabControl3.TabIndex = 48
        '
        'TabPage4
        '
        Me.TabPage4.BackColor = System.Drawing.SystemColors.Control
        Me.TabPage4.Controls.Add(Me.cbLoggerKeinHinweisBeimBeenden)
        Me.TabPage4.Controls.Add(Me.GroupBox6)
        Me.TabPage4.Controls.Add(Me.GroupBox15)
        Me.TabPage4.Controls.Add(Me.GroupBox13)
        Me.TabPage4.Location = New System.Drawing.Point(4, 24)
        Me.TabPage4.Name = "TabPage4"
        Me.TabPage4.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage4.Size = New System.Drawing.Size(738, 340)
        Me.TabPage4.TabIndex = 0
        Me.TabPage4.Text = "Startoptionen"
        '
        'cbLoggerKeinHinweisBeimBeenden
        '
        Me.cbLoggerKeinHinweisBeimBeenden.AutoSize = True
        Me.cbLoggerKeinHinweisBeimBeenden.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cbLoggerKeinHinweisBeimBeenden.Location = New System.Drawing.Point(33, 270)
        Me.cbLoggerKeinHinweisBeimBeenden.Name = "cbLoggerKeinHinweisBeimBeenden"
        Me.cbLoggerKeinHinweisBeimBeenden.Size = New System.Drawing.Size(377, 19)
        Me.cbLoggerKeinHinweisBeimBeenden.TabIndex = 67
        Me.cbLoggerKeinHinweisBeimBeenden.Text = "Keinen Warnhinweis beim Beenden des Datenloggers anzeigen"
        Me.cbLoggerKeinHinweisBeimBeenden.UseVisualStyleBackColor = True
        '
        'GroupBox6
        '
        Me.GroupBox6.Controls.Add(Me.tbAdminPW)
        Me.GroupBox6.Controls.Add(Me.Label107)
        Me.GroupBox6.Controls.Add(Me.cbDLSchreibschutzAdmin)
        Me.GroupBox6.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox6.Location = New System.Drawing.Point(18, 5)
        Me.GroupBox6.Name = "GroupBox6"
        Me.GroupBox6.Size = New System.Drawing.Size(662, 42)
        Me.GroupBox6.TabIndex = 66
        Me.GroupBox6.TabStop = False
        Me.GroupBox6.Text = "Betriebstagebuch Administrator"
        '
        'tbAdminPW
        '
        Me.tbAdminPW.Location = New System.Drawing.Point(99, 18)
        Me.tbAdminPW.Name = "tbAdminPW"
        Me.tbAdminPW.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.tbAdminPW.Size = New System.Drawing.Size(99, 21)
        Me.tbAdminPW.TabIndex = 63
        '
        'Label107
        '
        Me.Label107.AutoSize = True
        Me.Label107.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label107.Location = New System.Drawing.Point(36, 21)
        Me.Label107.Name = "Label107"
        Me.Label107.Size = New System.Drawing.Size(59, 15)
        Me.Label107.TabIndex = 64
        Me.Label107.Text = "Kennwort"
        '
        'cbDLSchreibschutzAdmin
        '
        Me.cbDLSchreibschutzAdmin.AutoSize = True
        Me.cbDLSchreibschutzAdmin.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cbDLSchreibschutzAdmin.Location = New System.Drawing.Point(209, 20)
        Me.cbDLSchreibschutzAdmin.Name = "cbDLSchreibschutzAdmin"
        Me.cbDLSchreibschutzAdmin.Size = New System.Drawing.Size(312, 19)
        Me.cbDLSchreibschutzAdmin.TabIndex = 54
        Me.cbDLSchreibschutzAdmin.Text = "Datenlogger Schreibschutz aktivieren (Administrator)"
        Me.cbDLSchreibschutzAdmin.UseVisualStyleBackColor = True
        '
        'GroupBox15
        '
        Me.GroupBox15.Controls.Add(Me.cbOPCAutostart)
        Me.GroupBox15.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox15.Location = New System.Drawing.Point(18, 300)
        Me.GroupBox15.Name = "GroupBox15"
        Me.GroupBox15.Size = New System.Drawing.Size(662, 34)
        Me.GroupBox15.TabIndex = 45
        Me.GroupBox15.TabStop = False
        Me.GroupBox15.Text = "OPC Startoptionen"
        '
        'cbOPCAutostart
        '
        Me.cbOPCAutostart.AutoSize = True
        Me.cbOPCAutostart.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cbOPCAutostart.Location = New System.Drawing.Point(37, 14)
        Me.cbOPCAutostart.Name = "cbOPCAutostart"
        Me.cbOPCAutostart.Size = New System.Drawing.Size(547, 19)
        Me.cbOPCAutostart.TabIndex = 44
        Me.cbOPCAutostart.Text = "Laufende (aktive) OPC-Verbindungen beim Neustart des Datenloggers autom. wieder" & _
            "herstellen."
        Me.cbOPCAutostart.UseVisualStyleBackColor = True
        '
        'GroupBox13
        '
        Me.GroupBox13.Controls.Add(Me.Label161)
        Me.GroupBox13.Controls.Add(Me.Label162)
        Me.GroupBox13.Controls.Add(Me.cbDLWindowsAutostartPerRegistry)
        Me.GroupBox13.Controls.Add(Me.nudDLWindowsAutostart)
        Me.GroupBox13.Controls.Add(Me.DLWindowsAutostart)
        Me.GroupBox13.Controls.Add(Me.GroupBox3)
        Me.GroupBox13.Controls.Add(Me.cbMinimiertStarten)
        Me.GroupBox13.Controls.Add(Me.cbLoggerNachAuslesenBeenden)
        Me.GroupBox13.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox13.Location = New System.Drawing.Point(18, 48)
        Me.GroupBox13.Name = "GroupBox13"
        Me.GroupBox13.Size = New System.Drawing.Size(662, 220)
        Me.GroupBox13.TabIndex = 42
        Me.GroupBox13.TabStop = False
        Me.GroupBox13.Text = "Datenlogger Startoptionen"
        '
        'nudDLWindowsAutostart
        '
        Me.nudDLWindowsAutostart.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.nudDLWindowsAutostart.Location = New System.Drawing.Point(547, 114)
        Me.nudDLWindowsAutostart.Maximum = New Decimal(New Integer() {300, 0, 0, 0})
        Me.nudDLWindowsAutostart.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.nudDLWindowsAutostart.Name = "nudDLWindowsAutostart"
        Me.nudDLWindowsAutostart.Size = New System.Drawing.Size(43, 20)
        Me.nudDLWindowsAutostart.TabIndex = 48
        Me.nudDLWindowsAutostart.Value = New Decimal(New Integer() {60, 0, 0, 0})
        '
        'DLWindowsAutostart
        '
        Me.DLWindowsAutostart.AutoSize = True
        Me.DLWindowsAutostart.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.DLWindowsAutostart.Location = New System.Drawing.Point(15, 113)
        Me.DLWindowsAutostart.Name = "DLWindowsAutostart"
        Me.DLWindowsAutostart.Size = New System.Drawing.Size(531, 19)
        Me.DLWindowsAutostart.TabIndex = 46
        Me.DLWindowsAutostart.Text = "Datenlogger autom. beim Windowsstart oder Benutzeranmeldung starten.  Verzögerun" & _
            "g (s) ="
        Me.ToolTip1.SetToolTip(Me.DLWindowsAutostart, "Es wird eine Datei mit dem Dateinamen " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "DL-Start + Name der Anlage + ." & _
                "vbs" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "in den Autostartorder des benutzers abgelegt." & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Die Startverzögerung des Datenloggers betr" & _
                "ägt 60 Sekunden. (Standard)")
        Me.DLWindowsAutostart.UseVisualStyleBackColor = True
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.nudStartTage)
        Me.GroupBox3.Controls.Add(Me.cbLoggerBeimStartAuslesenTB)
        Me.GroupBox3.Controls.Add(Me.cbBeiStart3TageVorherAuslesen)
        Me.GroupBox3.Controls.Add(Me.cbLoggerBeimStartAuslesen)
        Me.GroupBox3.Controls.Add(Me.cbLoggerBeimStartAuslesenSB)
        Me.GroupBox3.Location = New System.Drawing.Point(21, 19)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(618, 91)
        Me.GroupBox3.TabIndex = 44
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Text = "Funktionen werden jeweils nach einer Verzögerung von 10 s ausgeführt."
        '
        'nudStartTage
        '
        Me.nudStartTage.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.nudStartTage.Location = New System.Drawing.Point(62, 50)
        Me.nudStartTage.Maximum = New Decimal(New Integer() {30, 0, 0, 0})
        Me.nudStartTage.Name = "nudStartTage"
        Me.nudStartTage.Size = New System.Drawing.Size(38, 20)
        Me.nudStartTage.TabIndex = 44
        Me.nudStartTage.Value = New Decimal(New Integer() {3, 0, 0, 0})
        '
        'cbLoggerBeimStartAuslesenTB
        '
        Me.cbLoggerBeimStartAuslesenTB.AutoSize = True
        Me.cbLoggerBeimStartAuslesenTB.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cbLoggerBeimStartAuslesenTB.Location = New System.Drawing.Point(16, 32)
        Me.cbLoggerBeimStartAuslesenTB.Name = "cbLoggerBeimStartAuslesenTB"
        Me.cbLoggerBeimStartAuslesenTB.Size = New System.Drawing.Size(552, 19)
        Me.cbLoggerBeimStartAuslesenTB.TabIndex = 41
        Me.cbLoggerBeimStartAuslesenTB.Text = "Tagesbericht -   Das Auslesen der Quelldaten sofort nach dem Start des Datenlogge" & _
            "rs ausführen."
        Me.cbLoggerBeimStartAuslesenTB.UseVisualStyleBackColor = True
        '
        'cbBeiStart3TageVorherAuslesen
        '
        Me.cbBeiStart3TageVorherAuslesen.AutoSize = True
        Me.cbBeiStart3TageVorherAuslesen.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cbBeiStart3TageVorherAuslesen.Location = New System.Drawing.Point(36, 50)
        Me.cbBeiStart3TageVorherAuslesen.Name = "cbBeiStart3TageVorherAuslesen"
        Me.cbBeiStart3TageVorherAuslesen.Size = New System.Drawing.Size(366, 19)
        Me.cbBeiStart3TageVorherAuslesen.TabIndex = 43
        Me.cbBeiStart3TageVorherAuslesen.Text = "                Tage rückwirkend mit dem Auslesen beginnen  (0-30)"
        Me.cbBeiStart3TageVorherAuslesen.UseVisualStyleBackColor = True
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
        Me.cbLoggerBeimStartAuslesenSB.Location = New System.Drawing.Point(16, 71)
        Me.cbLoggerBeimStartAuslesenSB.Name = "cbLoggerBeimStartAuslesenSB"
        Me.cbLoggerBeimStartAuslesenSB.Size = New System.Drawing.Size(571, 19)
        Me.cbLoggerBeimStartAuslesenSB.TabIndex = 42
        Me.cbLoggerBeimStartAuslesenSB.Text = "Sonderbauwerk -   Das Auslesen der Quelldaten sofort nach dem Start des Datenlogg" & _
            "ers ausführen. "
        Me.cbLoggerBeimStartAuslesenSB.UseVisualStyleBackColor = True
        '
        'cbMinimiertStarten
        '
        Me.cbMinimiertStarten.AutoSize = True
        Me.cbMinimiertStarten.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cbMinimiertStarten.Location = New System.Drawing.Point(15, 186)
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
        Me.cbLoggerNachAuslesenBeenden.Location = New System.Drawing.Point(15, 203)
        Me.cbLoggerNachAuslesenBeenden.Name = "cbLoggerNachAuslesenBeenden"
        Me.cbLoggerNachAuslesenBeenden.Size = New System.Drawing.Size(523, 19)
        Me.cbLoggerNachAuslesenBeenden.TabIndex = 38
        Me.cbLoggerNachAuslesenBeenden.Text = "Nach dem Auslesen der Quelldaten den Datenlogger autom. beenden. (Nur Monatsberi" & _
            "cht)"
        Me.cbLoggerNachAuslesenBeenden.UseVisualStyleBackColor = True
        '
        'TabPage5
        '
        Me.TabPage5.BackColor = System.Drawing.SystemColors.Control
        Me.TabPage5.Controls.Add(Me.GroupBox24)
        Me.TabPage5.Controls.Add(Me.GroupBox22)
        Me.TabPage5.Controls.Add(Me.GroupBox16)
        Me.TabPage5.Location = New System.Drawing.Point(4, 24)
        Me.TabPage5.Name = "TabPage5"
        Me.TabPage5.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage5.Size = New System.Drawing.Size(738, 340)
        Me.TabPage5.TabIndex = 1
        Me.TabPage5.Text = "Sonstiges"
        '
        'GroupBox24
        '
        Me.GroupBox24.Controls.Add(Me.GroupBox25)
        Me.GroupBox24.Controls.Add(Me.Label93)
        Me.GroupBox24.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox24.Location = New System.Drawing.Point(17, 122)
        Me.GroupBox24.Name = "GroupBox24"
        Me.GroupBox24.Size = New System.Drawing.Size(593, 107)
        Me.GroupBox24.TabIndex = 48
        Me.GroupBox24.TabStop = False
        Me.GroupBox24.Text = "Betriebstagebuch Parametereinstellungen per Excel-Datei konfigurieren"
        '
        'GroupBox25
        '
        Me.GroupBox25.Controls.Add(Me.Button16)
        Me.GroupBox25.Controls.Add(Me.Button17)
        Me.GroupBox25.Location = New System.Drawing.Point(488, 21)
        Me.GroupBox25.Name = "GroupBox25"
        Me.GroupBox25.Size = New System.Drawing.Size(89, 79)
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
        Me.Label93.Location = New System.Drawing.Point(6, 28)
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
        Me.GroupBox22.Location = New System.Drawing.Point(17, 10)
        Me.GroupBox22.Name = "GroupBox22"
        Me.GroupBox22.Size = New System.Drawing.Size(593, 106)
        Me.GroupBox22.TabIndex = 47
        Me.GroupBox22.TabStop = False
        Me.GroupBox22.Text = "Datenlogger Parametereinstellungen per Excel-Datei konfigurieren"
        '
        'GroupBox23
        '
        Me.GroupBox23.Controls.Add(Me.Button14)
        Me.GroupBox23.Controls.Add(Me.Button15)
        Me.GroupBox23.Location = New System.Drawing.Point(488, 21)
        Me.GroupBox23.Name = "GroupBox23"
        Me.GroupBox23.Size = New System.Drawing.Size(89, 79)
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
        Me.Label80.Location = New System.Drawing.Point(6, 28)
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
        Me.GroupBox16.Location = New System.Drawing.Point(20, 335)
        Me.GroupBox16.Name = "GroupBox16"
        Me.GroupBox16.Size = New System.Drawing.Size(510, 70)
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
        Me.Label31.Text = "Achtung !   " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Alle Datenlogger-Einstellungen vom ausgewählten " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Betriebstagebuch werden gelöscht."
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
        Me.TabPage6.Controls.Add(Me.Label108)
        Me.TabPage6.Controls.Add(Me.Label106)
        Me.TabPage6.Controls.Add(Me.tbPWAdminZugang)
        Me.TabPage6.Controls.Add(Me.btAdministrator)
        Me.TabPage6.Controls.Add(Me.GroupBoxINI)
        Me.TabPage6.Controls.Add(Me.cbSchreibschutz)
        Me.TabPage6.Location = New System.Drawing.Point(4, 24)
        Me.TabPage6.Name = "TabPage6"
        Me.TabPage6.Size = New System.Drawing.Size(738, 340)
        Me.TabPage6.TabIndex = 2
        Me.TabPage6.Text = "Administrator"
        '
        'Label108
        '
        Me.Label108.AutoSize = True
        Me.Label108.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label108.ForeColor = System.Drawing.Color.Black
        Me.Label108.Location = New System.Drawing.Point(307, 84)
        Me.Label108.Name = "Label108"
        Me.Label108.Size = New System.Drawing.Size(319, 30)
        Me.Label108.TabIndex = 67
        Me.Label108.Text = "Wird auch in der 'LoggerConfig.ini' gespeichert und kann " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "durch BTB-Administrator nicht deaktiviert werden."
        Me.Label108.Visible = False
        '
        'Label106
        '
        Me.Label106.AutoSize = True
        Me.Label106.Location = New System.Drawing.Point(300, 15)
        Me.Label106.Name = "Label106"
        Me.Label106.Size = New System.Drawing.Size(59, 15)
        Me.Label106.TabIndex = 60
        Me.Label106.Text = "Kennwort"
        '
        'tbPWAdminZugang
        '
        Me.tbPWAdminZugang.Location = New System.Drawing.Point(301, 33)
        Me.tbPWAdminZugang.Name = "tbPWAdminZugang"
        Me.tbPWAdminZugang.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.tbPWAdminZugang.Size = New System.Drawing.Size(120, 21)
        Me.tbPWAdminZugang.TabIndex = 59
        '
        'btAdministrator
        '
        Me.btAdministrator.Image = CType(resources.GetObject("btAdministrator.Image"), System.Drawing.Image)
        Me.btAdministrator.Location = New System.Drawing.Point(36, 13)
        Me.btAdministrator.Name = "btAdministrator"
        Me.btAdministrator.Size = New System.Drawing.Size(238, 49)
        Me.btAdministrator.TabIndex = 58
        Me.btAdministrator.Text = "Datenlogger Einstellungen" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "für Entwickler"
        Me.btAdministrator.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
    End Sub

End Class
