<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmHilfe
    Inherits System.Windows.Forms.Form

    'Das Formular überschreibt den Löschvorgang, um die Komponentenliste zu bereinigen.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Wird vom Windows Form-Designer benötigt.
    Private components As System.ComponentModel.IContainer

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.PictureBox32 = New System.Windows.Forms.PictureBox()
        Me.Label20 = New System.Windows.Forms.Label()
        Me.Label19 = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.PictureBox33 = New System.Windows.Forms.PictureBox()
        Me.Label21 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.PictureBox34 = New System.Windows.Forms.PictureBox()
        Me.Label32 = New System.Windows.Forms.Label()
        Me.LinkLabel2 = New System.Windows.Forms.LinkLabel()
        Me.Label33 = New System.Windows.Forms.Label()
        Me.LinkLabel8 = New System.Windows.Forms.LinkLabel()
        Me.Label34 = New System.Windows.Forms.Label()
        Me.LinkLabel9 = New System.Windows.Forms.LinkLabel()
        Me.Label31 = New System.Windows.Forms.Label()
        Me.LinkLabel1 = New System.Windows.Forms.LinkLabel()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.Label24 = New System.Windows.Forms.Label()
        Me.GroupBox4 = New System.Windows.Forms.GroupBox()
        Me.PictureBox35 = New System.Windows.Forms.PictureBox()
        Me.ckWakaInfoEinAus = New System.Windows.Forms.CheckBox()
        Me.ckPlanerInfoEinAus = New System.Windows.Forms.CheckBox()
        Me.ckUpdateInfoEinAus = New System.Windows.Forms.CheckBox()
        Me.Label30 = New System.Windows.Forms.Label()
        Me.Label28 = New System.Windows.Forms.Label()
        Me.LLWaka = New System.Windows.Forms.LinkLabel()
        Me.LLAufgabenplaner = New System.Windows.Forms.LinkLabel()
        Me.LLUpdate = New System.Windows.Forms.LinkLabel()
        Me.Label29 = New System.Windows.Forms.Label()
        Me.lbPflegenummer = New System.Windows.Forms.Label()
        Me.lbPflegeStatus = New System.Windows.Forms.Label()
        Me.lbStatusOK = New System.Windows.Forms.Label()
        Me.lbStatusAbgelaufen = New System.Windows.Forms.Label()
        Me.btnPflegeInfo = New System.Windows.Forms.Button()
        Me.lbInfoPflege = New System.Windows.Forms.Label()
        Me.GroupBox2.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.GroupBox4.SuspendLayout()
        CType(Me.PictureBox32, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox33, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox34, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox35, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Button1
        '
        Me.Button1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button1.UseVisualStyleBackColor = True
        Me.Button1.Location = New System.Drawing.Point(20, 15)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(230, 50)
        Me.Button1.TabIndex = 0
        Me.Button1.Text = "Hilfe" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "zum Betriebstagebuch"
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.PictureBox32)
        Me.GroupBox2.Controls.Add(Me.Label20)
        Me.GroupBox2.Controls.Add(Me.Label19)
        Me.GroupBox2.Controls.Add(Me.Label9)
        Me.GroupBox2.Controls.Add(Me.PictureBox33)
        Me.GroupBox2.Controls.Add(Me.Label21)
        Me.GroupBox2.Controls.Add(Me.Label3)
        Me.GroupBox2.Controls.Add(Me.PictureBox34)
        Me.GroupBox2.Controls.Add(Me.Label32)
        Me.GroupBox2.Controls.Add(Me.LinkLabel2)
        Me.GroupBox2.Controls.Add(Me.Label33)
        Me.GroupBox2.Controls.Add(Me.LinkLabel8)
        Me.GroupBox2.Controls.Add(Me.Label34)
        Me.GroupBox2.Controls.Add(Me.LinkLabel9)
        Me.GroupBox2.Controls.Add(Me.Label31)
        Me.GroupBox2.Controls.Add(Me.LinkLabel1)
        Me.GroupBox2.Location = New System.Drawing.Point(20, 75)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(440, 265)
        Me.GroupBox2.TabIndex = 1
        Me.GroupBox2.Text = "Kontakt"
        '
        'PictureBox32
        '
        Me.PictureBox32.Image = System.Drawing.SystemIcons.Question.ToBitmap()
        Me.PictureBox32.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PictureBox32.TabStop = False
        Me.PictureBox32.Location = New System.Drawing.Point(10, 22)
        Me.PictureBox32.Name = "PictureBox32"
        Me.PictureBox32.Size = New System.Drawing.Size(32, 32)
        Me.PictureBox32.TabIndex = 2
        '
        'Label20
        '
        Me.Label20.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label20.Location = New System.Drawing.Point(50, 22)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(380, 16)
        Me.Label20.TabIndex = 3
        Me.Label20.Text = "Hotline und Service"
        '
        'Label19
        '
        Me.Label19.Location = New System.Drawing.Point(50, 40)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(380, 16)
        Me.Label19.TabIndex = 4
        Me.Label19.Text = "Fragen zum Programm? Bitte rufen Sie uns an."
        '
        'Label9
        '
        Me.Label9.Location = New System.Drawing.Point(50, 58)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(380, 32)
        Me.Label9.TabIndex = 5
        Me.Label9.Text = "Service-Telefon: +49 (0)1234 567 890    Fax: +49 (0)1234-5678900    E-Mail: kontakt@hersteller.example"
        '
        'PictureBox33
        '
        Me.PictureBox33.Image = System.Drawing.SystemIcons.Information.ToBitmap()
        Me.PictureBox33.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PictureBox33.TabStop = False
        Me.PictureBox33.Location = New System.Drawing.Point(10, 100)
        Me.PictureBox33.Name = "PictureBox33"
        Me.PictureBox33.Size = New System.Drawing.Size(32, 32)
        Me.PictureBox33.TabIndex = 6
        '
        'Label21
        '
        Me.Label21.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label21.Location = New System.Drawing.Point(50, 100)
        Me.Label21.Name = "Label21"
        Me.Label21.Size = New System.Drawing.Size(380, 16)
        Me.Label21.TabIndex = 7
        Me.Label21.Text = "Lizenzierung, Bestellungen, Vertrieb"
        '
        'Label3
        '
        Me.Label3.Location = New System.Drawing.Point(50, 118)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(380, 32)
        Me.Label3.TabIndex = 8
        Me.Label3.Text = "Telefon: +49 (0)1234 567 891    Fax: +49 (0)1234 567 892    E-Mail: info@vertrieb.example"
        '
        'PictureBox34
        '
        Me.PictureBox34.Image = System.Drawing.SystemIcons.Asterisk.ToBitmap()
        Me.PictureBox34.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PictureBox34.TabStop = False
        Me.PictureBox34.Location = New System.Drawing.Point(10, 160)
        Me.PictureBox34.Name = "PictureBox34"
        Me.PictureBox34.Size = New System.Drawing.Size(32, 32)
        Me.PictureBox34.TabIndex = 9
        '
        'Label32
        '
        Me.Label32.Location = New System.Drawing.Point(50, 160)
        Me.Label32.Name = "Label32"
        Me.Label32.Size = New System.Drawing.Size(100, 16)
        Me.Label32.TabIndex = 10
        Me.Label32.Text = "Hersteller:"
        '
        'LinkLabel2
        '
        Me.LinkLabel2.TabStop = True
        Me.LinkLabel2.Location = New System.Drawing.Point(155, 160)
        Me.LinkLabel2.Name = "LinkLabel2"
        Me.LinkLabel2.Size = New System.Drawing.Size(270, 16)
        Me.LinkLabel2.TabIndex = 11
        Me.LinkLabel2.Text = "www.hersteller.example"
        '
        'Label33
        '
        Me.Label33.Location = New System.Drawing.Point(50, 180)
        Me.Label33.Name = "Label33"
        Me.Label33.Size = New System.Drawing.Size(100, 16)
        Me.Label33.TabIndex = 12
        Me.Label33.Text = "Softwarehaus:"
        '
        'LinkLabel8
        '
        Me.LinkLabel8.TabStop = True
        Me.LinkLabel8.Location = New System.Drawing.Point(155, 180)
        Me.LinkLabel8.Name = "LinkLabel8"
        Me.LinkLabel8.Size = New System.Drawing.Size(270, 16)
        Me.LinkLabel8.TabIndex = 13
        Me.LinkLabel8.Text = "www.softwarehaus.example"
        '
        'Label34
        '
        Me.Label34.Location = New System.Drawing.Point(50, 200)
        Me.Label34.Name = "Label34"
        Me.Label34.Size = New System.Drawing.Size(100, 16)
        Me.Label34.TabIndex = 14
        Me.Label34.Text = "Buchpartner:"
        '
        'LinkLabel9
        '
        Me.LinkLabel9.TabStop = True
        Me.LinkLabel9.Location = New System.Drawing.Point(155, 200)
        Me.LinkLabel9.Name = "LinkLabel9"
        Me.LinkLabel9.Size = New System.Drawing.Size(270, 16)
        Me.LinkLabel9.TabIndex = 15
        Me.LinkLabel9.Text = "www.buchpartner.example"
        '
        'Label31
        '
        Me.Label31.Location = New System.Drawing.Point(50, 220)
        Me.Label31.Name = "Label31"
        Me.Label31.Size = New System.Drawing.Size(100, 16)
        Me.Label31.TabIndex = 16
        Me.Label31.Text = "Update:"
        '
        'LinkLabel1
        '
        Me.LinkLabel1.TabStop = True
        Me.LinkLabel1.Location = New System.Drawing.Point(155, 220)
        Me.LinkLabel1.Name = "LinkLabel1"
        Me.LinkLabel1.Size = New System.Drawing.Size(270, 16)
        Me.LinkLabel1.TabIndex = 17
        Me.LinkLabel1.Text = "Update herunterladen"
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.Label24)
        Me.GroupBox1.Location = New System.Drawing.Point(20, 350)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(440, 60)
        Me.GroupBox1.TabIndex = 18
        Me.GroupBox1.Text = "Lernvideos"
        '
        'Label24
        '
        Me.Label24.Location = New System.Drawing.Point(10, 20)
        Me.Label24.Name = "Label24"
        Me.Label24.Size = New System.Drawing.Size(420, 32)
        Me.Label24.TabIndex = 19
        Me.Label24.Text = "Lernvideos zum Programm finden Sie im Ordner Hilfe des Programmverzeichnisses."
        '
        'GroupBox4
        '
        Me.GroupBox4.Controls.Add(Me.PictureBox35)
        Me.GroupBox4.Controls.Add(Me.ckWakaInfoEinAus)
        Me.GroupBox4.Controls.Add(Me.ckPlanerInfoEinAus)
        Me.GroupBox4.Controls.Add(Me.ckUpdateInfoEinAus)
        Me.GroupBox4.Controls.Add(Me.Label30)
        Me.GroupBox4.Location = New System.Drawing.Point(475, 15)
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.Size = New System.Drawing.Size(270, 170)
        Me.GroupBox4.TabIndex = 20
        Me.GroupBox4.Text = "Info-Hinweise beim Programmstart"
        '
        'PictureBox35
        '
        Me.PictureBox35.Image = System.Drawing.SystemIcons.Exclamation.ToBitmap()
        Me.PictureBox35.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PictureBox35.TabStop = False
        Me.PictureBox35.Location = New System.Drawing.Point(10, 22)
        Me.PictureBox35.Name = "PictureBox35"
        Me.PictureBox35.Size = New System.Drawing.Size(32, 32)
        Me.PictureBox35.TabIndex = 21
        '
        'ckWakaInfoEinAus
        '
        Me.ckWakaInfoEinAus.UseVisualStyleBackColor = True
        Me.ckWakaInfoEinAus.Location = New System.Drawing.Point(50, 22)
        Me.ckWakaInfoEinAus.Name = "ckWakaInfoEinAus"
        Me.ckWakaInfoEinAus.Size = New System.Drawing.Size(210, 20)
        Me.ckWakaInfoEinAus.TabIndex = 22
        Me.ckWakaInfoEinAus.Text = "Fällige Wartungen melden"
        '
        'ckPlanerInfoEinAus
        '
        Me.ckPlanerInfoEinAus.UseVisualStyleBackColor = True
        Me.ckPlanerInfoEinAus.Location = New System.Drawing.Point(50, 47)
        Me.ckPlanerInfoEinAus.Name = "ckPlanerInfoEinAus"
        Me.ckPlanerInfoEinAus.Size = New System.Drawing.Size(210, 20)
        Me.ckPlanerInfoEinAus.TabIndex = 23
        Me.ckPlanerInfoEinAus.Text = "Fällige Aufgaben melden"
        '
        'ckUpdateInfoEinAus
        '
        Me.ckUpdateInfoEinAus.UseVisualStyleBackColor = True
        Me.ckUpdateInfoEinAus.Location = New System.Drawing.Point(50, 72)
        Me.ckUpdateInfoEinAus.Name = "ckUpdateInfoEinAus"
        Me.ckUpdateInfoEinAus.Size = New System.Drawing.Size(210, 20)
        Me.ckUpdateInfoEinAus.TabIndex = 24
        Me.ckUpdateInfoEinAus.Text = "Beim Start auf Updates prüfen"
        '
        'Label30
        '
        Me.Label30.Location = New System.Drawing.Point(10, 100)
        Me.Label30.Name = "Label30"
        Me.Label30.Size = New System.Drawing.Size(250, 60)
        Me.Label30.TabIndex = 25
        Me.Label30.Text = "Die Hinweise erscheinen am Hilfe-Symbol der Werkzeugleiste. Nur ein Administrator kann sie ändern."
        '
        'Label28
        '
        Me.Label28.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label28.Location = New System.Drawing.Point(475, 195)
        Me.Label28.Name = "Label28"
        Me.Label28.Size = New System.Drawing.Size(270, 16)
        Me.Label28.TabIndex = 26
        Me.Label28.Text = "Aktuelle Hinweise"
        '
        'LLWaka
        '
        Me.LLWaka.TabStop = True
        Me.LLWaka.Visible = False
        Me.LLWaka.Location = New System.Drawing.Point(475, 215)
        Me.LLWaka.Name = "LLWaka"
        Me.LLWaka.Size = New System.Drawing.Size(270, 16)
        Me.LLWaka.TabIndex = 27
        Me.LLWaka.Text = "Es sind Wartungen fällig"
        '
        'LLAufgabenplaner
        '
        Me.LLAufgabenplaner.TabStop = True
        Me.LLAufgabenplaner.Visible = False
        Me.LLAufgabenplaner.Location = New System.Drawing.Point(475, 235)
        Me.LLAufgabenplaner.Name = "LLAufgabenplaner"
        Me.LLAufgabenplaner.Size = New System.Drawing.Size(270, 16)
        Me.LLAufgabenplaner.TabIndex = 28
        Me.LLAufgabenplaner.Text = "Es sind Aufgaben fällig"
        '
        'LLUpdate
        '
        Me.LLUpdate.TabStop = True
        Me.LLUpdate.Visible = False
        Me.LLUpdate.Location = New System.Drawing.Point(475, 255)
        Me.LLUpdate.Name = "LLUpdate"
        Me.LLUpdate.Size = New System.Drawing.Size(270, 16)
        Me.LLUpdate.TabIndex = 29
        Me.LLUpdate.Text = "Eine neue Version ist verfügbar"
        '
        'Label29
        '
        Me.Label29.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label29.Location = New System.Drawing.Point(475, 285)
        Me.Label29.Name = "Label29"
        Me.Label29.Size = New System.Drawing.Size(270, 16)
        Me.Label29.TabIndex = 30
        Me.Label29.Text = "Programmpflege"
        '
        'lbPflegenummer
        '
        Me.lbPflegenummer.Location = New System.Drawing.Point(475, 305)
        Me.lbPflegenummer.Name = "lbPflegenummer"
        Me.lbPflegenummer.Size = New System.Drawing.Size(270, 16)
        Me.lbPflegenummer.TabIndex = 31
        Me.lbPflegenummer.Text = "Ihre Programm Pflegenummer: -"
        '
        'lbPflegeStatus
        '
        Me.lbPflegeStatus.Location = New System.Drawing.Point(475, 325)
        Me.lbPflegeStatus.Name = "lbPflegeStatus"
        Me.lbPflegeStatus.Size = New System.Drawing.Size(50, 16)
        Me.lbPflegeStatus.TabIndex = 32
        Me.lbPflegeStatus.Text = "Status:"
        '
        'lbStatusOK
        '
        Me.lbStatusOK.ForeColor = System.Drawing.Color.Green
        Me.lbStatusOK.Visible = False
        Me.lbStatusOK.Location = New System.Drawing.Point(530, 325)
        Me.lbStatusOK.Name = "lbStatusOK"
        Me.lbStatusOK.Size = New System.Drawing.Size(100, 16)
        Me.lbStatusOK.TabIndex = 33
        Me.lbStatusOK.Text = "Aktuell"
        '
        'lbStatusAbgelaufen
        '
        Me.lbStatusAbgelaufen.ForeColor = System.Drawing.Color.Red
        Me.lbStatusAbgelaufen.Visible = False
        Me.lbStatusAbgelaufen.Location = New System.Drawing.Point(530, 325)
        Me.lbStatusAbgelaufen.Name = "lbStatusAbgelaufen"
        Me.lbStatusAbgelaufen.Size = New System.Drawing.Size(100, 16)
        Me.lbStatusAbgelaufen.TabIndex = 34
        Me.lbStatusAbgelaufen.Text = "Abgelaufen"
        '
        'btnPflegeInfo
        '
        Me.btnPflegeInfo.UseVisualStyleBackColor = True
        Me.btnPflegeInfo.Location = New System.Drawing.Point(635, 320)
        Me.btnPflegeInfo.Name = "btnPflegeInfo"
        Me.btnPflegeInfo.Size = New System.Drawing.Size(25, 23)
        Me.btnPflegeInfo.TabIndex = 35
        Me.btnPflegeInfo.Text = "?"
        '
        'lbInfoPflege
        '
        Me.lbInfoPflege.BackColor = System.Drawing.Color.LightYellow
        Me.lbInfoPflege.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lbInfoPflege.Visible = False
        Me.lbInfoPflege.Location = New System.Drawing.Point(475, 350)
        Me.lbInfoPflege.Name = "lbInfoPflege"
        Me.lbInfoPflege.Size = New System.Drawing.Size(270, 60)
        Me.lbInfoPflege.TabIndex = 36
        Me.lbInfoPflege.Text = "Mit einem Pflegevertrag erhalten Sie alle Updates. Die Pflegenummer tragen Sie unter Einstellungen - Lizenzierung ein."
        '
        'frmHilfe
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.AutoScroll = True
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(760, 420)
        Me.Controls.Add(Me.lbInfoPflege)
        Me.Controls.Add(Me.btnPflegeInfo)
        Me.Controls.Add(Me.lbStatusAbgelaufen)
        Me.Controls.Add(Me.lbStatusOK)
        Me.Controls.Add(Me.lbPflegeStatus)
        Me.Controls.Add(Me.lbPflegenummer)
        Me.Controls.Add(Me.Label29)
        Me.Controls.Add(Me.LLUpdate)
        Me.Controls.Add(Me.LLAufgabenplaner)
        Me.Controls.Add(Me.LLWaka)
        Me.Controls.Add(Me.Label28)
        Me.Controls.Add(Me.GroupBox4)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.Button1)
        Me.Name = "frmHilfe"
        Me.Text = "Hilfe"
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.GroupBox4.ResumeLayout(False)
        Me.GroupBox4.PerformLayout()
        CType(Me.PictureBox32, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox33, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox34, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox35, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    ' Controls the code uses that frmHilfe.vb/frmHilfe.Hilfe_Sprache_Update.vb do not declare; sb is the INI read buffer.
    Friend WithEvents LinkLabel1 As System.Windows.Forms.LinkLabel
    Friend WithEvents LinkLabel8 As System.Windows.Forms.LinkLabel
    Friend WithEvents LinkLabel9 As System.Windows.Forms.LinkLabel
    Friend WithEvents GroupBox4 As System.Windows.Forms.GroupBox
    Private sb As New System.Text.StringBuilder(500)
End Class
