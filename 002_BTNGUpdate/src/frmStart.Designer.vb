<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmStart
    Inherits System.Windows.Forms.Form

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

    Private components As System.ComponentModel.IContainer

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.lbStatus = New System.Windows.Forms.Label()
        Me.btFreischalten = New System.Windows.Forms.Button()
        Me.btStart = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'lbStatus
        '
        Me.lbStatus.Location = New System.Drawing.Point(12, 12)
        Me.lbStatus.Name = "lbStatus"
        Me.lbStatus.Size = New System.Drawing.Size(400, 60)
        Me.lbStatus.Text = "Aktualisierung des Betriebstagebuchs. Geben Sie zuerst die Freischaltnummer ein."
        '
        'btFreischalten
        '
        Me.btFreischalten.Location = New System.Drawing.Point(12, 80)
        Me.btFreischalten.Name = "btFreischalten"
        Me.btFreischalten.Size = New System.Drawing.Size(195, 32)
        Me.btFreischalten.Text = "Freischaltnummer eingeben..."
        '
        'btStart
        '
        Me.btStart.Enabled = False
        Me.btStart.Location = New System.Drawing.Point(217, 80)
        Me.btStart.Name = "btStart"
        Me.btStart.Size = New System.Drawing.Size(195, 32)
        Me.btStart.Text = "Aktualisierung starten"
        '
        'frmStart
        '
        Me.ClientSize = New System.Drawing.Size(424, 124)
        Me.Controls.Add(Me.lbStatus)
        Me.Controls.Add(Me.btFreischalten)
        Me.Controls.Add(Me.btStart)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.Name = "frmStart"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Betriebstagebuch Update"
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents lbStatus As System.Windows.Forms.Label
    Friend WithEvents btFreischalten As System.Windows.Forms.Button
    Friend WithEvents btStart As System.Windows.Forms.Button
End Class
