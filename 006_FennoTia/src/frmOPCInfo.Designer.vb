<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmOPCInfo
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

    'Hinweis: Die folgende Prozedur ist für den Windows Form-Designer erforderlich.
    'Das Bearbeiten ist mit dem Windows Form-Designer möglich.  
    'Das Bearbeiten mit dem Code-Editor ist nicht möglich.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.label3 = New System.Windows.Forms.Label()
        Me.label2 = New System.Windows.Forms.Label()
        Me.label1 = New System.Windows.Forms.Label()
        Me.timestampTextBox = New System.Windows.Forms.TextBox()
        Me.qualityTextBox = New System.Windows.Forms.TextBox()
        Me.valueTextBox = New System.Windows.Forms.TextBox()
        Me.label4 = New System.Windows.Forms.Label()
        Me.exceptionTextBox = New System.Windows.Forms.TextBox()
        Me.SuspendLayout()
        '
        'label3
        '
        Me.label3.AutoSize = True
        Me.label3.Location = New System.Drawing.Point(33, 74)
        Me.label3.Name = "label3"
        Me.label3.Size = New System.Drawing.Size(42, 13)
        Me.label3.TabIndex = 12
        Me.label3.Text = "Quality:"
        '
        'label2
        '
        Me.label2.AutoSize = True
        Me.label2.Location = New System.Drawing.Point(14, 44)
        Me.label2.Name = "label2"
        Me.label2.Size = New System.Drawing.Size(61, 13)
        Me.label2.TabIndex = 11
        Me.label2.Text = "Timestamp:"
        '
        'label1
        '
        Me.label1.AutoSize = True
        Me.label1.Location = New System.Drawing.Point(38, 15)
        Me.label1.Name = "label1"
        Me.label1.Size = New System.Drawing.Size(37, 13)
        Me.label1.TabIndex = 10
        Me.label1.Text = "Value:"
        '
        'timestampTextBox
        '
        Me.timestampTextBox.Location = New System.Drawing.Point(81, 41)
        Me.timestampTextBox.Name = "timestampTextBox"
        Me.timestampTextBox.ReadOnly = True
        Me.timestampTextBox.Size = New System.Drawing.Size(200, 20)
        Me.timestampTextBox.TabIndex = 9
        '
        'qualityTextBox
        '
        Me.qualityTextBox.Location = New System.Drawing.Point(81, 71)
        Me.qualityTextBox.Name = "qualityTextBox"
        Me.qualityTextBox.ReadOnly = True
        Me.qualityTextBox.Size = New System.Drawing.Size(200, 20)
        Me.qualityTextBox.TabIndex = 8
        '
        'valueTextBox
        '
        Me.valueTextBox.Location = New System.Drawing.Point(81, 12)
        Me.valueTextBox.Name = "valueTextBox"
        Me.valueTextBox.ReadOnly = True
        Me.valueTextBox.Size = New System.Drawing.Size(200, 20)
        Me.valueTextBox.TabIndex = 7
        '
        'label4
        '
        Me.label4.AutoSize = True
        Me.label4.Location = New System.Drawing.Point(9, 117)
        Me.label4.Name = "label4"
        Me.label4.Size = New System.Drawing.Size(57, 13)
        Me.label4.TabIndex = 14
        Me.label4.Text = "Exception:"
        '
        'exceptionTextBox
        '
        Me.exceptionTextBox.Location = New System.Drawing.Point(12, 133)
        Me.exceptionTextBox.Multiline = True
        Me.exceptionTextBox.Name = "exceptionTextBox"
        Me.exceptionTextBox.ReadOnly = True
        Me.exceptionTextBox.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.exceptionTextBox.Size = New System.Drawing.Size(499, 108)
        Me.exceptionTextBox.TabIndex = 13
        '
        'frmOPCInfo
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(523, 259)
        Me.Controls.Add(Me.label4)
        Me.Controls.Add(Me.exceptionTextBox)
        Me.Controls.Add(Me.label3)
        Me.Controls.Add(Me.label2)
        Me.Controls.Add(Me.label1)
        Me.Controls.Add(Me.timestampTextBox)
        Me.Controls.Add(Me.qualityTextBox)
        Me.Controls.Add(Me.valueTextBox)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Name = "frmOPCInfo"
        Me.Text = "OPC Info"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Private WithEvents label3 As System.Windows.Forms.Label
    Private WithEvents label2 As System.Windows.Forms.Label
    Private WithEvents label1 As System.Windows.Forms.Label
    Private WithEvents timestampTextBox As System.Windows.Forms.TextBox
    Private WithEvents qualityTextBox As System.Windows.Forms.TextBox
    Private WithEvents valueTextBox As System.Windows.Forms.TextBox
    Private WithEvents label4 As System.Windows.Forms.Label
    Private WithEvents exceptionTextBox As System.Windows.Forms.TextBox
End Class
