Partial Class frmErstellen
    Inherits System.Windows.Forms.Form

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponentPart3()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmErstellen))
        Me.CBParameter.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CBParameter.ForeColor = System.Drawing.Color.Black
        Me.CBParameter.FormattingEnabled = True
        Me.CBParameter.Location = New System.Drawing.Point(6, 17)
        Me.CBParameter.Name = "CBParameter"
        Me.CBParameter.Size = New System.Drawing.Size(228, 23)
        Me.CBParameter.TabIndex = 31
        Me.Button3.BackColor = System.Drawing.SystemColors.Control
        Me.Button3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button3.ForeColor = System.Drawing.Color.Black
        Me.Button3.Image = CType(resources.GetObject("Button3.Image"), System.Drawing.Image)
        Me.Button3.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.Button3.Location = New System.Drawing.Point(137, 45)
        Me.Button3.Name = "Button3"
        Me.Button3.Size = New System.Drawing.Size(98, 29)
        Me.Button3.TabIndex = 42
        Me.Button3.Text = "Löschen"
        Me.Button3.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Button3.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.ToolTip1.SetToolTip(Me.Button3, "Parameter" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Löschen")
        Me.Button3.UseVisualStyleBackColor = False
        Me.Button7.BackColor = System.Drawing.SystemColors.Control
        Me.Button7.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button7.ForeColor = System.Drawing.Color.Black
        Me.Button7.Image = CType(resources.GetObject("Button7.Image"), System.Drawing.Image)
        Me.Button7.Location = New System.Drawing.Point(5, 44)
        Me.Button7.Name = "Button7"
        Me.Button7.Size = New System.Drawing.Size(48, 55)
        Me.Button7.TabIndex = 40
        Me.Button7.Text = "Neu"
        Me.Button7.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.Button7.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.ToolTip1.SetToolTip(Me.Button7, "Parameter" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Neu anlegen")
        Me.Button7.UseVisualStyleBackColor = False
        Me.Button8.BackColor = System.Drawing.SystemColors.Control
        Me.Button8.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button8.ForeColor = System.Drawing.Color.Black
        Me.Button8.Image = CType(resources.GetObject("Button8.Image"), System.Drawing.Image)
        Me.Button8.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.Button8.Location = New System.Drawing.Point(137, 73)
        Me.Button8.Name = "Button8"
        Me.Button8.Size = New System.Drawing.Size(98, 27)
        Me.Button8.TabIndex = 43
        Me.Button8.Text = "Verschieben"
        Me.Button8.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.Button8.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.ToolTip1.SetToolTip(Me.Button8, "Parameter in eine " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "andere Kategorie verschieben")
        Me.Button8.UseVisualStyleBackColor = False
        Me.Button6.BackColor = System.Drawing.SystemColors.Control
        Me.Button6.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button6.ForeColor = System.Drawing.Color.Black
        Me.Button6.Image = CType(resources.GetObject("Button6.Image"), System.Drawing.Image)
        Me.Button6.Location = New System.Drawing.Point(54, 44)
        Me.Button6.Name = "Button6"
        Me.Button6.Size = New System.Drawing.Size(80, 55)
        Me.Button6.TabIndex = 41
        Me.Button6.Text = "Umbenennen"
        Me.Button6.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.Button6.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.ToolTip1.SetToolTip(Me.Button6, "Parameter" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Umbenennen")
        Me.Button6.UseVisualStyleBackColor = False
        Me.Label28.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label28.BackColor = System.Drawing.Color.Gray
        Me.Label28.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label28.ForeColor = System.Drawing.Color.White
        Me.Label28.Location = New System.Drawing.Point(452, -1)
        Me.Label28.Name = "Label28"
        Me.Label28.Size = New System.Drawing.Size(317, 24)
        Me.Label28.TabIndex = 28
        Me.Label28.Text = "Info - Box"
        Me.Label28.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.InfoBox.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.InfoBox.BackColor = System.Drawing.Color.White
        Me.InfoBox.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.InfoBox.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.InfoBox.ForeColor = System.Drawing.SystemColors.ActiveCaptionText
        Me.InfoBox.Location = New System.Drawing.Point(452, 23)
        Me.InfoBox.Name = "InfoBox"
        Me.InfoBox.Size = New System.Drawing.Size(313, 105)
        Me.InfoBox.TabIndex = 7
        Me.Label1.BackColor = System.Drawing.Color.SkyBlue
        Me.Label1.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.ForeColor = System.Drawing.Color.Black
        Me.Label1.Location = New System.Drawing.Point(2, 105)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(448, 22)
        Me.Label1.TabIndex = 26
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.Panel2.BackColor = System.Drawing.Color.Gray
        Me.Panel2.Controls.Add(Me.GroupBox1)
        Me.Panel2.Location = New System.Drawing.Point(-3, -4)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(454, 112)
        Me.Panel2.TabIndex = 31
        Me.GroupBox1.BackColor = System.Drawing.Color.Gray
        Me.GroupBox1.Controls.Add(Me.Button5)
        Me.GroupBox1.Controls.Add(Me.CBKategorien)
        Me.GroupBox1.Controls.Add(Me.Button4)
        Me.GroupBox1.Controls.Add(Me.btKatNeu)
        Me.GroupBox1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.GroupBox1.Location = New System.Drawing.Point(8, 4)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(196, 103)
        Me.GroupBox1.TabIndex = 0
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Kategorie bearbeiten ..."
        Me.Button5.BackColor = System.Drawing.SystemColors.Control
        Me.Button5.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button5.ForeColor = System.Drawing.Color.Black
        Me.Button5.Image = CType(resources.GetObject("Button5.Image"), System.Drawing.Image)
        Me.Button5.Location = New System.Drawing.Point(135, 45)
        Me.Button5.Name = "Button5"
        Me.Button5.Size = New System.Drawing.Size(56, 55)
        Me.Button5.TabIndex = 39
        Me.Button5.Text = "Löschen"
        Me.Button5.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.Button5.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.ToolTip1.SetToolTip(Me.Button5, "Kategorie" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Löschen")
        Me.Button5.UseVisualStyleBackColor = False
        Me.CBKategorien.BackColor = System.Drawing.Color.PaleGoldenrod
        Me.CBKategorien.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CBKategorien.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CBKategorien.ForeColor = System.Drawing.Color.Black
        Me.CBKategorien.FormattingEnabled = True
        Me.CBKategorien.Location = New System.Drawing.Point(4, 18)
        Me.CBKategorien.Name = "CBKategorien"
        Me.CBKategorien.Size = New System.Drawing.Size(188, 23)
        Me.CBKategorien.TabIndex = 20
        Me.Button4.BackColor = System.Drawing.SystemColors.Control
        Me.Button4.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button4.ForeColor = System.Drawing.Color.Black
        Me.Button4.Image = CType(resources.GetObject("Button4.Image"), System.Drawing.Image)
        Me.Button4.Location = New System.Drawing.Point(55, 45)
        Me.Button4.Name = "Button4"
        Me.Button4.Size = New System.Drawing.Size(80, 55)
        Me.Button4.TabIndex = 38
        Me.Button4.Text = "Umbenennen"
        Me.Button4.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.Button4.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.ToolTip1.SetToolTip(Me.Button4, "Kategorie" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Umbenennen")
        Me.Button4.UseVisualStyleBackColor = False
        Me.btKatNeu.BackColor = System.Drawing.SystemColors.Control
        Me.btKatNeu.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btKatNeu.ForeColor = System.Drawing.Color.Black
        Me.btKatNeu.Image = CType(resources.GetObject("btKatNeu.Image"), System.Drawing.Image)
        Me.btKatNeu.Location = New System.Drawing.Point(6, 45)
        Me.btKatNeu.Name = "btKatNeu"
        Me.btKatNeu.Size = New System.Drawing.Size(48, 55)
        Me.btKatNeu.TabIndex = 37
        Me.btKatNeu.Text = "Neu"
        Me.btKatNeu.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.btKatNeu.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.ToolTip1.SetToolTip(Me.btKatNeu, "Kategorie" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Neu anlegen")
        Me.btKatNeu.UseVisualStyleBackColor = False
        Me.Label132.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label132.BackColor = System.Drawing.Color.Silver
        Me.Label132.Location = New System.Drawing.Point(-1, 155)
        Me.Label132.Name = "Label132"
        Me.Label132.Size = New System.Drawing.Size(769, 448)
        Me.Label132.TabIndex = 32
        Me.TabOptionen.BackColor = System.Drawing.Color.Silver
        Me.TabOptionen.Controls.Add(Me.Button20)
        Me.TabOptionen.Controls.Add(Me.TabControl3)
        Me.TabOptionen.Location = New System.Drawing.Point(4, 29)
        Me.TabOptionen.Name = "TabOptionen"
        Me.TabOptionen.Padding = New System.Windows.Forms.Padding(3)
        Me.TabOptionen.Size = New System.Drawing.Size(1009, 610)
        Me.TabOptionen.TabIndex = 0
        Me.TabOptionen.Text = "Optionen"
        Me.Button20.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Button20.BackColor = System.Drawing.SystemColors.Control
        Me.Button20.Image = CType(resources.GetObject("Button20.Image"), System.Drawing.Image)
        Me.Button20.Location = New System.Drawing.Point(4, 524)
        Me.Button20.Name = "Button20"
        Me.Button20.Size = New System.Drawing.Size(225, 44)
        Me.Button20.TabIndex = 1
        Me.Button20.Text = "Optionen speichern"
        Me.Button20.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.Button20.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.Button20.UseVisualStyleBackColor = True
        Me.TabControl3.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TabControl3.Controls.Add(Me.TabAllgemein)
        Me.TabControl3.Controls.Add(Me.TABBerichte)
        Me.TabControl3.Controls.Add(Me.TabPasswort)
        Me.TabControl3.Controls.Add(Me.TabKA)
        Me.TabControl3.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TabControl3.ImageList = Me.ImageList1
        Me.TabControl3.ItemSize = New System.Drawing.Size(280, 25)
        Me.TabControl3.Location = New System.Drawing.Point(0, 18)
        Me.TabControl3.Multiline = True
        Me.TabControl3.Name = "TabControl3"
        Me.TabControl3.Padding = New System.Drawing.Point(15, 3)
        Me.TabControl3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.TabControl3.SelectedIndex = 0
        Me.TabControl3.Size = New System.Drawing.Size(1009, 500)
        Me.TabControl3.TabIndex = 0
        Me.TabAllgemein.BackColor = System.Drawing.Color.WhiteSmoke
        Me.TabAllgemein.Controls.Add(Me.GroupBox20)
        Me.TabAllgemein.Controls.Add(Me.GroupBox21)
        Me.TabAllgemein.Controls.Add(Me.GroupBox22)
        Me.TabAllgemein.ImageIndex = 1
        Me.TabAllgemein.Location = New System.Drawing.Point(4, 29)
        Me.TabAllgemein.Name = "TabAllgemein"
        Me.TabAllgemein.Padding = New System.Windows.Forms.Padding(3)
        Me.TabAllgemein.Size = New System.Drawing.Size(1001, 467)
        Me.TabAllgemein.TabIndex = 0
        Me.TabAllgemein.Text = "Allgemein"
        Me.GroupBox20.Controls.Add(Me.Label121)
        Me.GroupBox20.Controls.Add(Me.Label77)
        Me.GroupBox20.Controls.Add(Me.Label78)
        Me.GroupBox20.Controls.Add(Me.TextBox50)
        Me.GroupBox20.Controls.Add(Me.Label79)
        Me.GroupBox20.Controls.Add(Me.Label80)
        Me.GroupBox20.Controls.Add(Me.Label81)
        Me.GroupBox20.Controls.Add(Me.TextBox51)
        Me.GroupBox20.Controls.Add(Me.TextBox52)
        Me.GroupBox20.Controls.Add(Me.TextBox53)
        Me.GroupBox20.Controls.Add(Me.TextBox54)
        Me.GroupBox20.Location = New System.Drawing.Point(15, 16)
        Me.GroupBox20.Name = "GroupBox20"
        Me.GroupBox20.Size = New System.Drawing.Size(793, 136)
        Me.GroupBox20.TabIndex = 18
        Me.GroupBox20.TabStop = False
        Me.Label121.AutoSize = True
        Me.Label121.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label121.Location = New System.Drawing.Point(468, 20)
        Me.Label121.Name = "Label121"
        Me.Label121.Size = New System.Drawing.Size(320, 15)
        Me.Label121.TabIndex = 11
        Me.Label121.Text = "Der Anlagenname ist Teil der Überschrift in den Berichten"
        Me.Label77.AutoSize = True
        Me.Label77.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label77.Location = New System.Drawing.Point(17, 20)
        Me.Label77.Name = "Label77"
        Me.Label77.Size = New System.Drawing.Size(103, 15)
        Me.Label77.TabIndex = 0
        Me.Label77.Text = "Name der Anlage"
        Me.Label78.AutoSize = True
        Me.Label78.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label78.Location = New System.Drawing.Point(17, 42)
        Me.Label78.Name = "Label78"
        Me.Label78.Size = New System.Drawing.Size(121, 15)
        Me.Label78.TabIndex = 1
        Me.Label78.Text = "Unternehmensträger"
        Me.TextBox50.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TextBox50.Location = New System.Drawing.Point(189, 109)
        Me.TextBox50.Name = "TextBox50"
        Me.TextBox50.Size = New System.Drawing.Size(172, 20)
        Me.TextBox50.TabIndex = 10
        Me.Label79.AutoSize = True
        Me.Label79.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label79.Location = New System.Drawing.Point(17, 65)
        Me.Label79.Name = "Label79"
        Me.Label79.Size = New System.Drawing.Size(151, 15)
        Me.Label79.TabIndex = 2
        Me.Label79.Text = "Betriebs-/ Abgabenummer"
        Me.Label80.AutoSize = True
        Me.Label80.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label80.Location = New System.Drawing.Point(17, 112)
        Me.Label80.Name = "Label80"
        Me.Label80.Size = New System.Drawing.Size(170, 15)
        Me.Label80.TabIndex = 9
        Me.Label80.Text = "Landkreis (KFZ-Kennzeichen)"
        Me.Label81.AutoSize = True
        Me.Label81.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label81.Location = New System.Drawing.Point(17, 88)
        Me.Label81.Name = "Label81"
        Me.Label81.Size = New System.Drawing.Size(83, 15)
        Me.Label81.TabIndex = 3
        Me.Label81.Text = "NB - Nummer"
        Me.TextBox51.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.TextBox51.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TextBox51.Location = New System.Drawing.Point(189, 16)
        Me.TextBox51.Name = "TextBox51"
        Me.TextBox51.Size = New System.Drawing.Size(273, 20)
        Me.TextBox51.TabIndex = 4
        Me.ToolTip1.SetToolTip(Me.TextBox51, "Tragen Sie hier den Namen der Anlage ein." & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Dieser Name wird in den Überschriften" & _
                " der Berichte verwendet.")
        Me.TextBox52.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TextBox52.Location = New System.Drawing.Point(189, 85)
        Me.TextBox52.Name = "TextBox52"
        Me.TextBox52.Size = New System.Drawing.Size(173, 20)
        Me.TextBox52.TabIndex = 7
        Me.TextBox53.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TextBox53.Location = New System.Drawing.Point(189, 39)
        Me.TextBox53.Name = "TextBox53"
        Me.TextBox53.Size = New System.Drawing.Size(411, 20)
        Me.TextBox53.TabIndex = 5
        Me.TextBox54.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TextBox54.Location = New System.Drawing.Point(189, 62)
        Me.TextBox54.Name = "TextBox54"
        Me.TextBox54.Size = New System.Drawing.Size(173, 20)
        Me.TextBox54.TabIndex = 6
        Me.GroupBox21.Controls.Add(Me.tbWWAOrt)
        Me.GroupBox21.Controls.Add(Me.tbWWAStrasse)
        Me.GroupBox21.Controls.Add(Me.Label103)
        Me.GroupBox21.Controls.Add(Me.Label119)
        Me.GroupBox21.Controls.Add(Me.RichTextBox4)
        Me.GroupBox21.Controls.Add(Me.TextBox55)
        Me.GroupBox21.Controls.Add(Me.TextBox56)
        Me.GroupBox21.Controls.Add(Me.Label82)
        Me.GroupBox21.Controls.Add(Me.Label83)
        Me.GroupBox21.Controls.Add(Me.Label84)
        Me.GroupBox21.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox21.Location = New System.Drawing.Point(399, 158)
        Me.GroupBox21.Name = "GroupBox21"
        Me.GroupBox21.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.GroupBox21.Size = New System.Drawing.Size(409, 236)
        Me.GroupBox21.TabIndex = 17
        Me.GroupBox21.TabStop = False
        Me.GroupBox21.Text = "Anschrift Behörden"
        Me.tbWWAOrt.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tbWWAOrt.Location = New System.Drawing.Point(131, 100)
        Me.tbWWAOrt.Name = "tbWWAOrt"
        Me.tbWWAOrt.Size = New System.Drawing.Size(274, 20)
        Me.tbWWAOrt.TabIndex = 18
        Me.tbWWAStrasse.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tbWWAStrasse.Location = New System.Drawing.Point(131, 77)
        Me.tbWWAStrasse.Name = "tbWWAStrasse"
        Me.tbWWAStrasse.Size = New System.Drawing.Size(274, 20)
        Me.tbWWAStrasse.TabIndex = 17
        Me.Label103.AutoSize = True
        Me.Label103.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label103.Location = New System.Drawing.Point(4, 102)
        Me.Label103.Name = "Label103"
        Me.Label103.Size = New System.Drawing.Size(51, 15)
        Me.Label103.TabIndex = 16
        Me.Label103.Text = "PLZ, Ort"
        Me.Label119.AutoSize = True
        Me.Label119.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label119.Location = New System.Drawing.Point(4, 79)
        Me.Label119.Name = "Label119"
        Me.Label119.Size = New System.Drawing.Size(43, 15)
        Me.Label119.TabIndex = 15
        Me.Label119.Text = "Straße"
        Me.RichTextBox4.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.RichTextBox4.Location = New System.Drawing.Point(7, 154)
        Me.RichTextBox4.Name = "RichTextBox4"
        Me.RichTextBox4.Size = New System.Drawing.Size(395, 74)
        Me.RichTextBox4.TabIndex = 14
        Me.RichTextBox4.Text = ""
        Me.TextBox55.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TextBox55.Location = New System.Drawing.Point(131, 54)
        Me.TextBox55.Name = "TextBox55"
        Me.TextBox55.Size = New System.Drawing.Size(275, 20)
        Me.TextBox55.TabIndex = 13
        Me.TextBox56.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TextBox56.Location = New System.Drawing.Point(131, 24)
        Me.TextBox56.Name = "TextBox56"
        Me.TextBox56.Size = New System.Drawing.Size(275, 20)
        Me.TextBox56.TabIndex = 12
        Me.Label82.AutoSize = True
        Me.Label82.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label82.Location = New System.Drawing.Point(6, 138)
        Me.Label82.Name = "Label82"
        Me.Label82.Size = New System.Drawing.Size(167, 15)
        Me.Label82.TabIndex = 10
        Me.Label82.Text = "Bemerkungen, weitere Daten"
        Me.Label83.AutoSize = True
        Me.Label83.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label83.Location = New System.Drawing.Point(4, 58)
        Me.Label83.Name = "Label83"
        Me.Label83.Size = New System.Drawing.Size(126, 15)
        Me.Label83.TabIndex = 9
        Me.Label83.Text = "Wasserwirtschaftsamt"
        Me.Label84.AutoSize = True
        Me.Label84.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label84.Location = New System.Drawing.Point(4, 27)
        Me.Label84.Name = "Label84"
        Me.Label84.Size = New System.Drawing.Size(121, 15)
        Me.Label84.TabIndex = 8
        Me.Label84.Text = "Landratsamt (Name)"
        Me.GroupBox22.Controls.Add(Me.RichTextBox3)
        Me.GroupBox22.Controls.Add(Me.Label57)
        Me.GroupBox22.Controls.Add(Me.TextBox57)
        Me.GroupBox22.Controls.Add(Me.TextBox58)
        Me.GroupBox22.Controls.Add(Me.Label85)
        Me.GroupBox22.Controls.Add(Me.Label86)
        Me.GroupBox22.Controls.Add(Me.TextBox59)
        Me.GroupBox22.Controls.Add(Me.TextBox60)
        Me.GroupBox22.Controls.Add(Me.TextBox61)
        Me.GroupBox22.Controls.Add(Me.TextBox62)
        Me.GroupBox22.Controls.Add(Me.Label87)
        Me.GroupBox22.Controls.Add(Me.Label88)
        Me.GroupBox22.Controls.Add(Me.Label89)
        Me.GroupBox22.Controls.Add(Me.Label90)
        Me.GroupBox22.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox22.Location = New System.Drawing.Point(16, 158)
        Me.GroupBox22.Name = "GroupBox22"
        Me.GroupBox22.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.GroupBox22.Size = New System.Drawing.Size(379, 236)
        Me.GroupBox22.TabIndex = 16
        Me.GroupBox22.TabStop = False
        Me.GroupBox22.Text = "Anschrift Anlage"
        Me.RichTextBox3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.RichTextBox3.Location = New System.Drawing.Point(18, 154)
        Me.RichTextBox3.Name = "RichTextBox3"
        Me.RichTextBox3.Size = New System.Drawing.Size(349, 74)
        Me.RichTextBox3.TabIndex = 21
        Me.RichTextBox3.Text = ""
        Me.Label57.AutoSize = True
        Me.Label57.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label57.Location = New System.Drawing.Point(16, 138)
        Me.Label57.Name = "Label57"
        Me.Label57.Size = New System.Drawing.Size(167, 15)
        Me.Label57.TabIndex = 20
        Me.Label57.Text = "Bemerkungen, weitere Daten"
        Me.TextBox57.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TextBox57.Location = New System.Drawing.Point(118, 113)
        Me.TextBox57.Name = "TextBox57"
        Me.TextBox57.Size = New System.Drawing.Size(251, 20)
        Me.TextBox57.TabIndex = 19
        Me.TextBox58.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TextBox58.Location = New System.Drawing.Point(118, 90)
        Me.TextBox58.Name = "TextBox58"
        Me.TextBox58.Size = New System.Drawing.Size(251, 20)
        Me.TextBox58.TabIndex = 18
        Me.Label85.AutoSize = True
        Me.Label85.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label85.Location = New System.Drawing.Point(16, 116)
        Me.Label85.Name = "Label85"
        Me.Label85.Size = New System.Drawing.Size(95, 15)
        Me.Label85.TabIndex = 17
        Me.Label85.Text = "Internet Adresse"
        Me.Label86.AutoSize = True
        Me.Label86.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label86.Location = New System.Drawing.Point(16, 93)
        Me.Label86.Name = "Label86"
        Me.Label86.Size = New System.Drawing.Size(90, 15)
        Me.Label86.TabIndex = 16
        Me.Label86.Text = "E-Mail Adresse"
        Me.TextBox59.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TextBox59.Location = New System.Drawing.Point(268, 68)
        Me.TextBox59.Name = "TextBox59"
        Me.TextBox59.Size = New System.Drawing.Size(102, 20)
        Me.TextBox59.TabIndex = 15
        Me.TextBox60.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TextBox60.Location = New System.Drawing.Point(118, 68)
        Me.TextBox60.Name = "TextBox60"
        Me.TextBox60.Size = New System.Drawing.Size(103, 20)
        Me.TextBox60.TabIndex = 14
        Me.TextBox61.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TextBox61.Location = New System.Drawing.Point(118, 45)
        Me.TextBox61.Name = "TextBox61"
        Me.TextBox61.Size = New System.Drawing.Size(252, 20)
        Me.TextBox61.TabIndex = 13
        Me.TextBox62.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TextBox62.Location = New System.Drawing.Point(118, 22)
        Me.TextBox62.Name = "TextBox62"
        Me.TextBox62.Size = New System.Drawing.Size(252, 20)
        Me.TextBox62.TabIndex = 12
        Me.Label87.AutoSize = True
        Me.Label87.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label87.Location = New System.Drawing.Point(239, 71)
        Me.Label87.Name = "Label87"
        Me.Label87.Size = New System.Drawing.Size(24, 13)
        Me.Label87.TabIndex = 11
        Me.Label87.Text = "Fax"
        Me.Label88.AutoSize = True
        Me.Label88.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label88.Location = New System.Drawing.Point(17, 71)
        Me.Label88.Name = "Label88"
        Me.Label88.Size = New System.Drawing.Size(48, 15)
        Me.Label88.TabIndex = 10
        Me.Label88.Text = "Telefon"
        Me.Label89.AutoSize = True
        Me.Label89.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label89.Location = New System.Drawing.Point(17, 48)
        Me.Label89.Name = "Label89"
        Me.Label89.Size = New System.Drawing.Size(51, 15)
        Me.Label89.TabIndex = 9
        Me.Label89.Text = "PLZ, Ort"
        Me.Label90.AutoSize = True
        Me.Label90.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label90.Location = New System.Drawing.Point(17, 25)
        Me.Label90.Name = "Label90"
        Me.Label90.Size = New System.Drawing.Size(43, 15)
        Me.Label90.TabIndex = 8
        Me.Label90.Text = "Straße"
        Me.TABBerichte.BackColor = System.Drawing.Color.WhiteSmoke
        Me.TABBerichte.Controls.Add(Me.CheckBox30)
        Me.TABBerichte.Controls.Add(Me.GroupBox4)
        Me.TABBerichte.Controls.Add(Me.GroupBox14)
        Me.TABBerichte.Controls.Add(Me.CheckBox32)
        Me.TABBerichte.Controls.Add(Me.CheckBox29)
        Me.TABBerichte.Controls.Add(Me.NumericUpDown1)
        Me.TABBerichte.Controls.Add(Me.Label27)
        Me.TABBerichte.ImageIndex = 1
        Me.TABBerichte.Location = New System.Drawing.Point(4, 29)
        Me.TABBerichte.Name = "TABBerichte"
        Me.TABBerichte.Size = New System.Drawing.Size(1001, 467)
        Me.TABBerichte.TabIndex = 2
        Me.TABBerichte.Text = "Berichte"
        Me.CheckBox30.AutoSize = True
        Me.CheckBox30.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CheckBox30.Location = New System.Drawing.Point(34, 392)
        Me.CheckBox30.Name = "CheckBox30"
        Me.CheckBox30.Size = New System.Drawing.Size(140, 19)
        Me.CheckBox30.TabIndex = 1
        Me.CheckBox30.Text = "Schrift Fett darstellen"
        Me.CheckBox30.UseVisualStyleBackColor = True
        Me.CheckBox30.Visible = False
        Me.GroupBox4.Controls.Add(Me.UpD_PerzentilMax)
        Me.GroupBox4.Controls.Add(Me.Label41)
        Me.GroupBox4.Controls.Add(Me.CheckBox28)
        Me.GroupBox4.Controls.Add(Me.CheckBox31)
        Me.GroupBox4.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox4.Location = New System.Drawing.Point(14, 18)
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.Size = New System.Drawing.Size(642, 95)
        Me.GroupBox4.TabIndex = 6
        Me.GroupBox4.TabStop = False
        Me.GroupBox4.Text = "Berichte"
        Me.UpD_PerzentilMax.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.UpD_PerzentilMax.Location = New System.Drawing.Point(16, 68)
        Me.UpD_PerzentilMax.Minimum = New Decimal(New Integer() {5, 0, 0, 0})
        Me.UpD_PerzentilMax.Name = "UpD_PerzentilMax"
        Me.UpD_PerzentilMax.Size = New System.Drawing.Size(55, 21)
        Me.UpD_PerzentilMax.TabIndex = 5
        Me.UpD_PerzentilMax.Value = New Decimal(New Integer() {90, 0, 0, 0})
        Me.Label41.AutoSize = True
        Me.Label41.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label41.Location = New System.Drawing.Point(78, 71)
        Me.Label41.Name = "Label41"
        Me.Label41.Size = New System.Drawing.Size(325, 15)
        Me.Label41.TabIndex = 6
        Me.Label41.Text = "Perzentilwert Max   (Einstellung für die Berichtauswertung)"
        Me.CheckBox28.AutoSize = True
        Me.CheckBox28.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CheckBox28.Location = New System.Drawing.Point(16, 20)
        Me.CheckBox28.Name = "CheckBox28"
        Me.CheckBox28.Size = New System.Drawing.Size(437, 19)
        Me.CheckBox28.TabIndex = 3
        Me.CheckBox28.Text = "Beim Programmstart des BTB den letzten Bericht automatsch wieder öffnen"
        Me.CheckBox28.UseVisualStyleBackColor = True
        Me.CheckBox28.Visible = False
        Me.CheckBox31.AutoSize = True
        Me.CheckBox31.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CheckBox31.Location = New System.Drawing.Point(16, 43)
        Me.CheckBox31.Name = "CheckBox31"
        Me.CheckBox31.Size = New System.Drawing.Size(537, 19)
        Me.CheckBox31.TabIndex = 2
        Me.CheckBox31.Text = "Eingabefeld am Tabellenende autom. am Tabellenanfang und in nächster Zeile position" & _
            "ieren."
        Me.CheckBox31.UseVisualStyleBackColor = True
        Me.GroupBox14.Controls.Add(Me.Label63)
        Me.GroupBox14.Controls.Add(Me.Button19)
        Me.GroupBox14.Controls.Add(Me.Label52)
        Me.GroupBox14.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox14.Location = New System.Drawing.Point(15, 128)
        Me.GroupBox14.Name = "GroupBox14"
        Me.GroupBox14.Size = New System.Drawing.Size(687, 193)
        Me.GroupBox14.TabIndex = 7
        Me.GroupBox14.TabStop = False
        Me.GroupBox14.Text = "Nachträgliche Änderungen werden gespeichert"
        Me.Label63.AutoSize = True
        Me.Label63.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label63.Location = New System.Drawing.Point(16, 121)
        Me.Label63.Name = "Label63"
        Me.Label63.Size = New System.Drawing.Size(357, 60)
        Me.Label63.TabIndex = 2
        Me.Label63.Text = "Funktion:" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Der aktuelle Tag sowie leere Zellen aus früheren Tagen werden " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "nicht beachtet. " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Wert-Änderungen früherer Tage werden jedoch gespeichert."
        Me.Button19.Location = New System.Drawing.Point(410, 136)
        Me.Button19.Name = "Button19"
        Me.Button19.Size = New System.Drawing.Size(194, 41)
        Me.Button19.TabIndex = 1
        Me.Button19.Text = "Änderungen zeigen"
        Me.Button19.UseVisualStyleBackColor = True
        Me.Label52.AutoSize = True
        Me.Label52.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label52.Location = New System.Drawing.Point(15, 22)
        Me.Label52.Name = "Label52"
        Me.Label52.Size = New System.Drawing.Size(589, 90)
        Me.Label52.TabIndex = 0
        Me.Label52.Text = resources.GetString("Label52.Text")
        Me.CheckBox32.AutoSize = True
        Me.CheckBox32.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CheckBox32.Location = New System.Drawing.Point(35, 326)
        Me.CheckBox32.Name = "CheckBox32"
        Me.CheckBox32.Size = New System.Drawing.Size(535, 19)
        Me.CheckBox32.TabIndex = 5
        Me.CheckBox32.Text = "Betriebstagebuch Fenstergröße fixieren     (Die letzte aktive Fenstergröße wi" & _
            "rd fest eingestellt.)"
        Me.CheckBox32.UseVisualStyleBackColor = True
        Me.CheckBox32.Visible = False
        Me.CheckBox29.AutoSize = True
        Me.CheckBox29.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CheckBox29.Location = New System.Drawing.Point(34, 371)
        Me.CheckBox29.Name = "CheckBox29"
        Me.CheckBox29.Size = New System.Drawing.Size(291, 19)
        Me.CheckBox29.TabIndex = 0
        Me.CheckBox29.Text = "Am Tabellenende autom. Bericht neu berechnen"
        Me.CheckBox29.UseVisualStyleBackColor = True
        Me.CheckBox29.Visible = False
        Me.NumericUpDown1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.NumericUpDown1.Location = New System.Drawing.Point(34, 351)
        Me.NumericUpDown1.Maximum = New Decimal(New Integer() {10, 0, 0, 0})
        Me.NumericUpDown1.Minimum = New Decimal(New Integer() {6, 0, 0, 0})
        Me.NumericUpDown1.Name = "NumericUpDown1"
        Me.NumericUpDown1.Size = New System.Drawing.Size(42, 21)
        Me.NumericUpDown1.TabIndex = 3
        Me.NumericUpDown1.Value = New Decimal(New Integer() {9, 0, 0, 0})
        Me.NumericUpDown1.Visible = False
        Me.Label27.AutoSize = True
        Me.Label27.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label27.Location = New System.Drawing.Point(79, 353)
        Me.Label27.Name = "Label27"
        Me.Label27.Size = New System.Drawing.Size(213, 15)
        Me.Label27.TabIndex = 4
        Me.Label27.Text = "= Schriftgröße in den Bericht-Tabellen"
        Me.Label27.Visible = False
        Me.TabPasswort.BackColor = System.Drawing.Color.WhiteSmoke
        Me.TabPasswort.Controls.Add(Me.Label32)
        Me.TabPasswort.Controls.Add(Me.Label53)
        Me.TabPasswort.Controls.Add(Me.GroupBox13)
        Me.TabPasswort.ImageIndex = 1
        Me.TabPasswort.Location = New System.Drawing.Point(4, 29)
        Me.TabPasswort.Name = "TabPasswort"
        Me.TabPasswort.Size = New System.Drawing.Size(1001, 467)
        Me.TabPasswort.TabIndex = 3
        Me.TabPasswort.Text = "Passwortschutz"
        Me.Label32.AutoSize = True
        Me.Label32.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Label32.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label32.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label32.Location = New System.Drawing.Point(19, 75)
        Me.Label32.Name = "Label32"
        Me.Label32.Padding = New System.Windows.Forms.Padding(2)
        Me.Label32.Size = New System.Drawing.Size(686, 66)
        Me.Label32.TabIndex = 0
        Me.Label32.Text = resources.GetString("Label32.Text")
        Me.Label53.AutoSize = True
        Me.Label53.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label53.Location = New System.Drawing.Point(18, 24)
        Me.Label53.Name = "Label53"
        Me.Label53.Size = New System.Drawing.Size(511, 45)
        Me.Label53.TabIndex = 5
        Me.Label53.Text = "Masterpasswort = Übergeordneter Zugang  (Sperrt alle anderen Zugänge)        " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Administrator = Vo" & _
            "llberechtigter Zugang          " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Benutzer = Eingeschränkter Zugang"
        Me.GroupBox13.Controls.Add(Me.InfoBerStufe)
        Me.GroupBox13.Controls.Add(Me.txPW_2)
        Me.GroupBox13.Controls.Add(Me.butPW_Löschen)
        Me.GroupBox13.Controls.Add(Me.butPW_Hinzufügen)
        Me.GroupBox13.Controls.Add(Me.Label55)
        Me.GroupBox13.Controls.Add(Me.Label54)
        Me.GroupBox13.Controls.Add(Me.Label50)
        Me.GroupBox13.Controls.Add(Me.Label33)
        Me.GroupBox13.Controls.Add(Me.Label51)
        Me.GroupBox13.Controls.Add(Me.ListView1)
        Me.GroupBox13.Controls.Add(Me.cbPW_BerStufe)
        Me.GroupBox13.Controls.Add(Me.txPW_1)
        Me.GroupBox13.Controls.Add(Me.txPW_Person)
        Me.GroupBox13.Location = New System.Drawing.Point(6, 149)
        Me.GroupBox13.Name = "GroupBox13"
        Me.GroupBox13.Size = New System.Drawing.Size(884, 357)
        Me.GroupBox13.TabIndex = 6
        Me.GroupBox13.TabStop = False
        Me.GroupBox13.Text = "Zugangsberechtigte Personen"
        Me.InfoBerStufe.AutoSize = True
        Me.InfoBerStufe.BackColor = System.Drawing.SystemColors.Info
        Me.InfoBerStufe.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.InfoBerStufe.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.InfoBerStufe.Location = New System.Drawing.Point(418, 88)
        Me.InfoBerStufe.Name = "InfoBerStufe"
        Me.InfoBerStufe.Size = New System.Drawing.Size(2, 17)
        Me.InfoBerStufe.TabIndex = 11
        Me.txPW_2.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txPW_2.Location = New System.Drawing.Point(317, 133)
        Me.txPW_2.Name = "txPW_2"
        Me.txPW_2.Size = New System.Drawing.Size(87, 21)
        Me.txPW_2.TabIndex = 2
        Me.txPW_2.UseSystemPasswordChar = True
        Me.butPW_Löschen.Enabled = False
        Me.butPW_Löschen.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.butPW_Löschen.Location = New System.Drawing.Point(650, 126)
        Me.butPW_Löschen.Name = "butPW_Löschen"
        Me.butPW_Löschen.Size = New System.Drawing.Size(104, 25)
        Me.butPW_Löschen.TabIndex = 10
        Me.butPW_Löschen.Text = "Löschen"
        Me.butPW_Löschen.UseVisualStyleBackColor = True
        Me.butPW_Hinzufügen.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.butPW_Hinzufügen.Location = New System.Drawing.Point(539, 126)
        Me.butPW_Hinzufügen.Name = "butPW_Hinzufügen"
        Me.butPW_Hinzufügen.Size = New System.Drawing.Size(104, 25)
        Me.butPW_Hinzufügen.TabIndex = 9
        Me.butPW_Hinzufügen.Text = "Hinzufügen"
        Me.butPW_Hinzufügen.UseVisualStyleBackColor = True
        Me.Label55.AutoSize = True
        Me.Label55.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label55.Location = New System.Drawing.Point(8, 92)
        Me.Label55.Name = "Label55"
        Me.Label55.Size = New System.Drawing.Size(112, 15)
        Me.Label55.TabIndex = 8
        Me.Label55.Text = "Berechtigungsstufe"
        Me.Label54.AutoSize = True
        Me.Label54.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label54.Location = New System.Drawing.Point(207, 137)
        Me.Label54.Name = "Label54"
        Me.Label54.Size = New System.Drawing.Size(106, 15)
        Me.Label54.TabIndex = 7
        Me.Label54.Text = "Wiederholung PW"
        Me.Label50.AutoSize = True
        Me.Label50.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label50.Location = New System.Drawing.Point(63, 137)
        Me.Label50.Name = "Label50"
        Me.Label50.Size = New System.Drawing.Size(57, 15)
        Me.Label50.TabIndex = 6
        Me.Label50.Text = "Passwort"
        Me.Label33.AutoSize = True
        Me.Label33.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label33.Location = New System.Drawing.Point(34, 116)
        Me.Label33.Name = "Label33"
        Me.Label33.Size = New System.Drawing.Size(86, 15)
        Me.Label33.TabIndex = 5
        Me.Label33.Text = "Person, Name"
        Me.Label51.AutoSize = True
        Me.Label51.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label51.Location = New System.Drawing.Point(13, 19)
        Me.Label51.Name = "Label51"
        Me.Label51.Size = New System.Drawing.Size(636, 45)
        Me.Label51.TabIndex = 3
        Me.Label51.Text = resources.GetString("Label51.Text")
        Me.ListView1.BackColor = System.Drawing.SystemColors.Window
        Me.ListView1.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader1, Me.ColumnHeader2, Me.ColumnHeader3, Me.ColumnHeader4})
        Me.ListView1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ListView1.FullRowSelect = True
        Me.ListView1.GridLines = True
        Me.ListView1.HideSelection = False
        Me.ListView1.Location = New System.Drawing.Point(14, 157)
        Me.ListView1.Name = "ListView1"
        Me.ListView1.Size = New System.Drawing.Size(740, 192)
    End Sub

End Class
