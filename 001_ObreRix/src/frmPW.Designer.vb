<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmPW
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
        Me.lbAnlage = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.cbBenutzer = New System.Windows.Forms.ComboBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.txPasswort = New System.Windows.Forms.TextBox()
        Me.btOK = New System.Windows.Forms.Button()
        Me.btAbbrechen = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'lbAnlage
        '
        Me.lbAnlage.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbAnlage.Location = New System.Drawing.Point(12, 9)
        Me.lbAnlage.Name = "lbAnlage"
        Me.lbAnlage.Size = New System.Drawing.Size(300, 20)
        Me.lbAnlage.TabIndex = 0
        Me.lbAnlage.Text = "Anlage"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(12, 42)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(52, 13)
        Me.Label1.TabIndex = 1
        Me.Label1.Text = "Benutzer:"
        '
        'cbBenutzer
        '
        Me.cbBenutzer.FormattingEnabled = True
        Me.cbBenutzer.Location = New System.Drawing.Point(92, 39)
        Me.cbBenutzer.Name = "cbBenutzer"
        Me.cbBenutzer.Size = New System.Drawing.Size(220, 21)
        Me.cbBenutzer.TabIndex = 2
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(12, 72)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(53, 13)
        Me.Label2.TabIndex = 3
        Me.Label2.Text = "Passwort:"
        '
        'txPasswort
        '
        Me.txPasswort.Location = New System.Drawing.Point(92, 69)
        Me.txPasswort.Name = "txPasswort"
        Me.txPasswort.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.txPasswort.Size = New System.Drawing.Size(220, 20)
        Me.txPasswort.TabIndex = 4
        '
        'btOK
        '
        Me.btOK.Location = New System.Drawing.Point(92, 104)
        Me.btOK.Name = "btOK"
        Me.btOK.Size = New System.Drawing.Size(105, 27)
        Me.btOK.TabIndex = 5
        Me.btOK.Text = "Anmelden"
        Me.btOK.UseVisualStyleBackColor = True
        '
        'btAbbrechen
        '
        Me.btAbbrechen.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btAbbrechen.Location = New System.Drawing.Point(207, 104)
        Me.btAbbrechen.Name = "btAbbrechen"
        Me.btAbbrechen.Size = New System.Drawing.Size(105, 27)
        Me.btAbbrechen.TabIndex = 6
        Me.btAbbrechen.Text = "Abbrechen"
        Me.btAbbrechen.UseVisualStyleBackColor = True
        '
        'frmPW
        '
        Me.AcceptButton = Me.btOK
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.btAbbrechen
        Me.ClientSize = New System.Drawing.Size(326, 145)
        Me.Controls.Add(Me.btAbbrechen)
        Me.Controls.Add(Me.btOK)
        Me.Controls.Add(Me.txPasswort)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.cbBenutzer)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.lbAnlage)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmPW"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Anmeldung"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents lbAnlage As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents cbBenutzer As System.Windows.Forms.ComboBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents txPasswort As System.Windows.Forms.TextBox
    Friend WithEvents btOK As System.Windows.Forms.Button
    Friend WithEvents btAbbrechen As System.Windows.Forms.Button
End Class
