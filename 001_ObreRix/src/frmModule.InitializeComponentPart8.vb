Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Imports System.Drawing.Drawing2D
Imports System.Drawing
Imports System.Drawing.Imaging
Imports Microsoft.VisualBasic.PowerPacks
Imports System.Collections.Generic
Imports System.Security.Cryptography
Imports Microsoft.Win32
Imports ADOX
Imports JRO
Imports dalneVia
Imports System.Drawing.Printing
Imports System.Net.Mail
Imports System.Xml.XPath
Imports System.Math

Partial Public Class frmModule
    Inherits System.Windows.Forms.Form

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponentPart8()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmModule))
        '
        'PictureBox5
        '
        Me.PictureBox5.TabIndex = 60
        Me.PictureBox5.TabStop = False
        '
        'Label86
        '
        Me.Label86.AutoSize = True
        Me.Label86.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label86.Location = New System.Drawing.Point(224, 15)
        Me.Label86.Name = "Label86"
        Me.Label86.Size = New System.Drawing.Size(204, 30)
        Me.Label86.TabIndex = 59
        Me.Label86.Text = "Tragen Sie hier Aufgaben, Termine, " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "geplante Arbeiten ein." & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10)
        '
        'Label87
        '
        Me.Label87.AutoSize = True
        Me.Label87.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label87.ForeColor = System.Drawing.Color.Blue
        Me.Label87.Location = New System.Drawing.Point(65, 19)
        Me.Label87.Name = "Label87"
        Me.Label87.Size = New System.Drawing.Size(137, 20)
        Me.Label87.TabIndex = 58
        Me.Label87.Text = "Aufgabenplaner"
        '
        'PanelWaka
        '
        Me.PanelWaka.BackColor = System.Drawing.Color.LightGray
        Me.PanelWaka.Controls.Add(Me.PictureBox4)
        Me.PanelWaka.Controls.Add(Me.PictureBox3)
        Me.PanelWaka.Controls.Add(Me.GroupBox3)
        Me.PanelWaka.Controls.Add(Me.TabControl2)
        Me.PanelWaka.Controls.Add(Me.PictureBox2)
        Me.PanelWaka.Controls.Add(Me.Label17)
        Me.PanelWaka.Location = New System.Drawing.Point(100, 153)
        Me.PanelWaka.Name = "PanelWaka"
        Me.PanelWaka.Size = New System.Drawing.Size(1184, 459)
        Me.PanelWaka.TabIndex = 4
        Me.PanelWaka.Visible = False
        '
        'PictureBox4
        '
        Me.PictureBox4.Image = CType(resources.GetObject("PictureBox4.Image"), System.Drawing.Image)
        Me.PictureBox4.Location = New System.Drawing.Point(531, 14)
        Me.PictureBox4.Name = "PictureBox4"
        Me.PictureBox4.Size = New System.Drawing.Size(24, 24)
        Me.PictureBox4.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PictureBox4.TabIndex = 62
        Me.PictureBox4.TabStop = False
        Me.PictureBox4.Visible = False
        '
        'PictureBox3
        '
        Me.PictureBox3.Image = CType(resources.GetObject("PictureBox3.Image"), System.Drawing.Image)
        Me.PictureBox3.Location = New System.Drawing.Point(561, 14)
        Me.PictureBox3.Name = "PictureBox3"
        Me.PictureBox3.Size = New System.Drawing.Size(27, 25)
        Me.PictureBox3.TabIndex = 61
        Me.PictureBox3.TabStop = False
        Me.PictureBox3.Visible = False
        '
        'GroupBox3
        '
        Me.GroupBox3.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox3.Controls.Add(Me.Label31)
        Me.GroupBox3.Controls.Add(Me.Label30)
        Me.GroupBox3.Controls.Add(Me.Label29)
        Me.GroupBox3.Controls.Add(Me.Label28)
        Me.GroupBox3.Controls.Add(Me.Label27)
        Me.GroupBox3.Controls.Add(Me.Label26)
        Me.GroupBox3.Location = New System.Drawing.Point(903, 3)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(271, 66)
        Me.GroupBox3.TabIndex = 60
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Text = "Status (St.)  - Legende"
        '
        'Label31
        '
        Me.Label31.AutoSize = True
        Me.Label31.Location = New System.Drawing.Point(27, 49)
        Me.Label31.Name = "Label31"
        Me.Label31.Size = New System.Drawing.Size(136, 13)
        Me.Label31.TabIndex = 5
        Me.Label31.Text = "Wartungsintervall läuft (OK)"
        '
        'Label30
        '
        Me.Label30.BackColor = System.Drawing.Color.LimeGreen
        Me.Label30.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label30.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label30.Location = New System.Drawing.Point(11, 47)
        Me.Label30.Name = "Label30"
        Me.Label30.Size = New System.Drawing.Size(15, 15)
        Me.Label30.TabIndex = 4
        Me.Label30.Text = "3"
        '
        'Label29
        '
        Me.Label29.AutoSize = True
        Me.Label29.Location = New System.Drawing.Point(26, 33)
        Me.Label29.Name = "Label29"
        Me.Label29.Size = New System.Drawing.Size(214, 13)
        Me.Label29.TabIndex = 3
        Me.Label29.Text = "Wartungsintervall aus (Noch nicht gestartet)"
        '
        'Label28
        '
        Me.Label28.BackColor = System.Drawing.Color.Gold
        Me.Label28.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label28.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label28.Location = New System.Drawing.Point(11, 31)
        Me.Label28.Name = "Label28"
        Me.Label28.Size = New System.Drawing.Size(15, 15)
        Me.Label28.TabIndex = 2
        Me.Label28.Text = "2"
        '
        'Label27
        '
        Me.Label27.AutoSize = True
        Me.Label27.Location = New System.Drawing.Point(26, 16)
        Me.Label27.Name = "Label27"
        Me.Label27.Size = New System.Drawing.Size(145, 13)
        Me.Label27.TabIndex = 1
        Me.Label27.Text = "Wartungsintervall abgelaufen"
        '
        'Label26
        '
        Me.Label26.BackColor = System.Drawing.Color.Pink
        Me.Label26.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label26.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label26.Location = New System.Drawing.Point(11, 15)
        Me.Label26.Name = "Label26"
        Me.Label26.Size = New System.Drawing.Size(15, 15)
        Me.Label26.TabIndex = 0
        Me.Label26.Text = "1"
        '
        'TabControl2
        '
        Me.TabControl2.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TabControl2.Controls.Add(Me.TabPage4)
        Me.TabControl2.Controls.Add(Me.TabPage5)
        Me.TabControl2.Controls.Add(Me.TabPage6)
        Me.TabControl2.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TabControl2.HotTrack = True
        Me.TabControl2.Location = New System.Drawing.Point(5, 50)
        Me.TabControl2.Name = "TabControl2"
        Me.TabControl2.Padding = New System.Drawing.Point(12, 5)
        Me.TabControl2.SelectedIndex = 0
        Me.TabControl2.Size = New System.Drawing.Size(1173, 406)
        Me.TabControl2.TabIndex = 0
        '
        'TabPage4
        '
        Me.TabPage4.BackColor = System.Drawing.Color.Gainsboro
        Me.TabPage4.Controls.Add(Me.Button49)
        Me.TabPage4.Controls.Add(Me.TabControl3)
        Me.TabPage4.Controls.Add(Me.txtWakaSuchen)
        Me.TabPage4.Controls.Add(Me.Label137)
        Me.TabPage4.Controls.Add(Me.CheckBox3)
        Me.TabPage4.Controls.Add(Me.GridWaka)
        Me.TabPage4.Controls.Add(Me.GroupBox2)
        Me.TabPage4.Controls.Add(Me.CheckBox2)
        Me.TabPage4.Controls.Add(Me.Label20)
        Me.TabPage4.Controls.Add(Me.TextBox4)
        Me.TabPage4.Controls.Add(Me.Label19)
        Me.TabPage4.Controls.Add(Me.TextBox3)
        Me.TabPage4.Controls.Add(Me.Label18)
        Me.TabPage4.Location = New System.Drawing.Point(4, 28)
        Me.TabPage4.Name = "TabPage4"
        Me.TabPage4.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage4.Size = New System.Drawing.Size(1165, 374)
        Me.TabPage4.TabIndex = 0
        Me.TabPage4.Text = "Wartungskartei"
        '
        'Button49
        '
        Me.Button49.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Button49.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button49.Location = New System.Drawing.Point(1001, 8)
        Me.Button49.Name = "Button49"
        Me.Button49.Size = New System.Drawing.Size(21, 20)
        Me.Button49.TabIndex = 66
        Me.Button49.Text = "X"
        Me.ToolTip1.SetToolTip(Me.Button49, "Suchfeld löschen")
        Me.Button49.UseVisualStyleBackColor = True
        '
        'TabControl3
        '
        Me.TabControl3.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TabControl3.Controls.Add(Me.TabInfo)
        Me.TabControl3.Controls.Add(Me.TABTypenschild)
        Me.TabControl3.Controls.Add(Me.TABHersteller)
        Me.TabControl3.Controls.Add(Me.TABArbeitsanweisung)
        Me.TabControl3.Controls.Add(Me.TabMedia)
        Me.TabControl3.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TabControl3.Location = New System.Drawing.Point(460, 138)
        Me.TabControl3.Name = "TabControl3"
        Me.TabControl3.Padding = New System.Drawing.Point(10, 3)
        Me.TabControl3.SelectedIndex = 0
        Me.TabControl3.Size = New System.Drawing.Size(699, 224)
        Me.TabControl3.TabIndex = 59
        '
        'TabInfo
        '
        Me.TabInfo.BackColor = System.Drawing.SystemColors.Control
        Me.TabInfo.Controls.Add(Me.lbWakaInfo)
        Me.TabInfo.Controls.Add(Me.lbInfoText3)
        Me.TabInfo.Controls.Add(Me.lbInfoText2)
        Me.TabInfo.Controls.Add(Me.lbInfoText1)
        Me.TabInfo.Location = New System.Drawing.Point(4, 24)
        Me.TabInfo.Name = "TabInfo"
        Me.TabInfo.Size = New System.Drawing.Size(691, 196)
        Me.TabInfo.TabIndex = 3
        Me.TabInfo.Text = "Stammdaten-Info"
        '
        'lbWakaInfo
        '
        Me.lbWakaInfo.AutoSize = True
        Me.lbWakaInfo.BackColor = System.Drawing.Color.Transparent
        Me.lbWakaInfo.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbWakaInfo.ForeColor = System.Drawing.Color.Black
        Me.lbWakaInfo.Location = New System.Drawing.Point(5, 4)
        Me.lbWakaInfo.Name = "lbWakaInfo"
        Me.lbWakaInfo.Size = New System.Drawing.Size(74, 15)
        Me.lbWakaInfo.TabIndex = 4
        Me.lbWakaInfo.Text = "Parameter"
        '
        'lbInfoText3
        '
        Me.lbInfoText3.AutoSize = True
        Me.lbInfoText3.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.lbInfoText3.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbInfoText3.Location = New System.Drawing.Point(30, 130)
        Me.lbInfoText3.Name = "lbInfoText3"
        Me.lbInfoText3.Size = New System.Drawing.Size(179, 45)
        Me.lbInfoText3.TabIndex = 3
        Me.lbInfoText3.Text = "Nr.3  -  Letzte Wartung am:" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Wartungsarbeit: " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Wartungsintervall " & _
            "alle " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10)
        Me.lbInfoText3.Visible = False
        '
        'lbInfoText2
        '
        Me.lbInfoText2.AutoSize = True
        Me.lbInfoText2.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.lbInfoText2.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbInfoText2.Location = New System.Drawing.Point(29, 78)
        Me.lbInfoText2.Name = "lbInfoText2"
        Me.lbInfoText2.Size = New System.Drawing.Size(179, 45)
        Me.lbInfoText2.TabIndex = 2
        Me.lbInfoText2.Text = "Nr.2  -  Letzte Wartung am:" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Wartungsarbeit: " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Wartungsintervall " & _
            "alle " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10)
        Me.lbInfoText2.Visible = False
        '
        'lbInfoText1
        '
        Me.lbInfoText1.AutoSize = True
        Me.lbInfoText1.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.lbInfoText1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbInfoText1.ForeColor = System.Drawing.Color.Black
        Me.lbInfoText1.Location = New System.Drawing.Point(29, 26)
        Me.lbInfoText1.Name = "lbInfoText1"
        Me.lbInfoText1.Size = New System.Drawing.Size(179, 45)
        Me.lbInfoText1.TabIndex = 1
        Me.lbInfoText1.Text = "Nr.1  -  Letzte Wartung am:" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Wartungsarbeit: " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Wartungsintervall " & _
            "alle " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10)
        Me.lbInfoText1.Visible = False
        '
        'TABTypenschild
        '
        Me.TABTypenschild.Controls.Add(Me.RTBTypenschild)
        Me.TABTypenschild.Location = New System.Drawing.Point(4, 24)
        Me.TABTypenschild.Name = "TABTypenschild"
        Me.TABTypenschild.Padding = New System.Windows.Forms.Padding(3)
        Me.TABTypenschild.Size = New System.Drawing.Size(691, 196)
        Me.TABTypenschild.TabIndex = 0
        Me.TABTypenschild.Text = "Typenschild"
        Me.TABTypenschild.UseVisualStyleBackColor = True
        '
        'RTBTypenschild
        '
        Me.RTBTypenschild.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.RTBTypenschild.BackColor = System.Drawing.SystemColors.Control
        Me.RTBTypenschild.EnableAutoDragDrop = True
        Me.RTBTypenschild.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.RTBTypenschild.Location = New System.Drawing.Point(-1, 3)
        Me.RTBTypenschild.Name = "RTBTypenschild"
        Me.RTBTypenschild.Size = New System.Drawing.Size(688, 187)
        Me.RTBTypenschild.TabIndex = 59
        Me.RTBTypenschild.Text = ""
        '
        'TABHersteller
        '
        Me.TABHersteller.Controls.Add(Me.RTBHerstellerdaten)
        Me.TABHersteller.Location = New System.Drawing.Point(4, 24)
        Me.TABHersteller.Name = "TABHersteller"
        Me.TABHersteller.Padding = New System.Windows.Forms.Padding(3)
        Me.TABHersteller.Size = New System.Drawing.Size(691, 196)
        Me.TABHersteller.TabIndex = 1
        Me.TABHersteller.Text = "Herstellerdaten"
        Me.TABHersteller.UseVisualStyleBackColor = True
        '
        'RTBHerstellerdaten
        '
        Me.RTBHerstellerdaten.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.RTBHerstellerdaten.BackColor = System.Drawing.SystemColors.Control
        Me.RTBHerstellerdaten.EnableAutoDragDrop = True
        Me.RTBHerstellerdaten.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.RTBHerstellerdaten.Location = New System.Drawing.Point(0, 3)
        Me.RTBHerstellerdaten.Name = "RTBHerstellerdaten"
        Me.RTBHerstellerdaten.Size = New System.Drawing.Size(688, 192)
        Me.RTBHerstellerdaten.TabIndex = 60
        Me.RTBHerstellerdaten.Text = ""
        '
        'TABArbeitsanweisung
        '
        Me.TABArbeitsanweisung.Controls.Add(Me.RTBArbeitsanweisung)
        Me.TABArbeitsanweisung.Location = New System.Drawing.Point(4, 24)
        Me.TABArbeitsanweisung.Margin = New System.Windows.Forms.Padding(9)
        Me.TABArbeitsanweisung.Name = "TABArbeitsanweisung"
        Me.TABArbeitsanweisung.Padding = New System.Windows.Forms.Padding(9)
        Me.TABArbeitsanweisung.Size = New System.Drawing.Size(691, 196)
        Me.TABArbeitsanweisung.TabIndex = 2
        Me.TABArbeitsanweisung.Text = "Arbeitsanweisung"
        Me.TABArbeitsanweisung.UseVisualStyleBackColor = True
        '
        'RTBArbeitsanweisung
        '
        Me.RTBArbeitsanweisung.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.RTBArbeitsanweisung.BackColor = System.Drawing.SystemColors.Control
        Me.RTBArbeitsanweisung.EnableAutoDragDrop = True
        Me.RTBArbeitsanweisung.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.RTBArbeitsanweisung.Location = New System.Drawing.Point(3, 3)
        Me.RTBArbeitsanweisung.Name = "RTBArbeitsanweisung"
        Me.RTBArbeitsanweisung.Size = New System.Drawing.Size(685, 188)
        Me.RTBArbeitsanweisung.TabIndex = 60
        Me.RTBArbeitsanweisung.Text = ""
        '
        'TabMedia
        '
        Me.TabMedia.BackColor = System.Drawing.SystemColors.Control
        Me.TabMedia.Controls.Add(Me.ListViewMedien2)
        Me.TabMedia.Controls.Add(Me.Label136)
        Me.TabMedia.Location = New System.Drawing.Point(4, 24)
        Me.TabMedia.Name = "TabMedia"
        Me.TabMedia.Size = New System.Drawing.Size(691, 196)
        Me.TabMedia.TabIndex = 4
        Me.TabMedia.Text = "Medien, Dokumente"
        '
        'ListViewMedien2
        '
        Me.ListViewMedien2.AllowDrop = True
        Me.ListViewMedien2.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ListViewMedien2.BackColor = System.Drawing.SystemColors.Window
        Me.ListViewMedien2.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader3, Me.ColumnHeader7})
        Me.ListViewMedien2.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ListViewMedien2.FullRowSelect = True
        Me.ListViewMedien2.GridLines = True
        Me.ListViewMedien2.Location = New System.Drawing.Point(1, 23)
        Me.ListViewMedien2.Name = "ListViewMedien2"
        Me.ListViewMedien2.ShowGroups = False
        Me.ListViewMedien2.Size = New System.Drawing.Size(684, 171)
        Me.ListViewMedien2.SmallImageList = Me.ImageListMedien
        Me.ListViewMedien2.TabIndex = 132
        Me.ListViewMedien2.UseCompatibleStateImageBehavior = False
        Me.ListViewMedien2.View = System.Windows.Forms.View.Details
        '
        'ColumnHeader3
        '
        Me.ColumnHeader3.Text = "Datei"
        Me.ColumnHeader3.Width = 250
        '
        'ColumnHeader7
        '
        Me.ColumnHeader7.Text = "Dateipfad"
        Me.ColumnHeader7.Width = 600
        '
        'Label136
        '
        Me.Label136.AutoSize = True
        Me.Label136.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label136.Location = New System.Drawing.Point(4, 6)
        Me.Label136.Name = "Label136"
        Me.Label136.Size = New System.Drawing.Size(307, 15)
        Me.Label136.TabIndex = 129
        Me.Label136.Text = "Ein Doppelklick auf einen Eintrag öffnet das Dokument."
        '
        'txtWakaSuchen
        '
        Me.txtWakaSuchen.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtWakaSuchen.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtWakaSuchen.Location = New System.Drawing.Point(790, 8)
        Me.txtWakaSuchen.Name = "txtWakaSuchen"
        Me.txtWakaSuchen.Size = New System.Drawing.Size(210, 20)
        Me.txtWakaSuchen.TabIndex = 63
        '
        'Label137
        '
        Me.Label137.AutoSize = True
        Me.Label137.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label137.Location = New System.Drawing.Point(744, 13)
        Me.Label137.Name = "Label137"
        Me.Label137.Size = New System.Drawing.Size(44, 13)
        Me.Label137.TabIndex = 65
        Me.Label137.Tag = ""
        Me.Label137.Text = "Suchen"
        '
        'CheckBox3
        '
        Me.CheckBox3.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.CheckBox3.AutoSize = True
        Me.CheckBox3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CheckBox3.Location = New System.Drawing.Point(1049, 3)
        Me.CheckBox3.Name = "CheckBox3"
        Me.CheckBox3.Size = New System.Drawing.Size(107, 30)
        Me.CheckBox3.TabIndex = 4
        Me.CheckBox3.Text = "Angezeigte Liste " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "drucken"
        Me.ToolTip1.SetToolTip(Me.CheckBox3, "Haken aktiviert     -> Liste wird gedruckt wie angezeigt" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Haken deaktiviert -> Nur der markierter" & _
                " Parameter wird gedruckt")
        Me.CheckBox3.UseVisualStyleBackColor = True
        '
        'GridWaka
        '
        Me.GridWaka.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GridWaka.AutoScroll = True
        Me.GridWaka.CellFrameColor = System.Drawing.Color.Silver
        Me.GridWaka.CellHomeVisible = True
        Me.GridWaka.ContextMenuStrip = Me.ContextMenuStrip1
        Me.GridWaka.FixedRowType = dalneVia.eFixedRowType.None
        Me.GridWaka.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GridWaka.HideSelection = dalneVia.eHighlight.Always
        Me.GridWaka.Location = New System.Drawing.Point(3, 35)
        Me.GridWaka.Margin = New System.Windows.Forms.Padding(0, 1, 0, 1)
        Me.GridWaka.MinColWidth = 100
        Me.GridWaka.Name = "GridWaka"
        Me.GridWaka.OptimizeColWidth = dalneVia.eOptimizeColWidth.None
        Me.GridWaka.OptimizeRowHeight = dalneVia.eOptimizeRowHeight.CalcByAllCells
        Me.GridWaka.Scrollbar = dalneVia.eScrollbar.Both
        Me.GridWaka.ScrollbarVisible = dalneVia.eScrollbarVisible.Required
        Me.GridWaka.Size = New System.Drawing.Size(1158, 97)
        Me.GridWaka.SortMode = dalneVia.eSortMode.Single
        Me.GridWaka.SortVisual = dalneVia.eSortVisual.Once
        Me.GridWaka.StringAlignHorz = dalneVia.eContentAlign.Center
        Me.GridWaka.StringAlignVert = dalneVia.eContentAlign.Center
        Me.GridWaka.TabIndex = 5
        '
        'GroupBox2
        '
        Me.GroupBox2.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.GroupBox2.Controls.Add(Me.Label169)
        Me.GroupBox2.Controls.Add(Me.txWakaAktuBh)
        Me.GroupBox2.Controls.Add(Me.Label25)
        Me.GroupBox2.Controls.Add(Me.Button24)
        Me.GroupBox2.Controls.Add(Me.Button23)
        Me.GroupBox2.Controls.Add(Me.Button7)
        Me.GroupBox2.Controls.Add(Me.Button22)
        Me.GroupBox2.Controls.Add(Me.DTPWartungsDatum)
        Me.GroupBox2.Controls.Add(Me.ComboMonteur)
        Me.GroupBox2.Controls.Add(Me.TextBox6)
        Me.GroupBox2.Controls.Add(Me.TextBox5)
        Me.GroupBox2.Controls.Add(Me.Label24)
        Me.GroupBox2.Controls.Add(Me.Label23)
        Me.GroupBox2.Controls.Add(Me.Label22)
        Me.GroupBox2.Controls.Add(Me.Label21)
        Me.GroupBox2.Location = New System.Drawing.Point(4, 136)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(454, 225)
        Me.GroupBox2.TabIndex = 58
        Me.GroupBox2.TabStop = False
        '
        'Label169
        '
        Me.Label169.AutoSize = True
        Me.Label169.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label169.Location = New System.Drawing.Point(301, 118)
        Me.Label169.Name = "Label169"
        Me.Label169.Size = New System.Drawing.Size(60, 15)
        Me.Label169.TabIndex = 61
        Me.Label169.Text = "Bh/Zähler"
        Me.ToolTip1.SetToolTip(Me.Label169, "Aktuelle Betriebsstunden:" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Tragen Sie hier den aktuellen Bh-Zählerstand ein.")
        '
        'txWakaAktuBh
        '
        Me.txWakaAktuBh.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txWakaAktuBh.Location = New System.Drawing.Point(362, 116)
        Me.txWakaAktuBh.Name = "txWakaAktuBh"
        Me.txWakaAktuBh.Size = New System.Drawing.Size(89, 20)
        Me.txWakaAktuBh.TabIndex = 60
        Me.ToolTip1.SetToolTip(Me.txWakaAktuBh, "Aktuelle Betriebsstunden:" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Tragen Sie hier den aktuellen Bh-Zählerstand ein.")
        '
        'Label25
        '
        Me.Label25.BackColor = System.Drawing.Color.Gray
        Me.Label25.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label25.ForeColor = System.Drawing.Color.White
        Me.Label25.Location = New System.Drawing.Point(3, 10)
        Me.Label25.Name = "Label25"
        Me.Label25.Size = New System.Drawing.Size(448, 22)
        Me.Label25.TabIndex = 59
        Me.Label25.Text = "Parameter"
        Me.Label25.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Button24
        '
        Me.Button24.Image = CType(resources.GetObject("Button24.Image"), System.Drawing.Image)
        Me.Button24.Location = New System.Drawing.Point(312, 162)
        Me.Button24.Name = "Button24"
        Me.Button24.Size = New System.Drawing.Size(114, 57)
        Me.Button24.TabIndex = 13
        Me.Button24.Text = "Servicewartung speichern"
        Me.Button24.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.ToolTip1.SetToolTip(Me.Button24, "Außerplanmäßige Wartung speichern" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "(z.B. neuer Anstrich, Reinigung etc.)" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Wartungsinte" & _
                "rvall wird nicht neu gestartet." & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & " ")
        Me.Button24.UseVisualStyleBackColor = True
        '
        'Button23
        '
        Me.Button23.Image = CType(resources.GetObject("Button23.Image"), System.Drawing.Image)
        Me.Button23.Location = New System.Drawing.Point(48, 144)
        Me.Button23.Name = "Button23"
        Me.Button23.Size = New System.Drawing.Size(250, 76)
        Me.Button23.TabIndex = 12
        Me.Button23.Text = "Wartung speichern +" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Wartungsintervall neu starten"
        Me.Button23.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.Button23.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.Button23.UseVisualStyleBackColor = True
        '
        'Button7
        '
        Me.Button7.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button7.Image = CType(resources.GetObject("Button7.Image"), System.Drawing.Image)
        Me.Button7.Location = New System.Drawing.Point(386, 62)
        Me.Button7.Name = "Button7"
        Me.Button7.Size = New System.Drawing.Size(24, 24)
        Me.Button7.TabIndex = 9
        Me.ToolTip1.SetToolTip(Me.Button7, "Kateogrie löschen")
        Me.Button7.UseVisualStyleBackColor = True
        '
        'Button22
        '
        Me.Button22.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button22.Image = CType(resources.GetObject("Button22.Image"), System.Drawing.Image)
        Me.Button22.Location = New System.Drawing.Point(361, 62)
        Me.Button22.Name = "Button22"
        Me.Button22.Size = New System.Drawing.Size(24, 24)
        Me.Button22.TabIndex = 8
        Me.ToolTip1.SetToolTip(Me.Button22, "Neuen Monteur anlegen")
        Me.Button22.UseVisualStyleBackColor = True
        '
        'DTPWartungsDatum
        '
        Me.DTPWartungsDatum.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.DTPWartungsDatum.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.DTPWartungsDatum.Location = New System.Drawing.Point(94, 116)
        Me.DTPWartungsDatum.Name = "DTPWartungsDatum"
        Me.DTPWartungsDatum.Size = New System.Drawing.Size(202, 20)
        Me.DTPWartungsDatum.TabIndex = 11
        '
        'ComboMonteur
        '
        Me.ComboMonteur.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ComboMonteur.FormattingEnabled = True
        Me.ComboMonteur.Location = New System.Drawing.Point(94, 63)
        Me.ComboMonteur.Name = "ComboMonteur"
        Me.ComboMonteur.Size = New System.Drawing.Size(263, 21)
        Me.ComboMonteur.TabIndex = 7
        '
        'TextBox6
        '
        Me.TextBox6.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TextBox6.Location = New System.Drawing.Point(94, 90)
        Me.TextBox6.Name = "TextBox6"
        Me.TextBox6.Size = New System.Drawing.Size(357, 20)
        Me.TextBox6.TabIndex = 10
        '
        'TextBox5
        '
        Me.TextBox5.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TextBox5.Location = New System.Drawing.Point(94, 37)
        Me.TextBox5.Name = "TextBox5"
        Me.TextBox5.Size = New System.Drawing.Size(356, 20)
        Me.TextBox5.TabIndex = 6
        '
        'Label24
        '
        Me.Label24.AutoSize = True
        Me.Label24.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label24.Location = New System.Drawing.Point(-1, 117)
        Me.Label24.Name = "Label24"
        Me.Label24.Size = New System.Drawing.Size(94, 15)
        Me.Label24.TabIndex = 6
        Me.Label24.Text = "Wartungsdatum"
        '
        'Label23
        '
        Me.Label23.AutoSize = True
        Me.Label23.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label23.Location = New System.Drawing.Point(-1, 91)
        Me.Label23.Name = "Label23"
        Me.Label23.Size = New System.Drawing.Size(85, 15)
        Me.Label23.TabIndex = 5
        Me.Label23.Text = "Bemerkungen"
        '
        'Label22
        '
        Me.Label22.AutoSize = True
        Me.Label22.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label22.Location = New System.Drawing.Point(-1, 67)
        Me.Label22.Name = "Label22"
        Me.Label22.Size = New System.Drawing.Size(53, 15)
        Me.Label22.TabIndex = 4
        Me.Label22.Text = "Monteur"
        '
        'Label21
        '
        Me.Label21.AutoSize = True
        Me.Label21.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label21.Location = New System.Drawing.Point(-1, 41)
        Me.Label21.Name = "Label21"
        Me.Label21.Size = New System.Drawing.Size(90, 15)
        Me.Label21.TabIndex = 3
        Me.Label21.Text = "Wartungsarbeit"
        '
        'CheckBox2
        '
        Me.CheckBox2.AutoSize = True
        Me.CheckBox2.ForeColor = System.Drawing.Color.Blue
        Me.CheckBox2.Location = New System.Drawing.Point(550, 9)
        Me.CheckBox2.Name = "CheckBox2"
        Me.CheckBox2.Size = New System.Drawing.Size(184, 19)
        Me.CheckBox2.TabIndex = 3
        Me.CheckBox2.Text = "Alle Parameter anzeigen"
        Me.CheckBox2.UseVisualStyleBackColor = True
        '
        'Label20
        '
        Me.Label20.AutoSize = True
        Me.Label20.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label20.Location = New System.Drawing.Point(512, 10)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(22, 15)
        Me.Label20.TabIndex = 4
        Me.Label20.Text = "Bh"
        '
        'TextBox4
        '
        Me.TextBox4.Location = New System.Drawing.Point(463, 7)
        Me.TextBox4.Name = "TextBox4"
        Me.TextBox4.Size = New System.Drawing.Size(49, 21)
        Me.TextBox4.TabIndex = 2
        Me.TextBox4.Text = "200"
        '
        'Label19
        '
        Me.Label19.AutoSize = True
        Me.Label19.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label19.Location = New System.Drawing.Point(394, 10)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(73, 15)
        Me.Label19.TabIndex = 2
        Me.Label19.Text = "Tagen oder "
        '
        'TextBox3
        '
        Me.TextBox3.Location = New System.Drawing.Point(354, 7)
        Me.TextBox3.Name = "TextBox3"
        Me.TextBox3.Size = New System.Drawing.Size(40, 21)
        Me.TextBox3.TabIndex = 1
        Me.TextBox3.Text = "14"
        '
        'Label18
        '
        Me.Label18.AutoSize = True
        Me.Label18.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label18.Location = New System.Drawing.Point(6, 10)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(351, 15)
        Me.Label18.TabIndex = 0
        Me.Label18.Text = "Nur Parameter anzeigen mit einer Restlaufzeit von weniger als "
        '
        'TabPage5
        '
        Me.TabPage5.BackColor = System.Drawing.Color.Gainsboro
        Me.TabPage5.Controls.Add(Me.btnGemachteWartungDelete)
        Me.TabPage5.Controls.Add(Me.Button27)
        Me.TabPage5.Controls.Add(Me.Button26)
        Me.TabPage5.Controls.Add(Me.CheckBox4)
        Me.TabPage5.Controls.Add(Me.Label34)
        Me.TabPage5.Controls.Add(Me.Label42)
        Me.TabPage5.Controls.Add(Me.TextBox8)
        Me.TabPage5.Controls.Add(Me.ComboBox6)
        Me.TabPage5.Controls.Add(Me.DTPJahr)
        Me.TabPage5.Controls.Add(Me.Label33)
        Me.TabPage5.Controls.Add(Me.GridWaka2)
        Me.TabPage5.Location = New System.Drawing.Point(4, 28)
        Me.TabPage5.Name = "TabPage5"
        Me.TabPage5.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage5.Size = New System.Drawing.Size(1165, 374)
        Me.TabPage5.TabIndex = 1
        Me.TabPage5.Text = "Durchgeführte Wartungen"
        '
        'btnGemachteWartungDelete
        '
        Me.btnGemachteWartungDelete.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnGemachteWartungDelete.Image = CType(resources.GetObject("btnGemachteWartungDelete.Image"), System.Drawing.Image)
        Me.btnGemachteWartungDelete.Location = New System.Drawing.Point(433, 34)
        Me.btnGemachteWartungDelete.Name = "btnGemachteWartungDelete"
        Me.btnGemachteWartungDelete.Size = New System.Drawing.Size(131, 25)
        Me.btnGemachteWartungDelete.TabIndex = 6
        Me.btnGemachteWartungDelete.Text = "Eintrag löschen"
        Me.btnGemachteWartungDelete.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnGemachteWartungDelete.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.ToolTip1.SetToolTip(Me.btnGemachteWartungDelete, "Eintrag löschen")
        Me.btnGemachteWartungDelete.UseVisualStyleBackColor = True
        '
        'Button27
        '
        Me.Button27.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Button27.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button27.Location = New System.Drawing.Point(959, 36)
        Me.Button27.Name = "Button27"
        Me.Button27.Size = New System.Drawing.Size(21, 21)
        Me.Button27.TabIndex = 8
        Me.Button27.Text = "X"
        Me.ToolTip1.SetToolTip(Me.Button27, "Suchfeld löschen")
        Me.Button27.UseVisualStyleBackColor = True
        '
        'Button26
        '
        Me.Button26.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button26.Location = New System.Drawing.Point(353, 36)
        Me.Button26.Name = "Button26"
        Me.Button26.Size = New System.Drawing.Size(43, 23)
        Me.Button26.TabIndex = 4
        Me.Button26.Text = "Alle"
        Me.ToolTip1.SetToolTip(Me.Button26, " Alle Parameter anzeigen")
        Me.Button26.UseVisualStyleBackColor = True
        '
        'CheckBox4
        '
        Me.CheckBox4.AutoSize = True
        Me.CheckBox4.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CheckBox4.Location = New System.Drawing.Point(166, 12)
        Me.CheckBox4.Name = "CheckBox4"
        Me.CheckBox4.Size = New System.Drawing.Size(125, 19)
        Me.CheckBox4.TabIndex = 2
        Me.CheckBox4.Text = "Jahresfilter setzen"
        Me.CheckBox4.UseVisualStyleBackColor = True
        '
        'Label34
        '
        Me.Label34.AutoSize = True
        Me.Label34.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label34.Location = New System.Drawing.Point(9, 40)
        Me.Label34.Name = "Label34"
        Me.Label34.Size = New System.Drawing.Size(0, 15)
        Me.Label34.TabIndex = 67
        Me.Label34.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label42
        '
        Me.Label42.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label42.AutoSize = True
        Me.Label42.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label42.Location = New System.Drawing.Point(789, 39)
        Me.Label42.Name = "Label42"
        Me.Label42.Size = New System.Drawing.Size(0, 15)
        Me.Label42.TabIndex = 68
        '
        'TextBox8
        '
        Me.TextBox8.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TextBox8.Location = New System.Drawing.Point(844, 36)
        Me.TextBox8.Name = "TextBox8"
        Me.TextBox8.Size = New System.Drawing.Size(115, 21)
        Me.TextBox8.TabIndex = 7
        '
        'ComboBox6
        '
        Me.ComboBox6.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBox6.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ComboBox6.FormattingEnabled = True
        Me.ComboBox6.Location = New System.Drawing.Point(89, 36)
        Me.ComboBox6.Name = "ComboBox6"
        Me.ComboBox6.Size = New System.Drawing.Size(263, 23)
        Me.ComboBox6.TabIndex = 3
        '
        'DTPJahr
        '
        Me.DTPJahr.CalendarMonthBackground = System.Drawing.Color.White
        Me.DTPJahr.CustomFormat = "yyyy"
        Me.DTPJahr.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.DTPJahr.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.DTPJahr.Location = New System.Drawing.Point(89, 8)
        Me.DTPJahr.Name = "DTPJahr"
        Me.DTPJahr.ShowUpDown = True
        Me.DTPJahr.Size = New System.Drawing.Size(71, 24)
        Me.DTPJahr.TabIndex = 1
        '
        'Label33
        '
        Me.Label33.AutoSize = True
        Me.Label33.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label33.Location = New System.Drawing.Point(9, 13)
        Me.Label33.Name = "Label33"
        Me.Label33.Size = New System.Drawing.Size(0, 15)
        Me.Label33.TabIndex = 60
        Me.Label33.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'GridWaka2
        '
        Me.GridWaka2.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GridWaka2.AutoScroll = True
        Me.GridWaka2.CellFrameColor = System.Drawing.Color.Silver
        Me.GridWaka2.CellHomeVisible = True
        Me.GridWaka2.ContextMenuStrip = Me.ContextMenuStrip1
        Me.GridWaka2.FixedRowType = dalneVia.eFixedRowType.None
        Me.GridWaka2.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GridWaka2.HideSelection = dalneVia.eHighlight.Always
        Me.GridWaka2.Location = New System.Drawing.Point(5, 64)
        Me.GridWaka2.Margin = New System.Windows.Forms.Padding(0, 1, 0, 1)
        Me.GridWaka2.MinColWidth = 100
        Me.GridWaka2.Name = "GridWaka2"
        Me.GridWaka2.OptimizeColWidth = dalneVia.eOptimizeColWidth.None
        Me.GridWaka2.OptimizeRowHeight = dalneVia.eOptimizeRowHeight.CalcByAllCells
        Me.GridWaka2.Scrollbar = dalneVia.eScrollbar.Both
        Me.GridWaka2.ScrollbarVisible = dalneVia.eScrollbarVisible.Required
        Me.GridWaka2.Size = New System.Drawing.Size(1155, 300)
        Me.GridWaka2.SortMode = dalneVia.eSortMode.None
        Me.GridWaka2.SortVisual = dalneVia.eSortVisual.Once
        Me.GridWaka2.StringAlignHorz = dalneVia.eContentAlign.Center
        Me.GridWaka2.StringAlignVert = dalneVia.eContentAlign.Center
        Me.GridWaka2.TabIndex = 5
        '
        'TabPage6
        '
        Me.TabPage6.BackColor = System.Drawing.Color.Gainsboro
        Me.TabPage6.Controls.Add(Me.SplitContainer2)
        Me.TabPage6.Location = New System.Drawing.Point(4, 28)
        Me.TabPage6.Name = "TabPage6"
        Me.TabPage6.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage6.Size = New System.Drawing.Size(1165, 374)
        Me.TabPage6.TabIndex = 2
        Me.TabPage6.Text = "Störungen"
        '
        'SplitContainer2
        '
        Me.SplitContainer2.BackColor = System.Drawing.Color.Gainsboro
        Me.SplitContainer2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainer2.Location = New System.Drawing.Point(3, 3)
        Me.SplitContainer2.Name = "SplitContainer2"
        '
        'SplitContainer2.Panel1
        '
        Me.SplitContainer2.Panel1.Controls.Add(Me.Button28)
        Me.SplitContainer2.Panel1.Controls.Add(Me.Button35)
        Me.SplitContainer2.Panel1.Controls.Add(Me.TreeView1)
        Me.SplitContainer2.Panel1.Controls.Add(Me.Label43)
        Me.SplitContainer2.Panel1MinSize = 150
        '
        'SplitContainer2.Panel2
        '
        Me.SplitContainer2.Panel2.Controls.Add(Me.cbStörungMitArbeitsAnwDrucken)
        Me.SplitContainer2.Panel2.Controls.Add(Me.DTPStörung)
        Me.SplitContainer2.Panel2.Controls.Add(Me.RichTextBox5)
        Me.SplitContainer2.Panel2.Controls.Add(Me.Label49)
        Me.SplitContainer2.Panel2.Controls.Add(Me.TextBox7)
        Me.SplitContainer2.Panel2.Controls.Add(Me.CheckBox5)
        Me.SplitContainer2.Panel2.Controls.Add(Me.Button34)
        Me.SplitContainer2.Panel2.Controls.Add(Me.Button33)
        Me.SplitContainer2.Panel2.Controls.Add(Me.Button32)
        Me.SplitContainer2.Panel2.Controls.Add(Me.ComboStörParameter)
        Me.SplitContainer2.Panel2.Controls.Add(Me.Label48)
        Me.SplitContainer2.Panel2.Controls.Add(Me.TextBox12)
        Me.SplitContainer2.Panel2.Controls.Add(Me.Button29)
        Me.SplitContainer2.Panel2.Controls.Add(Me.Button30)
        Me.SplitContainer2.Panel2.Controls.Add(Me.Button31)
        Me.SplitContainer2.Panel2.Controls.Add(Me.GridStörung)
        Me.SplitContainer2.Panel2.Controls.Add(Me.Label47)
        Me.SplitContainer2.Panel2.Controls.Add(Me.Label46)
        Me.SplitContainer2.Panel2.Controls.Add(Me.Label45)
        Me.SplitContainer2.Panel2.Controls.Add(Me.txtStörungsbeschreibung)
        Me.SplitContainer2.Panel2.Controls.Add(Me.Label44)
        Me.SplitContainer2.Size = New System.Drawing.Size(1159, 368)
        Me.SplitContainer2.SplitterDistance = 247
        Me.SplitContainer2.SplitterWidth = 6
        Me.SplitContainer2.TabIndex = 4
        '
        'Button28
        '
        Me.Button28.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Button28.Image = CType(resources.GetObject("Button28.Image"), System.Drawing.Image)
        Me.Button28.Location = New System.Drawing.Point(206, 17)
        Me.Button28.Name = "Button28"
        Me.Button28.Size = New System.Drawing.Size(41, 26)
        Me.Button28.TabIndex = 3
        Me.ToolTip1.SetToolTip(Me.Button28, "Ausgewählten Parameter " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "für die Störung übernehmen")
        Me.Button28.UseVisualStyleBackColor = True
        '
        'Button35
        '
        Me.Button35.Image = CType(resources.GetObject("Button35.Image"), System.Drawing.Image)
        Me.Button35.Location = New System.Drawing.Point(3, 10)
        Me.Button35.Name = "Button35"
        Me.Button35.Size = New System.Drawing.Size(32, 33)
        Me.Button35.TabIndex = 1
        Me.ToolTip1.SetToolTip(Me.Button35, "Parameterbaum aufklappen / zuklappen")
        Me.Button35.UseVisualStyleBackColor = True
        '
        'TreeView1
        '
        Me.TreeView1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TreeView1.BackColor = System.Drawing.Color.White
        Me.TreeView1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TreeView1.HideSelection = False
        Me.TreeView1.ItemHeight = 18
        Me.TreeView1.Location = New System.Drawing.Point(-1, 43)
        Me.TreeView1.Name = "TreeView1"
        Me.TreeView1.Size = New System.Drawing.Size(246, 319)
        Me.TreeView1.TabIndex = 2
        '
        'Label43
        '
        Me.Label43.AutoSize = True
        Me.Label43.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label43.Location = New System.Drawing.Point(42, 22)
        Me.Label43.Name = "Label43"
        Me.Label43.Size = New System.Drawing.Size(102, 15)
        Me.Label43.TabIndex = 4
        Me.Label43.Text = "Alle Parameter"
        Me.Label43.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'cbStörungMitArbeitsAnwDrucken
        '
        Me.cbStörungMitArbeitsAnwDrucken.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cbStörungMitArbeitsAnwDrucken.AutoSize = True
        Me.cbStörungMitArbeitsAnwDrucken.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cbStörungMitArbeitsAnwDrucken.Location = New System.Drawing.Point(704, 7)
        Me.cbStörungMitArbeitsAnwDrucken.Name = "cbStörungMitArbeitsAnwDrucken"
        Me.cbStörungMitArbeitsAnwDrucken.Size = New System.Drawing.Size(196, 19)
        Me.cbStörungMitArbeitsAnwDrucken.TabIndex = 77
        Me.cbStörungMitArbeitsAnwDrucken.Text = "Ausdruck mit Arbeitsanweisung"
        Me.cbStörungMitArbeitsAnwDrucken.UseVisualStyleBackColor = True
        '
        'DTPStörung
        '
        Me.DTPStörung.CustomFormat = "dddd   dd.MM.yyyy   HH:mm"
        Me.DTPStörung.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.DTPStörung.Location = New System.Drawing.Point(504, 28)
        Me.DTPStörung.Name = "DTPStörung"
        Me.DTPStörung.Size = New System.Drawing.Size(249, 21)
        Me.DTPStörung.TabIndex = 6
        '
        'RichTextBox5
        '
        Me.RichTextBox5.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.RichTextBox5.BackColor = System.Drawing.SystemColors.Window
        Me.RichTextBox5.EnableAutoDragDrop = True
        Me.RichTextBox5.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.RichTextBox5.Location = New System.Drawing.Point(1, 107)
        Me.RichTextBox5.Name = "RichTextBox5"
        Me.RichTextBox5.Size = New System.Drawing.Size(712, 63)
        Me.RichTextBox5.TabIndex = 10
        Me.RichTextBox5.Text = ""
        '
        'Label49
        '
        Me.Label49.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label49.AutoSize = True
    End Sub
End Class
