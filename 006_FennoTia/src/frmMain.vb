Imports OpcLabs.EasyOpc.DataAccess
Imports OpcLabs.EasyOpc.DataAccess.OpcEnum
Imports OpcLabs.EasyOpc.UA
Imports OpcLabs.EasyOpc.UA.OperationModel
Imports OpcLabs.EasyOpc.UA.Extensions
Imports OpcLabs.EasyOpc.UA.Configuration
Imports System.Data.OleDb
Imports Microsoft.Win32

Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponentPart6()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmMain))
        Me.btAdministrator.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.ToolTip1.SetToolTip(Me.btAdministrator, "Öffnet erweiterte Datenlogger-Einstellungen für den Entwickler")
        Me.btAdministrator.UseVisualStyleBackColor = True
        Me.GroupBoxINI.Controls.Add(Me.Label104)
        Me.GroupBoxINI.Controls.Add(Me.Label105)
        Me.GroupBoxINI.Controls.Add(Me.btINIConfig)
        Me.GroupBoxINI.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBoxINI.Location = New System.Drawing.Point(26, 128)
        Me.GroupBoxINI.Name = "GroupBoxINI"
        Me.GroupBoxINI.Size = New System.Drawing.Size(662, 127)
        Me.GroupBoxINI.TabIndex = 57
        Me.GroupBoxINI.TabStop = False
        Me.GroupBoxINI.Text = "Datenlogger-Einstellungen per INI-Datei"
        Me.GroupBoxINI.Visible = False
        '
        'Label104
        '
        Me.Label104.AutoSize = True
        Me.Label104.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label104.ForeColor = System.Drawing.Color.Black
        Me.Label104.Location = New System.Drawing.Point(11, 74)
        Me.Label104.Name = "Label104"
        Me.Label104.Size = New System.Drawing.Size(512, 45)
        Me.Label104.TabIndex = 51
        Me.Label104.Text = resources.GetString("Label104.Text")
        '
        'Label105
        '
        Me.Label105.AutoSize = True
        Me.Label105.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label105.ForeColor = System.Drawing.Color.Black
        Me.Label105.Location = New System.Drawing.Point(203, 20)
        Me.Label105.Name = "Label105"
        Me.Label105.Size = New System.Drawing.Size(381, 45)
        Me.Label105.TabIndex = 50
        Me.Label105.Text = "Erstellt eine Konfigurationsdatei (LoggerConfig.ini) mit den aktuellen " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Programmeinstellungen.   " & _
            " Diese Datei kann auch als Argument (ini) " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "beim Logger-Start mit übergeben werden."
        '
        'btINIConfig
        '
        Me.btINIConfig.BackColor = System.Drawing.SystemColors.Control
        Me.btINIConfig.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btINIConfig.Image = CType(resources.GetObject("btINIConfig.Image"), System.Drawing.Image)
        Me.btINIConfig.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btINIConfig.Location = New System.Drawing.Point(10, 28)
        Me.btINIConfig.Name = "btINIConfig"
        Me.btINIConfig.Size = New System.Drawing.Size(187, 32)
        Me.btINIConfig.TabIndex = 49
        Me.btINIConfig.Text = "Konfigurationsdatei erstellen"
        Me.btINIConfig.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btINIConfig.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btINIConfig.UseVisualStyleBackColor = False
        '
        'cbSchreibschutz
        '
        Me.cbSchreibschutz.AutoSize = True
        Me.cbSchreibschutz.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cbSchreibschutz.Location = New System.Drawing.Point(36, 86)
        Me.cbSchreibschutz.Name = "cbSchreibschutz"
        Me.cbSchreibschutz.Size = New System.Drawing.Size(265, 19)
        Me.cbSchreibschutz.TabIndex = 56
        Me.cbSchreibschutz.Text = "Datenlogger Schreibschutz aktivieren"
        Me.cbSchreibschutz.UseVisualStyleBackColor = True
        Me.cbSchreibschutz.Visible = False
        '
        'lbLoggerpfad
        '
        Me.lbLoggerpfad.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.lbLoggerpfad.AutoSize = True
        Me.lbLoggerpfad.ForeColor = System.Drawing.Color.DimGray
        Me.lbLoggerpfad.Location = New System.Drawing.Point(3, 402)
        Me.lbLoggerpfad.Name = "lbLoggerpfad"
        Me.lbLoggerpfad.Size = New System.Drawing.Size(73, 30)
        Me.lbLoggerpfad.TabIndex = 43
        Me.lbLoggerpfad.Text = "Info:" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Loggerpfad:"
        '
        'ToolTip1
        '
        Me.ToolTip1.AutoPopDelay = 30000
        Me.ToolTip1.InitialDelay = 500
        Me.ToolTip1.ReshowDelay = 100
        '
        'OpenFileDialog1
        '
        Me.OpenFileDialog1.FileName = "OpenFileDialog1"
        '
        'NotifyIcon1
        '
        Me.NotifyIcon1.BalloonTipIcon = System.Windows.Forms.ToolTipIcon.Info
        Me.NotifyIcon1.BalloonTipText = "Maximieren" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & " DALTETEC Datenlogger"
        Me.NotifyIcon1.Icon = CType(resources.GetObject("NotifyIcon1.Icon"), System.Drawing.Icon)
        Me.NotifyIcon1.Text = "DALTETEC "
        '
        'TimerZeitsteuerungSetup
        '
        Me.TimerZeitsteuerungSetup.Interval = 5000
        '
        'TimerAbfrageZeiten
        '
        Me.TimerAbfrageZeiten.Interval = 1000
        '
        'TimerOPCaktualisieren
        '
        Me.TimerOPCaktualisieren.Interval = 2000
        '
        'TimerLoggerAusschalten
        '
        Me.TimerLoggerAusschalten.Interval = 10000
        '
        'TimerAusleseverzBeimStart
        '
        Me.TimerAusleseverzBeimStart.Interval = 10000
        '
        'TimerLoggerEinAusInRegistry
        '
        Me.TimerLoggerEinAusInRegistry.Interval = 11000
        '
        'TimerZeitsteuerungSetupTB
        '
        Me.TimerZeitsteuerungSetupTB.Interval = 4998
        '
        'TimerAbfrageZeitenTB
        '
        Me.TimerAbfrageZeitenTB.Interval = 1000
        '
        'TimerZeitsteuerungSetupSB
        '
        Me.TimerZeitsteuerungSetupSB.Interval = 4996
        '
        'TimerAbfrageZeitenSB
        '
        Me.TimerAbfrageZeitenSB.Interval = 1000
        '
        'tmOPCistTrueSB
        '
        Me.tmOPCistTrueSB.Interval = 10000
        '
        'Label161
        '
        Me.Label161.AutoSize = True
        Me.Label161.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label161.Location = New System.Drawing.Point(54, 130)
        Me.Label161.Name = "Label161"
        Me.Label161.Size = New System.Drawing.Size(321, 15)
        Me.Label161.TabIndex = 66
        Me.Label161.Text = "- Es wird eine Scriptdatei (*.vbs) im Autostartordner erstellt"
        '
        'Label162
        '
        Me.Label162.AutoSize = True
        Me.Label162.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label162.Location = New System.Drawing.Point(54, 161)
        Me.Label162.Name = "Label162"
        Me.Label162.Size = New System.Drawing.Size(406, 15)
        Me.Label162.TabIndex = 68
        Me.Label162.Text = "- Es erfolgt ein Eintrag in die Windows Registry für den aktuellen Benutzer"
        '
        'cbDLWindowsAutostartPerRegistry
        '
        Me.cbDLWindowsAutostartPerRegistry.AutoSize = True
        Me.cbDLWindowsAutostartPerRegistry.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cbDLWindowsAutostartPerRegistry.Location = New System.Drawing.Point(15, 144)
        Me.cbDLWindowsAutostartPerRegistry.Name = "cbDLWindowsAutostartPerRegistry"
        Me.cbDLWindowsAutostartPerRegistry.Size = New System.Drawing.Size(428, 19)
        Me.cbDLWindowsAutostartPerRegistry.TabIndex = 67
        Me.cbDLWindowsAutostartPerRegistry.Text = "Datenlogger autom. beim Windowsstart oder Benutzeranmeldung starten."
        Me.ToolTip1.SetToolTip(Me.cbDLWindowsAutostartPerRegistry, "Es wird eine Datei mit dem Dateinamen " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "DL-Start + Name der Anlage + .vbs" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "in den Autostartorder" & _
                " des benutzers abgelegt." & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Die Startverzögerung des Datenloggers beträgt 60 Sekunden. (Standard)")
        Me.cbDLWindowsAutostartPerRegistry.UseVisualStyleBackColor = True
        '
        'frmMain
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1026, 638)
        Me.Controls.Add(Me.SplitContainer1)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "frmMain"
        Me.Text = "DALTETEC Datenlogger OPC-Version für Rentetix DALTETEC Betriebstagebuch NG"
        Me.SplitContainer1.Panel1.ResumeLayout(False)
        Me.SplitContainer1.Panel1.PerformLayout()
        Me.SplitContainer1.Panel2.ResumeLayout(False)
        Me.SplitContainer1.Panel2.PerformLayout()
        Me.SplitContainer1.ResumeLayout(False)
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        CType(Me.PictureBox5, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.StatusStrip1.ResumeLayout(False)
        Me.StatusStrip1.PerformLayout()
        Me.TabControl6.ResumeLayout(False)
        Me.TabCSV.ResumeLayout(False)
        Me.TabCSV.PerformLayout()
        Me.TabControl2.ResumeLayout(False)
        Me.TabStandard.ResumeLayout(False)
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.TabSBW.ResumeLayout(False)
        Me.TabSBW.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.GroupBoxDateiname.ResumeLayout(False)
        Me.GroupBoxDateiname.PerformLayout()
        Me.TabAccess.ResumeLayout(False)
        Me.TabAccess.PerformLayout()
        Me.GroupBox7.ResumeLayout(False)
        Me.GroupBox7.PerformLayout()
        Me.GroupBox5.ResumeLayout(False)
        Me.GroupBox5.PerformLayout()
        Me.TabExcel.ResumeLayout(False)
        Me.TabExcel.PerformLayout()
        Me.GroupBox8.ResumeLayout(False)
        Me.GroupBox8.PerformLayout()
        Me.GroupBox9.ResumeLayout(False)
        Me.GroupBox9.PerformLayout()
        Me.TabOPC.ResumeLayout(False)
        Me.TabOPC.PerformLayout()
        Me.gbOPCneu.ResumeLayout(False)
        Me.GroupBox11.ResumeLayout(False)
        Me.GroupBox11.PerformLayout()
        Me.GroupBox4.ResumeLayout(False)
        Me.GroupBox4.PerformLayout()
        Me.TabAusgabe.ResumeLayout(False)
        Me.TabControl1.ResumeLayout(False)
        Me.TabPage1.ResumeLayout(False)
        Me.TabPage1.PerformLayout()
        Me.Panel3.ResumeLayout(False)
        Me.Panel3.PerformLayout()
        Me.Panel5.ResumeLayout(False)
        Me.Panel5.PerformLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel4.ResumeLayout(False)
        Me.Panel4.PerformLayout()
        Me.Panel2.ResumeLayout(False)
        Me.Panel2.PerformLayout()
        Me.TabPage2.ResumeLayout(False)
        Me.TabPage2.PerformLayout()
        Me.Panel7.ResumeLayout(False)
        Me.Panel7.PerformLayout()
        CType(Me.PictureBox3, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel6.ResumeLayout(False)
        Me.Panel6.PerformLayout()
        Me.Panel9.ResumeLayout(False)
        Me.Panel9.PerformLayout()
        Me.Panel8.ResumeLayout(False)
        Me.Panel8.PerformLayout()
        Me.TabPage3.ResumeLayout(False)
        Me.TabPage3.PerformLayout()
        Me.Panel13.ResumeLayout(False)
        Me.Panel13.PerformLayout()
        Me.Panel12.ResumeLayout(False)
        Me.Panel12.PerformLayout()
        Me.Panel11.ResumeLayout(False)
        Me.Panel11.PerformLayout()
        Me.Panel10.ResumeLayout(False)
        Me.Panel10.PerformLayout()
        CType(Me.PictureBox4, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabHilfe.ResumeLayout(False)
        Me.TabHilfe.PerformLayout()
        CType(Me.pbHelpTyp4_1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.enPBmdb, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.enPBcsv3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.enPBcsv2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pbHelpTyp1_2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.enPBcsv1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox14.ResumeLayout(False)
        Me.GroupBox14.PerformLayout()
        CType(Me.PictureBox26, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox25, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox18, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox17, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox15, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox16, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pbHelpTyp1_1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pbHelpDB, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pbHelpH260, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pbHelpTyp2_1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pbHelpTyp2_2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabConfig.ResumeLayout(False)
        Me.TabConfig.PerformLayout()
        Me.TabControl3.ResumeLayout(False)
        Me.TabPage4.ResumeLayout(False)
        Me.TabPage4.PerformLayout()
        Me.GroupBox6.ResumeLayout(False)
        Me.GroupBox6.PerformLayout()
        Me.GroupBox15.ResumeLayout(False)
        Me.GroupBox15.PerformLayout()
        Me.GroupBox13.ResumeLayout(False)
        Me.GroupBox13.PerformLayout()
        CType(Me.nudDLWindowsAutostart, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox3.PerformLayout()
        CType(Me.nudStartTage, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabPage5.ResumeLayout(False)
        Me.GroupBox24.ResumeLayout(False)
        Me.GroupBox24.PerformLayout()
        Me.GroupBox25.ResumeLayout(False)
        Me.GroupBox22.ResumeLayout(False)
        Me.GroupBox22.PerformLayout()
        Me.GroupBox23.ResumeLayout(False)
        Me.GroupBox16.ResumeLayout(False)
        Me.GroupBox16.PerformLayout()
        Me.TabPage6.ResumeLayout(False)
        Me.TabPage6.PerformLayout()
        Me.GroupBoxINI.ResumeLayout(False)
        Me.GroupBoxINI.PerformLayout()
        CType(Me.UaBrowseDialog1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.UaDataDialog1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

End Class
