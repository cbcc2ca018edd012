Partial Class frmBerichtW
    Inherits System.Windows.Forms.Form

    'Hinweis: Die folgende Prozedur ist für den Windows Form-Designer erforderlich.
    'Das Bearbeiten ist mit dem Windows Form-Designer möglich.  
    'Das Bearbeiten mit dem Code-Editor ist nicht möglich.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponentPart4()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmBerichtW))
        Dim ChartArea1 As System.Windows.Forms.DataVisualization.Charting.ChartArea = New System.Windows.Forms.DataVisualization.Charting.ChartArea()
        Dim Legend1 As System.Windows.Forms.DataVisualization.Charting.Legend = New System.Windows.Forms.DataVisualization.Charting.Legend()
        Dim Series1 As System.Windows.Forms.DataVisualization.Charting.Series = New System.Windows.Forms.DataVisualization.Charting.Series()
        Dim ChartArea2 As System.Windows.Forms.DataVisualization.Charting.ChartArea = New System.Windows.Forms.DataVisualization.Charting.ChartArea()
        Dim Legend2 As System.Windows.Forms.DataVisualization.Charting.Legend = New System.Windows.Forms.DataVisualization.Charting.Legend()
        Dim Series2 As System.Windows.Forms.DataVisualization.Charting.Series = New System.Windows.Forms.DataVisualization.Charting.Series()
        ChartArea1.Name = "ChartArea1"
        Chart3.ChartAreas.Add(ChartArea1)
        Chart3.Dock = System.Windows.Forms.DockStyle.Fill
        Legend1.Name = "Legend1"
        Chart3.Legends.Add(Legend1)
        Chart3.Location = New System.Drawing.Point(0, 0)
        Chart3.Name = "Chart3"
        Series1.ChartArea = "ChartArea1"
        Series1.Legend = "Legend1"
        Series1.Name = "Series1"
        Chart3.Series.Add(Series1)
        Chart3.Size = New System.Drawing.Size(140, 160)
        Chart3.TabIndex = 2
        Chart3.Text = "Chart3"
        '
        'SplitContGMBY
        '
        Me.SplitContGMBY.Location = New System.Drawing.Point(168, 93)
        Me.SplitContGMBY.Name = "SplitContGMBY"
        Me.SplitContGMBY.Orientation = System.Windows.Forms.Orientation.Horizontal
        '
        'SplitContGMBY.Panel1
        '
        Me.SplitContGMBY.Panel1.Controls.Add(Me.picInfoGMBY)
        Me.SplitContGMBY.Panel1.Controls.Add(Me.GroupBox28)
        Me.SplitContGMBY.Panel1.Controls.Add(Me.CharGMBY)
        Me.SplitContGMBY.Panel1.Controls.Add(Me.GroupBox27)
        Me.SplitContGMBY.Panel1.Controls.Add(Me.Label119)
        Me.SplitContGMBY.Panel1.Controls.Add(Me.PictureBox25)
        '
        'SplitContGMBY.Panel2
        '
        Me.SplitContGMBY.Panel2.Controls.Add(Me.GridGMBY)
        Me.SplitContGMBY.Size = New System.Drawing.Size(706, 510)
        Me.SplitContGMBY.SplitterDistance = 407
        Me.SplitContGMBY.SplitterWidth = 6
        Me.SplitContGMBY.TabIndex = 68
        '
        'picInfoGMBY
        '
        Me.picInfoGMBY.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.picInfoGMBY.Image = CType(resources.GetObject("picInfoGMBY.Image"), System.Drawing.Image)
        Me.picInfoGMBY.Location = New System.Drawing.Point(8, 375)
        Me.picInfoGMBY.Name = "picInfoGMBY"
        Me.picInfoGMBY.Size = New System.Drawing.Size(29, 26)
        Me.picInfoGMBY.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.picInfoGMBY.TabIndex = 74
        Me.picInfoGMBY.TabStop = False
        Me.ToolTip1.SetToolTip(Me.picInfoGMBY, resources.GetString("picInfoGMBY.ToolTip"))
        '
        'GroupBox28
        '
        Me.GroupBox28.Controls.Add(Me.Label112)
        Me.GroupBox28.Controls.Add(Me.Label114)
        Me.GroupBox28.Controls.Add(Me.lbGMBYTWAnteilErg)
        Me.GroupBox28.Controls.Add(Me.lbGMBYFWAbflussErg)
        Me.GroupBox28.Controls.Add(Me.lbGMBYAnzTWTageErg)
        Me.GroupBox28.Controls.Add(Me.Label125)
        Me.GroupBox28.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox28.ForeColor = System.Drawing.Color.DodgerBlue
        Me.GroupBox28.Location = New System.Drawing.Point(10, 206)
        Me.GroupBox28.Name = "GroupBox28"
        Me.GroupBox28.Size = New System.Drawing.Size(309, 152)
        Me.GroupBox28.TabIndex = 71
        Me.GroupBox28.TabStop = False
        Me.GroupBox28.Text = "Ergebnis"
        '
        'Label112
        '
        Me.Label112.AutoSize = True
        Me.Label112.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label112.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label112.Location = New System.Drawing.Point(8, 110)
        Me.Label112.Name = "Label112"
        Me.Label112.Size = New System.Drawing.Size(204, 15)
        Me.Label112.TabIndex = 69
        Me.Label112.Text = "Ermittelter Fremdwasseranteil:"
        Me.Label112.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label114
        '
        Me.Label114.AutoSize = True
        Me.Label114.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label114.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label114.Location = New System.Drawing.Point(8, 59)
        Me.Label114.Name = "Label114"
        Me.Label114.Size = New System.Drawing.Size(284, 30)
        Me.Label114.TabIndex = 68
        Me.Label114.Tag = ""
        Me.Label114.Text = "Geschätzter jährlicher Fremdwasserabfluss" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "(QF,a):)"
        Me.Label114.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lbGMBYTWAnteilErg
        '
        Me.lbGMBYTWAnteilErg.AutoSize = True
        Me.lbGMBYTWAnteilErg.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbGMBYTWAnteilErg.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lbGMBYTWAnteilErg.Location = New System.Drawing.Point(8, 127)
        Me.lbGMBYTWAnteilErg.Name = "lbGMBYTWAnteilErg"
        Me.lbGMBYTWAnteilErg.Size = New System.Drawing.Size(30, 16)
        Me.lbGMBYTWAnteilErg.TabIndex = 66
        Me.lbGMBYTWAnteilErg.Text = "0 %"
        Me.lbGMBYTWAnteilErg.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lbGMBYFWAbflussErg
        '
        Me.lbGMBYFWAbflussErg.AutoSize = True
        Me.lbGMBYFWAbflussErg.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbGMBYFWAbflussErg.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lbGMBYFWAbflussErg.Location = New System.Drawing.Point(8, 92)
        Me.lbGMBYFWAbflussErg.Name = "lbGMBYFWAbflussErg"
        Me.lbGMBYFWAbflussErg.Size = New System.Drawing.Size(45, 16)
        Me.lbGMBYFWAbflussErg.TabIndex = 63
        Me.lbGMBYFWAbflussErg.Text = "0 m³/a"
        Me.lbGMBYFWAbflussErg.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lbGMBYAnzTWTageErg
        '
        Me.lbGMBYAnzTWTageErg.AutoSize = True
        Me.lbGMBYAnzTWTageErg.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbGMBYAnzTWTageErg.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lbGMBYAnzTWTageErg.Location = New System.Drawing.Point(8, 39)
        Me.lbGMBYAnzTWTageErg.Name = "lbGMBYAnzTWTageErg"
        Me.lbGMBYAnzTWTageErg.Size = New System.Drawing.Size(15, 16)
        Me.lbGMBYAnzTWTageErg.TabIndex = 62
        Me.lbGMBYAnzTWTageErg.Text = "0"
        Me.lbGMBYAnzTWTageErg.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label125
        '
        Me.Label125.AutoSize = True
        Me.Label125.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label125.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label125.Location = New System.Drawing.Point(8, 23)
        Me.Label125.Name = "Label125"
        Me.Label125.Size = New System.Drawing.Size(272, 15)
        Me.Label125.TabIndex = 61
        Me.Label125.Text = "Anzahl der Trockenwettertage (TW-Tage):"
        Me.Label125.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'CharGMBY
        '
        Me.CharGMBY.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        ChartArea2.Name = "ChartArea1"
        Me.CharGMBY.ChartAreas.Add(ChartArea2)
        Legend2.Docking = System.Windows.Forms.DataVisualization.Charting.Docking.Bottom
        Legend2.LegendStyle = System.Windows.Forms.DataVisualization.Charting.LegendStyle.Row
        Legend2.MaximumAutoSize = 100.0!
        Legend2.Name = "Legend1"
        Me.CharGMBY.Legends.Add(Legend2)
        Me.CharGMBY.Location = New System.Drawing.Point(325, 42)
        Me.CharGMBY.Name = "CharGMBY"
        Series2.ChartArea = "ChartArea1"
        Series2.Legend = "Legend1"
        Series2.Name = "Series1"
        Me.CharGMBY.Series.Add(Series2)
        Me.CharGMBY.Size = New System.Drawing.Size(376, 360)
        Me.CharGMBY.TabIndex = 0
        Me.CharGMBY.Text = "FW-gleitendes Minimum"
        '
        'GroupBox27
        '
        Me.GroupBox27.Controls.Add(Me.Label121)
        Me.GroupBox27.Controls.Add(Me.Label117)
        Me.GroupBox27.Controls.Add(Me.lbGMBYSWAbfluss)
        Me.GroupBox27.Controls.Add(Me.lbGMBYAnzGültigeWerte)
        Me.GroupBox27.Controls.Add(Me.lbGMBYJahr)
        Me.GroupBox27.Controls.Add(Me.Label118)
        Me.GroupBox27.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox27.ForeColor = System.Drawing.Color.DodgerBlue
        Me.GroupBox27.Location = New System.Drawing.Point(10, 49)
        Me.GroupBox27.Name = "GroupBox27"
        Me.GroupBox27.Size = New System.Drawing.Size(310, 152)
        Me.GroupBox27.TabIndex = 69
        Me.GroupBox27.TabStop = False
        Me.GroupBox27.Text = "Eingesetzte Daten"
        '
        'Label121
        '
        Me.Label121.AutoSize = True
        Me.Label121.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label121.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label121.Location = New System.Drawing.Point(8, 110)
        Me.Label121.Name = "Label121"
        Me.Label121.Size = New System.Drawing.Size(264, 15)
        Me.Label121.TabIndex = 69
        Me.Label121.Text = "Jährlicher Schmutzwasserabfluss (Qs,a)"
        Me.Label121.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label117
        '
        Me.Label117.AutoSize = True
        Me.Label117.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label117.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label117.Location = New System.Drawing.Point(8, 59)
        Me.Label117.Name = "Label117"
        Me.Label117.Size = New System.Drawing.Size(260, 30)
        Me.Label117.TabIndex = 68
        Me.Label117.Tag = ""
        Me.Label117.Text = "Anzahl der gültigen Werte der täglichen" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Abflussmenge (Qd-Werte):"
        Me.Label117.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lbGMBYSWAbfluss
        '
        Me.lbGMBYSWAbfluss.AutoSize = True
        Me.lbGMBYSWAbfluss.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbGMBYSWAbfluss.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lbGMBYSWAbfluss.Location = New System.Drawing.Point(8, 127)
        Me.lbGMBYSWAbfluss.Name = "lbGMBYSWAbfluss"
        Me.lbGMBYSWAbfluss.Size = New System.Drawing.Size(45, 16)
        Me.lbGMBYSWAbfluss.TabIndex = 66
        Me.lbGMBYSWAbfluss.Text = "0 m³/a"
        Me.lbGMBYSWAbfluss.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lbGMBYAnzGültigeWerte
        '
        Me.lbGMBYAnzGültigeWerte.AutoSize = True
        Me.lbGMBYAnzGültigeWerte.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbGMBYAnzGültigeWerte.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lbGMBYAnzGültigeWerte.Location = New System.Drawing.Point(8, 92)
        Me.lbGMBYAnzGültigeWerte.Name = "lbGMBYAnzGültigeWerte"
        Me.lbGMBYAnzGültigeWerte.Size = New System.Drawing.Size(29, 16)
        Me.lbGMBYAnzGültigeWerte.TabIndex = 63
        Me.lbGMBYAnzGültigeWerte.Text = "365"
        Me.lbGMBYAnzGültigeWerte.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lbGMBYJahr
        '
        Me.lbGMBYJahr.AutoSize = True
        Me.lbGMBYJahr.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbGMBYJahr.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lbGMBYJahr.Location = New System.Drawing.Point(8, 39)
        Me.lbGMBYJahr.Name = "lbGMBYJahr"
        Me.lbGMBYJahr.Size = New System.Drawing.Size(36, 16)
        Me.lbGMBYJahr.TabIndex = 62
        Me.lbGMBYJahr.Text = "2024"
        Me.lbGMBYJahr.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label118
        '
        Me.Label118.AutoSize = True
        Me.Label118.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label118.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label118.Location = New System.Drawing.Point(8, 23)
        Me.Label118.Name = "Label118"
        Me.Label118.Size = New System.Drawing.Size(39, 15)
        Me.Label118.TabIndex = 61
        Me.Label118.Text = "Jahr:"
        Me.Label118.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label119
        '
        Me.Label119.AutoSize = True
        Me.Label119.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label119.Location = New System.Drawing.Point(42, 15)
        Me.Label119.Name = "Label119"
        Me.Label119.Size = New System.Drawing.Size(490, 20)
        Me.Label119.TabIndex = 59
        Me.Label119.Text = "Fremdwasserbestimmung über gleitendes Minimum (Bayern)"
        '
        'PictureBox25
        '
        Me.PictureBox25.Image = CType(resources.GetObject("PictureBox25.Image"), System.Drawing.Image)
        Me.PictureBox25.Location = New System.Drawing.Point(17, 13)
        Me.PictureBox25.Name = "PictureBox25"
        Me.PictureBox25.Size = New System.Drawing.Size(29, 26)
        Me.PictureBox25.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PictureBox25.TabIndex = 57
        Me.PictureBox25.TabStop = False
        '
        'GridGMBY
        '
        Me.GridGMBY.CellFrameColor = System.Drawing.Color.Silver
        Me.GridGMBY.CellHomeVisible = True
        Me.GridGMBY.ContextMenuStrip = Me.ContextMenuStrip1
        Me.GridGMBY.Dock = System.Windows.Forms.DockStyle.Fill
        Me.GridGMBY.FixedRowType = dalneVia.eFixedRowType.None
        Me.GridGMBY.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GridGMBY.HideSelection = dalneVia.eHighlight.Always
        Me.GridGMBY.Location = New System.Drawing.Point(0, 0)
        Me.GridGMBY.Margin = New System.Windows.Forms.Padding(0, 1, 0, 1)
        Me.GridGMBY.MinColWidth = 100
        Me.GridGMBY.Name = "GridGMBY"
        Me.GridGMBY.OptimizeColWidth = dalneVia.eOptimizeColWidth.CalcByClientCells
        Me.GridGMBY.OptimizeRowHeight = dalneVia.eOptimizeRowHeight.CalcByAllCells
        Me.GridGMBY.Scrollbar = dalneVia.eScrollbar.Both
        Me.GridGMBY.ScrollbarVisible = dalneVia.eScrollbarVisible.Always
        Me.GridGMBY.SelectionType = dalneVia.eSelectionType.Free
        Me.GridGMBY.Size = New System.Drawing.Size(706, 97)
        Me.GridGMBY.SortMode = dalneVia.eSortMode.None
        Me.GridGMBY.SortVisual = dalneVia.eSortVisual.None
        Me.GridGMBY.StringAlignHorz = dalneVia.eContentAlign.Center
        Me.GridGMBY.StringAlignVert = dalneVia.eContentAlign.Center
        Me.GridGMBY.TabIndex = 57
        '
        'PanMessprogramm
        '
        Me.PanMessprogramm.BackColor = System.Drawing.Color.WhiteSmoke
        Me.PanMessprogramm.Controls.Add(Me.Label41)
        Me.PanMessprogramm.Controls.Add(Me.PictureBox3)
        Me.PanMessprogramm.Controls.Add(Me.btZuDaBay)
        Me.PanMessprogramm.Controls.Add(Me.Label1)
        Me.PanMessprogramm.Controls.Add(Me.btSBWDaBay)
        Me.PanMessprogramm.Controls.Add(Me.GroupBox11)
        Me.PanMessprogramm.Controls.Add(Me.GridAmt3)
        Me.PanMessprogramm.Location = New System.Drawing.Point(108, 252)
        Me.PanMessprogramm.Name = "PanMessprogramm"
        Me.PanMessprogramm.Size = New System.Drawing.Size(984, 360)
        Me.PanMessprogramm.TabIndex = 77
        Me.PanMessprogramm.Visible = False
        '
        'Label41
        '
        Me.Label41.AutoSize = True
        Me.Label41.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label41.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Label41.Location = New System.Drawing.Point(509, 57)
        Me.Label41.Name = "Label41"
        Me.Label41.Size = New System.Drawing.Size(297, 65)
        Me.Label41.TabIndex = 69
        Me.Label41.Text = resources.GetString("Label41.Text")
        Me.Label41.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'PictureBox3
        '
        Me.PictureBox3.Image = CType(resources.GetObject("PictureBox3.Image"), System.Drawing.Image)
        Me.PictureBox3.Location = New System.Drawing.Point(25, 22)
        Me.PictureBox3.Name = "PictureBox3"
        Me.PictureBox3.Size = New System.Drawing.Size(16, 16)
        Me.PictureBox3.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PictureBox3.TabIndex = 61
        Me.PictureBox3.TabStop = False
        '
        'btZuDaBay
        '
        Me.btZuDaBay.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btZuDaBay.BackColor = System.Drawing.SystemColors.Control
        Me.btZuDaBay.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btZuDaBay.Image = CType(resources.GetObject("btZuDaBay.Image"), System.Drawing.Image)
        Me.btZuDaBay.Location = New System.Drawing.Point(850, 86)
        Me.btZuDaBay.Name = "btZuDaBay"
        Me.btZuDaBay.Size = New System.Drawing.Size(123, 35)
        Me.btZuDaBay.TabIndex = 72
        Me.btZuDaBay.Text = "Aktuelle Liste in " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "DaBay verwenden"
        Me.btZuDaBay.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.ToolTip1.SetToolTip(Me.btZuDaBay, "Diese Liste für den " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "DaBay-Export verwenden")
        Me.btZuDaBay.UseVisualStyleBackColor = False
        Me.btZuDaBay.Visible = False
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(49, 20)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(131, 20)
        Me.Label1.TabIndex = 60
        Me.Label1.Text = "Messprogramm"
        '
        'btSBWDaBay
        '
        Me.btSBWDaBay.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btSBWDaBay.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btSBWDaBay.Image = CType(resources.GetObject("btSBWDaBay.Image"), System.Drawing.Image)
        Me.btSBWDaBay.Location = New System.Drawing.Point(850, 48)
        Me.btSBWDaBay.Name = "btSBWDaBay"
        Me.btSBWDaBay.Size = New System.Drawing.Size(123, 35)
        Me.btSBWDaBay.TabIndex = 80
        Me.btSBWDaBay.Text = "DaBay Modul" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "öffnen ..."
        Me.btSBWDaBay.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.ToolTip1.SetToolTip(Me.btSBWDaBay, "DaBay Modul starten")
        Me.btSBWDaBay.UseVisualStyleBackColor = True
        '
        'GroupBox11
        '
        Me.GroupBox11.Controls.Add(Me.Label54)
        Me.GroupBox11.Controls.Add(Me.Label53)
        Me.GroupBox11.Controls.Add(Me.dtpMessP_Bis)
        Me.GroupBox11.Controls.Add(Me.dtpMessP_Von)
        Me.GroupBox11.Controls.Add(Me.btnBeliebigerZeitraum)
        Me.GroupBox11.Controls.Add(Me.Button28)
        Me.GroupBox11.Controls.Add(Me.ComboBox1)
        Me.GroupBox11.Controls.Add(Me.Button24)
        Me.GroupBox11.Controls.Add(Me.Button25)
        Me.GroupBox11.Controls.Add(Me.Button27)
        Me.GroupBox11.Controls.Add(Me.Button26)
        Me.GroupBox11.Location = New System.Drawing.Point(15, 58)
        Me.GroupBox11.Name = "GroupBox11"
        Me.GroupBox11.Size = New System.Drawing.Size(488, 69)
        Me.GroupBox11.TabIndex = 68
        Me.GroupBox11.TabStop = False
        Me.GroupBox11.Text = "Auswertungszeitraum"
        '
        'Label54
        '
        Me.Label54.AutoSize = True
        Me.Label54.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label54.Location = New System.Drawing.Point(322, 45)
        Me.Label54.Name = "Label54"
        Me.Label54.Size = New System.Drawing.Size(23, 15)
        Me.Label54.TabIndex = 71
        Me.Label54.Text = "bis"
        '
        'Label53
        '
        Me.Label53.AutoSize = True
        Me.Label53.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label53.Location = New System.Drawing.Point(318, 20)
        Me.Label53.Name = "Label53"
        Me.Label53.Size = New System.Drawing.Size(28, 15)
        Me.Label53.TabIndex = 70
        Me.Label53.Text = "Von"
        '
        'dtpMessP_Bis
        '
        Me.dtpMessP_Bis.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.dtpMessP_Bis.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.dtpMessP_Bis.Location = New System.Drawing.Point(348, 42)
        Me.dtpMessP_Bis.Name = "dtpMessP_Bis"
        Me.dtpMessP_Bis.Size = New System.Drawing.Size(95, 20)
        Me.dtpMessP_Bis.TabIndex = 69
        '
        'dtpMessP_Von
        '
        Me.dtpMessP_Von.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.dtpMessP_Von.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.dtpMessP_Von.Location = New System.Drawing.Point(347, 18)
        Me.dtpMessP_Von.Name = "dtpMessP_Von"
        Me.dtpMessP_Von.Size = New System.Drawing.Size(95, 20)
        Me.dtpMessP_Von.TabIndex = 68
        '
        'btnBeliebigerZeitraum
        '
        Me.btnBeliebigerZeitraum.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnBeliebigerZeitraum.Location = New System.Drawing.Point(446, 27)
        Me.btnBeliebigerZeitraum.Name = "btnBeliebigerZeitraum"
        Me.btnBeliebigerZeitraum.Size = New System.Drawing.Size(33, 23)
        Me.btnBeliebigerZeitraum.TabIndex = 66
        Me.btnBeliebigerZeitraum.Text = ">>"
        Me.ToolTip1.SetToolTip(Me.btnBeliebigerZeitraum, "Zeitraum")
        Me.btnBeliebigerZeitraum.UseVisualStyleBackColor = True
        '
        'Button28
        '
        Me.Button28.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button28.Location = New System.Drawing.Point(179, 42)
        Me.Button28.Name = "Button28"
        Me.Button28.Size = New System.Drawing.Size(127, 23)
        Me.Button28.TabIndex = 66
        Me.Button28.Text = "Jahr"
        Me.ToolTip1.SetToolTip(Me.Button28, "Jahr")
        Me.Button28.UseVisualStyleBackColor = True
        '
        'ComboBox1
        '
        Me.ComboBox1.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBox1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ComboBox1.FormattingEnabled = True
        Me.ComboBox1.Location = New System.Drawing.Point(11, 19)
        Me.ComboBox1.Name = "ComboBox1"
        Me.ComboBox1.Size = New System.Drawing.Size(158, 23)
        Me.ComboBox1.TabIndex = 67
        '
        'Button24
        '
        Me.Button24.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button24.Location = New System.Drawing.Point(179, 17)
        Me.Button24.Name = "Button24"
        Me.Button24.Size = New System.Drawing.Size(32, 25)
        Me.Button24.TabIndex = 62
        Me.Button24.Text = "Q1"
        Me.ToolTip1.SetToolTip(Me.Button24, "Quartal 1")
        Me.Button24.UseVisualStyleBackColor = True
        '
        'Button25
        '
        Me.Button25.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button25.Location = New System.Drawing.Point(211, 17)
        Me.Button25.Name = "Button25"
        Me.Button25.Size = New System.Drawing.Size(32, 25)
        Me.Button25.TabIndex = 63
        Me.Button25.Text = "Q2"
        Me.ToolTip1.SetToolTip(Me.Button25, "Quartal 2")
        Me.Button25.UseVisualStyleBackColor = True
        '
        'Button27
        '
        Me.Button27.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button27.Location = New System.Drawing.Point(275, 17)
        Me.Button27.Name = "Button27"
        Me.Button27.Size = New System.Drawing.Size(32, 25)
        Me.Button27.TabIndex = 65
        Me.Button27.Text = "Q4"
        Me.ToolTip1.SetToolTip(Me.Button27, "Quartal 4")
        Me.Button27.UseVisualStyleBackColor = True
        '
        'Button26
        '
        Me.Button26.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button26.Location = New System.Drawing.Point(243, 17)
        Me.Button26.Name = "Button26"
        Me.Button26.Size = New System.Drawing.Size(32, 25)
        Me.Button26.TabIndex = 64
        Me.Button26.Text = "Q3"
        Me.ToolTip1.SetToolTip(Me.Button26, "Quartal 3")
        Me.Button26.UseVisualStyleBackColor = True
        '
        'GridAmt3
        '
        Me.GridAmt3.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GridAmt3.AutoScroll = True
        Me.GridAmt3.BackColorRowAlternate = System.Drawing.Color.White
        Me.GridAmt3.CellFrameColor = System.Drawing.Color.Silver
        Me.GridAmt3.CellHomeVisible = True
        Me.GridAmt3.ContextMenuStrip = Me.ContextMenuStrip1
        Me.GridAmt3.FixedRowType = dalneVia.eFixedRowType.None
        Me.GridAmt3.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GridAmt3.ForeColorRowAlternate = System.Drawing.Color.Black
        Me.GridAmt3.HideSelection = dalneVia.eHighlight.Always
        Me.GridAmt3.Location = New System.Drawing.Point(6, 130)
        Me.GridAmt3.Margin = New System.Windows.Forms.Padding(0, 1, 0, 1)
        Me.GridAmt3.MinColWidth = 100
        Me.GridAmt3.MinRowHeight = 25
        Me.GridAmt3.Name = "GridAmt3"
        Me.GridAmt3.OptimizeColWidth = dalneVia.eOptimizeColWidth.CalcByClientCells
        Me.GridAmt3.OptimizeRowHeight = dalneVia.eOptimizeRowHeight.CalcByAllCells
        Me.GridAmt3.Scrollbar = dalneVia.eScrollbar.Both
        Me.GridAmt3.ScrollbarVisible = dalneVia.eScrollbarVisible.Always
        Me.GridAmt3.SelectionType = dalneVia.eSelectionType.None
        Me.GridAmt3.Size = New System.Drawing.Size(972, 223)
        Me.GridAmt3.SortMode = dalneVia.eSortMode.None
        Me.GridAmt3.SortVisual = dalneVia.eSortVisual.None
        Me.GridAmt3.StringAlignHorz = dalneVia.eContentAlign.Center
        Me.GridAmt3.StringAlignVert = dalneVia.eContentAlign.Center
        Me.GridAmt3.TabIndex = 61
        '
        'PictureBox19
        '
        Me.PictureBox19.Image = CType(resources.GetObject("PictureBox19.Image"), System.Drawing.Image)
        Me.PictureBox19.Location = New System.Drawing.Point(36, 33)
        Me.PictureBox19.Name = "PictureBox19"
        Me.PictureBox19.Size = New System.Drawing.Size(9, 16)
        Me.PictureBox19.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PictureBox19.TabIndex = 75
        Me.PictureBox19.TabStop = False
        Me.PictureBox19.Visible = False
        '
        'StatusStrip1
        '
        Me.StatusStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripProgressBar1, Me.ToolStripStatusLabel1, Me.ToolStripStatusLabel2})
        Me.StatusStrip1.Location = New System.Drawing.Point(0, 768)
        Me.StatusStrip1.Name = "StatusStrip1"
        Me.StatusStrip1.Size = New System.Drawing.Size(1986, 22)
        Me.StatusStrip1.TabIndex = 1
        Me.StatusStrip1.Text = "StatusStrip1"
        '
        'ToolStripProgressBar1
        '
        Me.ToolStripProgressBar1.Margin = New System.Windows.Forms.Padding(3, 1, 3, 1)
        Me.ToolStripProgressBar1.Name = "ToolStripProgressBar1"
        Me.ToolStripProgressBar1.Size = New System.Drawing.Size(250, 23)
        Me.ToolStripProgressBar1.Style = System.Windows.Forms.ProgressBarStyle.Continuous
        Me.ToolStripProgressBar1.Visible = False
        '
        'ToolStripStatusLabel1
        '
        Me.ToolStripStatusLabel1.Margin = New System.Windows.Forms.Padding(0, 3, 5, 2)
        Me.ToolStripStatusLabel1.Name = "ToolStripStatusLabel1"
        Me.ToolStripStatusLabel1.Size = New System.Drawing.Size(13, 17)
        Me.ToolStripStatusLabel1.Text = "-"
        '
        'ToolStripStatusLabel2
        '
        Me.ToolStripStatusLabel2.Name = "ToolStripStatusLabel2"
        Me.ToolStripStatusLabel2.Size = New System.Drawing.Size(0, 17)
        '
        'PanEKVO
        '
        Me.PanEKVO.BackColor = System.Drawing.Color.WhiteSmoke
        Me.PanEKVO.Controls.Add(Me.PictureBox5)
        Me.PanEKVO.Controls.Add(Me.Label2)
        Me.PanEKVO.Controls.Add(Me.Label90)
        Me.PanEKVO.Controls.Add(Me.GroupBoxEKVO)
        Me.PanEKVO.Controls.Add(Me.GridEKVO)
        Me.PanEKVO.Location = New System.Drawing.Point(154, 183)
        Me.PanEKVO.Name = "PanEKVO"
        Me.PanEKVO.Size = New System.Drawing.Size(932, 369)
        Me.PanEKVO.TabIndex = 78
        Me.PanEKVO.Visible = False
        '
        'PictureBox5
        '
        Me.PictureBox5.Image = CType(resources.GetObject("PictureBox5.Image"), System.Drawing.Image)
        Me.PictureBox5.Location = New System.Drawing.Point(25, 23)
        Me.PictureBox5.Name = "PictureBox5"
        Me.PictureBox5.Size = New System.Drawing.Size(16, 16)
        Me.PictureBox5.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PictureBox5.TabIndex = 71
        Me.PictureBox5.TabStop = False
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(49, 21)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(442, 20)
        Me.Label2.TabIndex = 70
        Me.Label2.Text = "EKVO - Eigenkontrollverordnung für Abwasseranlagen"
        '
        'Label90
        '
        Me.Label90.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label90.AutoSize = True
        Me.Label90.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label90.Location = New System.Drawing.Point(573, 53)
        Me.Label90.Name = "Label90"
        Me.Label90.Size = New System.Drawing.Size(325, 45)
        Me.Label90.TabIndex = 69
        Me.Label90.Text = "HInweis: Für diesen Bericht ist eine Probenkennzeichnung" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "im Monatsbericht er" & _
            "forderlich." & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "(Einstellungen>Optionen>Kläranlage>Probenahme)"
        '
        'GroupBoxEKVO
        '
        Me.GroupBoxEKVO.Controls.Add(Me.CbMonat_EKVO)
        Me.GroupBoxEKVO.Controls.Add(Me.btJahr_EKVO)
        Me.GroupBoxEKVO.Controls.Add(Me.btQ4_EKVO)
        Me.GroupBoxEKVO.Controls.Add(Me.btQ3_EKVO)
        Me.GroupBoxEKVO.Controls.Add(Me.btQ2_EKVO)
        Me.GroupBoxEKVO.Controls.Add(Me.btQ1_EKVO)
        Me.GroupBoxEKVO.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBoxEKVO.Location = New System.Drawing.Point(11, 51)
        Me.GroupBoxEKVO.Name = "GroupBoxEKVO"
        Me.GroupBoxEKVO.Size = New System.Drawing.Size(464, 51)
        Me.GroupBoxEKVO.TabIndex = 68
        Me.GroupBoxEKVO.TabStop = False
        Me.GroupBoxEKVO.Text = "Auswertungszeitraum"
        '
        'CbMonat_EKVO
        '
        Me.CbMonat_EKVO.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CbMonat_EKVO.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CbMonat_EKVO.FormattingEnabled = True
        Me.CbMonat_EKVO.Location = New System.Drawing.Point(241, 22)
        Me.CbMonat_EKVO.Name = "CbMonat_EKVO"
        Me.CbMonat_EKVO.Size = New System.Drawing.Size(174, 23)
        Me.CbMonat_EKVO.TabIndex = 73
        '
        'btJahr_EKVO
        '
        Me.btJahr_EKVO.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btJahr_EKVO.Location = New System.Drawing.Point(10, 21)
        Me.btJahr_EKVO.Name = "btJahr_EKVO"
        Me.btJahr_EKVO.Size = New System.Drawing.Size(68, 25)
        Me.btJahr_EKVO.TabIndex = 72
        Me.btJahr_EKVO.Text = "Jahr"
        Me.ToolTip1.SetToolTip(Me.btJahr_EKVO, "Jahr")
        Me.btJahr_EKVO.UseVisualStyleBackColor = True
        '
        'btQ4_EKVO
        '
        Me.btQ4_EKVO.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btQ4_EKVO.Location = New System.Drawing.Point(193, 21)
        Me.btQ4_EKVO.Name = "btQ4_EKVO"
        Me.btQ4_EKVO.Size = New System.Drawing.Size(32, 25)
        Me.btQ4_EKVO.TabIndex = 71
        Me.btQ4_EKVO.Text = "Q4"
        Me.ToolTip1.SetToolTip(Me.btQ4_EKVO, "Quartal 4")
        Me.btQ4_EKVO.UseVisualStyleBackColor = True
        '
        'btQ3_EKVO
        '
        Me.btQ3_EKVO.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btQ3_EKVO.Location = New System.Drawing.Point(159, 21)
        Me.btQ3_EKVO.Name = "btQ3_EKVO"
        Me.btQ3_EKVO.Size = New System.Drawing.Size(32, 25)
        Me.btQ3_EKVO.TabIndex = 70
        Me.btQ3_EKVO.Text = "Q3"
        Me.ToolTip1.SetToolTip(Me.btQ3_EKVO, "Quartal 3")
        Me.btQ3_EKVO.UseVisualStyleBackColor = True
        '
        'btQ2_EKVO
        '
        Me.btQ2_EKVO.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btQ2_EKVO.Location = New System.Drawing.Point(126, 21)
        Me.btQ2_EKVO.Name = "btQ2_EKVO"
        Me.btQ2_EKVO.Size = New System.Drawing.Size(32, 25)
        Me.btQ2_EKVO.TabIndex = 69
        Me.btQ2_EKVO.Text = "Q2"
        Me.ToolTip1.SetToolTip(Me.btQ2_EKVO, "Quartal 2")
        Me.btQ2_EKVO.UseVisualStyleBackColor = True
        '
        'btQ1_EKVO
        '
        Me.btQ1_EKVO.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btQ1_EKVO.Location = New System.Drawing.Point(92, 21)
        Me.btQ1_EKVO.Name = "btQ1_EKVO"
        Me.btQ1_EKVO.Size = New System.Drawing.Size(32, 25)
        Me.btQ1_EKVO.TabIndex = 68
        Me.btQ1_EKVO.Text = "Q1"
        Me.ToolTip1.SetToolTip(Me.btQ1_EKVO, "Quartal 1")
        Me.btQ1_EKVO.UseVisualStyleBackColor = True
        '
        'GridEKVO
        '
        Me.GridEKVO.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GridEKVO.AutoScroll = True
        Me.GridEKVO.BackColorRowAlternate = System.Drawing.Color.White
        Me.GridEKVO.CellFrameColor = System.Drawing.Color.Silver
        Me.GridEKVO.CellHomeVisible = True
        Me.GridEKVO.ContextMenuStrip = Me.ContextMenuStrip1
        Me.GridEKVO.FixedRowType = dalneVia.eFixedRowType.None
        Me.GridEKVO.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GridEKVO.ForeColorRowAlternate = System.Drawing.Color.Black
        Me.GridEKVO.HideSelection = dalneVia.eHighlight.Always
        Me.GridEKVO.Location = New System.Drawing.Point(6, 107)
        Me.GridEKVO.Margin = New System.Windows.Forms.Padding(0, 1, 0, 1)
        Me.GridEKVO.MinColWidth = 100
        Me.GridEKVO.MinRowHeight = 25
        Me.GridEKVO.Name = "GridEKVO"
        Me.GridEKVO.OptimizeColWidth = dalneVia.eOptimizeColWidth.CalcByClientCells
        Me.GridEKVO.OptimizeRowHeight = dalneVia.eOptimizeRowHeight.CalcByAllCells
        Me.GridEKVO.Scrollbar = dalneVia.eScrollbar.Both
        Me.GridEKVO.ScrollbarVisible = dalneVia.eScrollbarVisible.Always
        Me.GridEKVO.SelectionMode = dalneVia.eSelectionMode.Multiple
        Me.GridEKVO.SelectionType = dalneVia.eSelectionType.Free
        Me.GridEKVO.Size = New System.Drawing.Size(921, 256)
        Me.GridEKVO.SortMode = dalneVia.eSortMode.None
        Me.GridEKVO.SortVisual = dalneVia.eSortVisual.None
        Me.GridEKVO.StringAlignHorz = dalneVia.eContentAlign.Center
        Me.GridEKVO.StringAlignVert = dalneVia.eContentAlign.Center
        Me.GridEKVO.TabIndex = 62
        '
        'PanEinzelParameter
        '
        Me.PanEinzelParameter.BackColor = System.Drawing.Color.WhiteSmoke
        Me.PanEinzelParameter.Controls.Add(Me.lbEPSumWert)
        Me.PanEinzelParameter.Controls.Add(Me.PictureBox6)
        Me.PanEinzelParameter.Controls.Add(Me.lbEPAnzWerte)
        Me.PanEinzelParameter.Controls.Add(Me.Label3)
        Me.PanEinzelParameter.Controls.Add(Me.lbEPMaxWert)
        Me.PanEinzelParameter.Controls.Add(Me.lbEPMittelWert)
        Me.PanEinzelParameter.Controls.Add(Me.GroupBox19)
        Me.PanEinzelParameter.Controls.Add(Me.lbEPMinWert)
        Me.PanEinzelParameter.Controls.Add(Me.Label111)
        Me.PanEinzelParameter.Controls.Add(Me.GridEinzParameter)
        Me.PanEinzelParameter.Location = New System.Drawing.Point(219, 120)
        Me.PanEinzelParameter.Name = "PanEinzelParameter"
        Me.PanEinzelParameter.Size = New System.Drawing.Size(1129, 377)
        Me.PanEinzelParameter.TabIndex = 79
        Me.PanEinzelParameter.Visible = False
        '
        'lbEPSumWert
        '
        Me.lbEPSumWert.AutoSize = True
        Me.lbEPSumWert.BackColor = System.Drawing.Color.White
        Me.lbEPSumWert.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbEPSumWert.Location = New System.Drawing.Point(657, 97)
        Me.lbEPSumWert.Name = "lbEPSumWert"
        Me.lbEPSumWert.Size = New System.Drawing.Size(57, 15)
        Me.lbEPSumWert.TabIndex = 76
        Me.lbEPSumWert.Text = "Summe: "
        '
        'PictureBox6
        '
        Me.PictureBox6.Image = CType(resources.GetObject("PictureBox6.Image"), System.Drawing.Image)
        Me.PictureBox6.Location = New System.Drawing.Point(16, 13)
        Me.PictureBox6.Name = "PictureBox6"
        Me.PictureBox6.Size = New System.Drawing.Size(22, 22)
        Me.PictureBox6.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PictureBox6.TabIndex = 79
        Me.PictureBox6.TabStop = False
        '
        'lbEPAnzWerte
        '
        Me.lbEPAnzWerte.AutoSize = True
        Me.lbEPAnzWerte.BackColor = System.Drawing.Color.White
        Me.lbEPAnzWerte.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbEPAnzWerte.Location = New System.Drawing.Point(657, 112)
        Me.lbEPAnzWerte.Name = "lbEPAnzWerte"
        Me.lbEPAnzWerte.Size = New System.Drawing.Size(85, 15)
        Me.lbEPAnzWerte.TabIndex = 75
        Me.lbEPAnzWerte.Text = "Anzahl Werte: "
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(50, 14)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(258, 20)
        Me.Label3.TabIndex = 78
        Me.Label3.Text = "Einzelparameter - Wertetabelle"
        '
        'lbEPMaxWert
        '
        Me.lbEPMaxWert.AutoSize = True
        Me.lbEPMaxWert.BackColor = System.Drawing.Color.White
        Me.lbEPMaxWert.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbEPMaxWert.Location = New System.Drawing.Point(657, 82)
        Me.lbEPMaxWert.Name = "lbEPMaxWert"
        Me.lbEPMaxWert.Size = New System.Drawing.Size(66, 15)
        Me.lbEPMaxWert.TabIndex = 74
        Me.lbEPMaxWert.Text = "Max-Wert: "
        '
        'lbEPMittelWert
        '
        Me.lbEPMittelWert.AutoSize = True
        Me.lbEPMittelWert.BackColor = System.Drawing.Color.White
        Me.lbEPMittelWert.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbEPMittelWert.Location = New System.Drawing.Point(657, 67)
        Me.lbEPMittelWert.Name = "lbEPMittelWert"
        Me.lbEPMittelWert.Size = New System.Drawing.Size(66, 15)
        Me.lbEPMittelWert.TabIndex = 73
        Me.lbEPMittelWert.Text = "Mittelwert: "
        '
        'GroupBox19
        '
        Me.GroupBox19.Controls.Add(Me.Label5)
        Me.GroupBox19.Controls.Add(Me.rbEinzParaTagesbericht)
        Me.GroupBox19.Controls.Add(Me.rbEinzParaMonatsbericht)
        Me.GroupBox19.Controls.Add(Me.Label110)
        Me.GroupBox19.Controls.Add(Me.Label109)
        Me.GroupBox19.Controls.Add(Me.cbxKatAuswahl)
        Me.GroupBox19.Controls.Add(Me.cbEinzParameterMonate)
        Me.GroupBox19.Controls.Add(Me.Button43)
        Me.GroupBox19.Controls.Add(Me.cbxParaAuswahl)
        Me.GroupBox19.Controls.Add(Me.Button44)
        Me.GroupBox19.Controls.Add(Me.Button45)
        Me.GroupBox19.Controls.Add(Me.Button46)
        Me.GroupBox19.Controls.Add(Me.Button47)
        Me.GroupBox19.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox19.Location = New System.Drawing.Point(15, 43)
        Me.GroupBox19.Name = "GroupBox19"
        Me.GroupBox19.Size = New System.Drawing.Size(636, 96)
        Me.GroupBox19.TabIndex = 69
        Me.GroupBox19.TabStop = False
        Me.GroupBox19.Text = "Einzelparameter Auswahlkriterien"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.Location = New System.Drawing.Point(-2, 19)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(74, 15)
        Me.Label5.TabIndex = 76
        Me.Label5.Text = "Datenquelle"
        '
        'rbEinzParaTagesbericht
        '
        Me.rbEinzParaTagesbericht.AutoSize = True
        Me.rbEinzParaTagesbericht.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rbEinzParaTagesbericht.Location = New System.Drawing.Point(195, 18)
        Me.rbEinzParaTagesbericht.Name = "rbEinzParaTagesbericht"
        Me.rbEinzParaTagesbericht.Size = New System.Drawing.Size(103, 19)
        Me.rbEinzParaTagesbericht.TabIndex = 75
        Me.rbEinzParaTagesbericht.Text = "Tagesberichte"
        Me.ToolTip1.SetToolTip(Me.rbEinzParaTagesbericht, "Es werden Parameterdaten aus den " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Tagesberichten ermittelt")
        Me.rbEinzParaTagesbericht.UseVisualStyleBackColor = True
        '
        'rbEinzParaMonatsbericht
        '
        Me.rbEinzParaMonatsbericht.AutoSize = True
        Me.rbEinzParaMonatsbericht.Checked = True
        Me.rbEinzParaMonatsbericht.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rbEinzParaMonatsbericht.Location = New System.Drawing.Point(82, 18)
        Me.rbEinzParaMonatsbericht.Name = "rbEinzParaMonatsbericht"
        Me.rbEinzParaMonatsbericht.Size = New System.Drawing.Size(110, 19)
        Me.rbEinzParaMonatsbericht.TabIndex = 74
        Me.rbEinzParaMonatsbericht.TabStop = True
        Me.rbEinzParaMonatsbericht.Text = "Monatsberichte"
        Me.ToolTip1.SetToolTip(Me.rbEinzParaMonatsbericht, "Es werden Parameterdaten aus den " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Monatsberichten ermittelt")
        Me.rbEinzParaMonatsbericht.UseVisualStyleBackColor = True
        '
        'Label110
        '
        Me.Label110.AutoSize = True
        Me.Label110.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label110.Location = New System.Drawing.Point(-2, 68)
        Me.Label110.Name = "Label110"
        Me.Label110.Size = New System.Drawing.Size(65, 15)
        Me.Label110.TabIndex = 71
        Me.Label110.Text = "Parameter"
        '
        'Label109
        '
        Me.Label109.AutoSize = True
        Me.Label109.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label109.Location = New System.Drawing.Point(-2, 43)
        Me.Label109.Name = "Label109"
        Me.Label109.Size = New System.Drawing.Size(60, 15)
        Me.Label109.TabIndex = 70
        Me.Label109.Text = "Kategorie"
        '
        'cbxKatAuswahl
        '
        Me.cbxKatAuswahl.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbxKatAuswahl.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cbxKatAuswahl.FormattingEnabled = True
        Me.cbxKatAuswahl.Location = New System.Drawing.Point(75, 37)
        Me.cbxKatAuswahl.Name = "cbxKatAuswahl"
        Me.cbxKatAuswahl.Size = New System.Drawing.Size(257, 23)
        Me.cbxKatAuswahl.TabIndex = 69
        '
        'cbEinzParameterMonate
        '
        Me.cbEinzParameterMonate.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbEinzParameterMonate.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cbEinzParameterMonate.FormattingEnabled = True
        Me.cbEinzParameterMonate.Location = New System.Drawing.Point(437, 62)
        Me.cbEinzParameterMonate.Name = "cbEinzParameterMonate"
        Me.cbEinzParameterMonate.Size = New System.Drawing.Size(134, 23)
        Me.cbEinzParameterMonate.TabIndex = 68
        '
        'Button43
        '
        Me.Button43.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button43.Location = New System.Drawing.Point(348, 37)
        Me.Button43.Name = "Button43"
        Me.Button43.Size = New System.Drawing.Size(85, 50)
        Me.Button43.TabIndex = 66
        Me.Button43.Text = "Jahr"
        Me.ToolTip1.SetToolTip(Me.Button43, "Jahr")
        Me.Button43.UseVisualStyleBackColor = True
        '
        'cbxParaAuswahl
        '
        Me.cbxParaAuswahl.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbxParaAuswahl.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cbxParaAuswahl.FormattingEnabled = True
        Me.cbxParaAuswahl.Location = New System.Drawing.Point(75, 63)
        Me.cbxParaAuswahl.Name = "cbxParaAuswahl"
        Me.cbxParaAuswahl.Size = New System.Drawing.Size(257, 23)
        Me.cbxParaAuswahl.TabIndex = 67
        '
        'Button44
        '
        Me.Button44.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    End Sub

End Class
