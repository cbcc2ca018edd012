Partial Public Class frmModule
    Inherits System.Windows.Forms.Form

    'Hinweis: die folgende Prozedur ist für den Windows Form-Designer erforderlich.
    'Das Bearbeiten ist mit dem Windows Form-Designer möglich.  
    'Das Bearbeiten mit dem Code-Editor ist nicht möglich.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponentPart9()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmModule))
        '
        'Label49
        '
        Me.Label49.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label49.Location = New System.Drawing.Point(591, 53)
        Me.Label49.Name = "Label49"
        Me.Label49.Size = New System.Drawing.Size(53, 15)
        Me.Label49.TabIndex = 76
        Me.Label49.Text = "Monteur"
        '
        'TextBox7
        '
        Me.TextBox7.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TextBox7.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TextBox7.Location = New System.Drawing.Point(557, 68)
        Me.TextBox7.Name = "TextBox7"
        Me.TextBox7.Size = New System.Drawing.Size(155, 21)
        Me.TextBox7.TabIndex = 9
        '
        'CheckBox5
        '
        Me.CheckBox5.AutoSize = True
        Me.CheckBox5.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CheckBox5.Location = New System.Drawing.Point(757, 30)
        Me.CheckBox5.Name = "CheckBox5"
        Me.CheckBox5.Size = New System.Drawing.Size(125, 19)
        Me.CheckBox5.TabIndex = 7
        Me.CheckBox5.Text = "Jahresfilter setzen"
        Me.CheckBox5.UseVisualStyleBackColor = True
        '
        'Button34
        '
        Me.Button34.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Button34.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button34.Image = CType(resources.GetObject("Button34.Image"), System.Drawing.Image)
        Me.Button34.Location = New System.Drawing.Point(716, 133)
        Me.Button34.Name = "Button34"
        Me.Button34.Size = New System.Drawing.Size(67, 39)
        Me.Button34.TabIndex = 11
        Me.Button34.Text = "&Speichern"
        Me.Button34.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.ToolTip1.SetToolTip(Me.Button34, "Störung speichern")
        Me.Button34.UseVisualStyleBackColor = True
        '
        'Button33
        '
        Me.Button33.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Button33.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button33.Location = New System.Drawing.Point(878, 66)
        Me.Button33.Name = "Button33"
        Me.Button33.Size = New System.Drawing.Size(22, 23)
        Me.Button33.TabIndex = 17
        Me.Button33.Text = "X"
        Me.ToolTip1.SetToolTip(Me.Button33, "Suchfeld löschen")
        Me.Button33.UseVisualStyleBackColor = True
        '
        'Button32
        '
        Me.Button32.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button32.Image = CType(resources.GetObject("Button32.Image"), System.Drawing.Image)
        Me.Button32.Location = New System.Drawing.Point(438, 26)
        Me.Button32.Name = "Button32"
        Me.Button32.Size = New System.Drawing.Size(54, 23)
        Me.Button32.TabIndex = 5
        Me.Button32.Text = "Alle"
        Me.Button32.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.Button32.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.ToolTip1.SetToolTip(Me.Button32, " Alle Störungen zeigen")
        Me.Button32.UseVisualStyleBackColor = True
        '
        'ComboStörParameter
        '
        Me.ComboStörParameter.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ComboStörParameter.FormattingEnabled = True
        Me.ComboStörParameter.Location = New System.Drawing.Point(4, 26)
        Me.ComboStörParameter.MaxDropDownItems = 15
        Me.ComboStörParameter.Name = "ComboStörParameter"
        Me.ComboStörParameter.Size = New System.Drawing.Size(433, 23)
        Me.ComboStörParameter.TabIndex = 4
        '
        'Label48
        '
        Me.Label48.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label48.AutoSize = True
        Me.Label48.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label48.Location = New System.Drawing.Point(783, 52)
        Me.Label48.Name = "Label48"
        Me.Label48.Size = New System.Drawing.Size(93, 15)
        Me.Label48.TabIndex = 70
        Me.Label48.Text = "Störung suchen"
        '
        'TextBox12
        '
        Me.TextBox12.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TextBox12.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TextBox12.Location = New System.Drawing.Point(785, 67)
        Me.TextBox12.Name = "TextBox12"
        Me.TextBox12.Size = New System.Drawing.Size(90, 21)
        Me.TextBox12.TabIndex = 16
        '
        'Button29
        '
        Me.Button29.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Button29.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button29.Image = CType(resources.GetObject("Button29.Image"), System.Drawing.Image)
        Me.Button29.Location = New System.Drawing.Point(782, 133)
        Me.Button29.Name = "Button29"
        Me.Button29.Size = New System.Drawing.Size(67, 39)
        Me.Button29.TabIndex = 13
        Me.Button29.Text = "&Laden"
        Me.Button29.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.ToolTip1.SetToolTip(Me.Button29, "Störung laden " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "zur Eingabe  weiterer Maßnahmen")
        Me.Button29.UseVisualStyleBackColor = True
        '
        'Button30
        '
        Me.Button30.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Button30.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button30.Image = CType(resources.GetObject("Button30.Image"), System.Drawing.Image)
        Me.Button30.Location = New System.Drawing.Point(880, 146)
        Me.Button30.Name = "Button30"
        Me.Button30.Size = New System.Drawing.Size(22, 25)
        Me.Button30.TabIndex = 15
        Me.Button30.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.ToolTip1.SetToolTip(Me.Button30, "Eintrag löschen")
        Me.Button30.UseVisualStyleBackColor = True
        '
        'Button31
        '
        Me.Button31.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Button31.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button31.Image = CType(resources.GetObject("Button31.Image"), System.Drawing.Image)
        Me.Button31.Location = New System.Drawing.Point(852, 146)
        Me.Button31.Name = "Button31"
        Me.Button31.Size = New System.Drawing.Size(27, 25)
        Me.Button31.TabIndex = 14
        Me.Button31.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.ToolTip1.SetToolTip(Me.Button31, "Eintrag ändern")
        Me.Button31.UseVisualStyleBackColor = True
        '
        'GridStörung
        '
        Me.GridStörung.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GridStörung.AutoScroll = True
        Me.GridStörung.BackColorApp = System.Drawing.Color.Gainsboro
        Me.GridStörung.CellFrameColor = System.Drawing.Color.Silver
        Me.GridStörung.CellHomeVisible = True
        Me.GridStörung.FixedRowType = dalneVia.eFixedRowType.None
        Me.GridStörung.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GridStörung.HideSelection = dalneVia.eHighlight.Always
        Me.GridStörung.Location = New System.Drawing.Point(1, 174)
        Me.GridStörung.Margin = New System.Windows.Forms.Padding(0, 1, 0, 1)
        Me.GridStörung.MinColWidth = 100
        Me.GridStörung.Name = "GridStörung"
        Me.GridStörung.OptimizeColWidth = dalneVia.eOptimizeColWidth.CalcByClientCells
        Me.GridStörung.OptimizeRowHeight = dalneVia.eOptimizeRowHeight.CalcByClientCells
        Me.GridStörung.Scrollbar = dalneVia.eScrollbar.Both
        Me.GridStörung.ScrollbarVisible = dalneVia.eScrollbarVisible.Always
        Me.GridStörung.Size = New System.Drawing.Size(898, 187)
        Me.GridStörung.SortMode = dalneVia.eSortMode.None
        Me.GridStörung.SortVisual = dalneVia.eSortVisual.Simple
        Me.GridStörung.StringAlignHorz = dalneVia.eContentAlign.Center
        Me.GridStörung.StringAlignVert = dalneVia.eContentAlign.Center
        Me.GridStörung.TabIndex = 12
        '
        'Label47
        '
        Me.Label47.AutoSize = True
        Me.Label47.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label47.Location = New System.Drawing.Point(4, 92)
        Me.Label47.Name = "Label47"
        Me.Label47.Size = New System.Drawing.Size(320, 15)
        Me.Label47.TabIndex = 10
        Me.Label47.Text = "Geleistete Arbeiten/Maßnahmen zur Störungsbeseitigung"
        '
        'Label46
        '
        Me.Label46.AutoSize = True
        Me.Label46.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label46.Location = New System.Drawing.Point(505, 9)
        Me.Label46.Name = "Label46"
        Me.Label46.Size = New System.Drawing.Size(86, 15)
        Me.Label46.TabIndex = 9
        Me.Label46.Tag = ""
        Me.Label46.Text = "Datum/Uhrzeit"
        Me.ToolTip1.SetToolTip(Me.Label46, "Zeitpunkt der Störung/Maßnahme")
        '
        'Label45
        '
        Me.Label45.AutoSize = True
        Me.Label45.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label45.Location = New System.Drawing.Point(0, 52)
        Me.Label45.Name = "Label45"
        Me.Label45.Size = New System.Drawing.Size(244, 15)
        Me.Label45.TabIndex = 6
        Me.Label45.Text = "Kurzbeschreibung der Störung (Überschrift)"
        '
        'txtStörungsbeschreibung
        '
        Me.txtStörungsbeschreibung.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtStörungsbeschreibung.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtStörungsbeschreibung.Location = New System.Drawing.Point(3, 67)
        Me.txtStörungsbeschreibung.Name = "txtStörungsbeschreibung"
        Me.txtStörungsbeschreibung.Size = New System.Drawing.Size(552, 21)
        Me.txtStörungsbeschreibung.TabIndex = 8
        '
        'Label44
        '
        Me.Label44.AutoSize = True
        Me.Label44.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label44.Location = New System.Drawing.Point(3, 7)
        Me.Label44.Name = "Label44"
        Me.Label44.Size = New System.Drawing.Size(330, 15)
        Me.Label44.TabIndex = 4
        Me.Label44.Text = "Name/Bezeichnung  des gestörtern Parameters / Maschine"
        '
        'PictureBox2
        '
        Me.PictureBox2.Image = CType(resources.GetObject("PictureBox2.Image"), System.Drawing.Image)
        Me.PictureBox2.Location = New System.Drawing.Point(22, 15)
        Me.PictureBox2.Name = "PictureBox2"
        Me.PictureBox2.Size = New System.Drawing.Size(24, 24)
        Me.PictureBox2.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PictureBox2.TabIndex = 59
        Me.PictureBox2.TabStop = False
        '
        'Label17
        '
        Me.Label17.AutoSize = True
        Me.Label17.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label17.ForeColor = System.Drawing.Color.Blue
        Me.Label17.Location = New System.Drawing.Point(60, 14)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(131, 20)
        Me.Label17.TabIndex = 58
        Me.Label17.Text = "Wartungskartei"
        '
        'ToolTip1
        '
        Me.ToolTip1.AutoPopDelay = 8000
        Me.ToolTip1.InitialDelay = 500
        Me.ToolTip1.ReshowDelay = 100
        '
        'OpenFileDialog1
        '
        Me.OpenFileDialog1.FileName = "OpenFileDialog1"
        '
        'frmModule
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1443, 791)
        Me.Controls.Add(Me.SplitContainer1)
        Me.KeyPreview = True
        Me.Name = "frmModule"
        Me.Text = "frmModule"
        Me.SplitContainer1.Panel1.ResumeLayout(False)
        Me.SplitContainer1.Panel1.PerformLayout()
        Me.SplitContainer1.Panel2.ResumeLayout(False)
        Me.SplitContainer1.Panel2.PerformLayout()
        Me.SplitContainer1.ResumeLayout(False)
        Me.PanelRUEB.ResumeLayout(False)
        Me.PanelRUEB.PerformLayout()
        Me.gbBildEntlDauer.ResumeLayout(False)
        CType(Me.PictureBox10, System.ComponentModel.ISupportInitialize).EndInit()
        Me.gbBildEntlastung.ResumeLayout(False)
        CType(Me.PictureBox9, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabControl8.ResumeLayout(False)
        Me.TabPage7.ResumeLayout(False)
        Me.TabPage7.PerformLayout()
        Me.gbBeurteilung.ResumeLayout(False)
        Me.gbBeurteilung.PerformLayout()
        Me.ContextMenuStrip1.ResumeLayout(False)
        Me.GroupBox19.ResumeLayout(False)
        Me.GroupBox19.PerformLayout()
        CType(Me.udSBWMonatJahr, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.udSBWMonatsZahl, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.udSBWJahresbericht, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabPage8.ResumeLayout(False)
        Me.TabPage8.PerformLayout()
        Me.TabControl9.ResumeLayout(False)
        Me.TabSBWcsv.ResumeLayout(False)
        Me.TabSBWcsv.PerformLayout()
        Me.TabSBWopc.ResumeLayout(False)
        Me.TabSBWopc.PerformLayout()
        Me.TabControl10.ResumeLayout(False)
        Me.TabPage9.ResumeLayout(False)
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.TabPage10.ResumeLayout(False)
        Me.GroupBox25.ResumeLayout(False)
        Me.GroupBox25.PerformLayout()
        Me.TabPage11.ResumeLayout(False)
        Me.TabPage11.PerformLayout()
        Me.GroupBox24.ResumeLayout(False)
        Me.GroupBox24.PerformLayout()
        CType(Me.PictureBox8, System.ComponentModel.ISupportInitialize).EndInit()
        Me.PanelWakaEinstellungen.ResumeLayout(False)
        Me.Panel2.ResumeLayout(False)
        CType(Me.pB_IconFehler, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pB_ErsatzIconPIC, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pB_ErsatzIconXLS, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pB_ErsatzIconTXT, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabControl1.ResumeLayout(False)
        Me.TabPage1.ResumeLayout(False)
        Me.TabPage1.PerformLayout()
        Me.GroupBox9.ResumeLayout(False)
        Me.GroupBox9.PerformLayout()
        Me.TabPage3.ResumeLayout(False)
        Me.TabPage3.PerformLayout()
        Me.TabPage2.ResumeLayout(False)
        Me.TabPage2.PerformLayout()
        Me.TabPage12.ResumeLayout(False)
        Me.TabPage12.PerformLayout()
        Me.SplitContainer6.Panel1.ResumeLayout(False)
        Me.SplitContainer6.Panel1.PerformLayout()
        Me.SplitContainer6.Panel2.ResumeLayout(False)
        Me.SplitContainer6.Panel2.PerformLayout()
        Me.SplitContainer6.ResumeLayout(False)
        Me.StatusStrip1.ResumeLayout(False)
        Me.StatusStrip1.PerformLayout()
        Me.PanelIQK.ResumeLayout(False)
        Me.PanelIQK.PerformLayout()
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        CType(Me.PictureBox7, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox6, System.ComponentModel.ISupportInitialize).EndInit()
        Me.PanelWWerk.ResumeLayout(False)
        Me.PanelWWerk.PerformLayout()
        CType(Me.PicWasserwerk, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PicKunden, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Picfilter, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PicBrunnen, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PicAnalyse, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabControl4.ResumeLayout(False)
        Me.TabWWAnalyse.ResumeLayout(False)
        Me.TabControl5.ResumeLayout(False)
        Me.TabAnalyseDaten.ResumeLayout(False)
        Me.TabAnalyseDaten.PerformLayout()
        Me.GroupBox4.ResumeLayout(False)
        Me.GroupBox4.PerformLayout()
        Me.TabAnalyseSetup.ResumeLayout(False)
        Me.GroupBox7.ResumeLayout(False)
        Me.GroupBox7.PerformLayout()
        Me.GroupBox6.ResumeLayout(False)
        Me.GroupBox6.PerformLayout()
        Me.GroupBox5.ResumeLayout(False)
        Me.GroupBox5.PerformLayout()
        Me.TabWWBrunnen.ResumeLayout(False)
        Me.TabControl6.ResumeLayout(False)
        Me.TabBrunnenDatenErfassung.ResumeLayout(False)
        Me.GroupBox8.ResumeLayout(False)
        Me.GroupBox8.PerformLayout()
        Me.GroupBox10.ResumeLayout(False)
        Me.GroupBox10.PerformLayout()
        Me.GroupBox11.ResumeLayout(False)
        Me.TabBrunnenSetup.ResumeLayout(False)
        Me.GroupBox12.ResumeLayout(False)
        Me.GroupBox12.PerformLayout()
        Me.GroupBox13.ResumeLayout(False)
        Me.GroupBox13.PerformLayout()
        Me.TabWWFilter.ResumeLayout(False)
        Me.TabControl7.ResumeLayout(False)
        Me.TabWWFilterErfassung.ResumeLayout(False)
        Me.GroupBox14.ResumeLayout(False)
        Me.GroupBox14.PerformLayout()
        Me.GroupBox21.ResumeLayout(False)
        Me.GroupBox21.PerformLayout()
        Me.TabWWFilterAuswertung.ResumeLayout(False)
        Me.TabWWFilterAuswertung.PerformLayout()
        Me.GroupBox15.ResumeLayout(False)
        Me.GroupBox15.PerformLayout()
        Me.TabWWFilterSetup.ResumeLayout(False)
        Me.GroupBox17.ResumeLayout(False)
        Me.GroupBox17.PerformLayout()
        Me.GroupBox16.ResumeLayout(False)
        Me.GroupBox16.PerformLayout()
        Me.PanelLogbuch.ResumeLayout(False)
        Me.PanelLogbuch.PerformLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.PanelPlaner.ResumeLayout(False)
        Me.PanelPlaner.PerformLayout()
        Me.GroupBox27.ResumeLayout(False)
        Me.GroupBox27.PerformLayout()
        Me.GroupBox22.ResumeLayout(False)
        Me.GroupBox22.PerformLayout()
        CType(Me.NumericUpDown1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox5, System.ComponentModel.ISupportInitialize).EndInit()
        Me.PanelWaka.ResumeLayout(False)
        Me.PanelWaka.PerformLayout()
        CType(Me.PictureBox4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox3, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox3.PerformLayout()
        Me.TabControl2.ResumeLayout(False)
        Me.TabPage4.ResumeLayout(False)
        Me.TabPage4.PerformLayout()
        Me.TabControl3.ResumeLayout(False)
        Me.TabInfo.ResumeLayout(False)
        Me.TabInfo.PerformLayout()
        Me.TABTypenschild.ResumeLayout(False)
        Me.TABHersteller.ResumeLayout(False)
        Me.TABArbeitsanweisung.ResumeLayout(False)
        Me.TabMedia.ResumeLayout(False)
        Me.TabMedia.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.TabPage5.ResumeLayout(False)
        Me.TabPage5.PerformLayout()
        Me.TabPage6.ResumeLayout(False)
        Me.SplitContainer2.Panel1.ResumeLayout(False)
        Me.SplitContainer2.Panel1.PerformLayout()
        Me.SplitContainer2.Panel2.ResumeLayout(False)
        Me.SplitContainer2.Panel2.PerformLayout()
        Me.SplitContainer2.ResumeLayout(False)
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
End Class
