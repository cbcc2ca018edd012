<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmQuickOPCDA
    Inherits System.Windows.Forms.Form

    'Требуется для конструктора форм Windows Forms
    Private components As System.ComponentModel.IContainer

    'Примечание: следующая процедура является обязательной для конструктора форм Windows Forms
    'Для ее изменения используйте конструктор форм Windows Form.  
    'Не изменяйте ее в редакторе исходного кода.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.TimerDA = New System.Windows.Forms.Timer(Me.components)
        Me.SuspendLayout()
        '
        'TimerDA
        '
        Me.TimerDA.Interval = 1000
        '
        'frmQuickOPCDA
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(420, 411)
        Me.Name = "frmQuickOPCDA"
        Me.ShowInTaskbar = False
        Me.Text = "DALTETEC OPC DA Modul"
        Me.WindowState = System.Windows.Forms.FormWindowState.Minimized
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents TimerDA As System.Windows.Forms.Timer
    Friend WithEvents DaBinder1 As OpcLabs.EasyOpc.DataAccess.LiveBinding.DABinder
    Friend WithEvents BindingExtender1 As OpcLabs.BaseLib.LiveBinding.BindingExtender
    Friend WithEvents DaItemBinding1 As OpcLabs.EasyOpc.DataAccess.LiveBinding.DAItemBinding
End Class
