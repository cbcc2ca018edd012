<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmQuickOPCUA
    Inherits System.Windows.Forms.Form

    'Das Formular überschreibt den Löschvorgang, um die Komponentenliste zu bereinigen.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Wird vom Windows Form-Designer benötigt.
    Private components As System.ComponentModel.IContainer

    'Hinweis: Die folgende Prozedur ist für den Windows Form-Designer erforderlich.
    'Das Bearbeiten ist mit dem Windows Form-Designer möglich.  
    'Das Bearbeiten mit dem Code-Editor ist nicht möglich.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.UaBinder2 = New OpcLabs.EasyOpc.UA.LiveBinding.UABinder(Me.components)
        Me.BindingExtender2 = New OpcLabs.BaseLib.LiveBinding.BindingExtender(Me.components)
        Me.TimerUA = New System.Windows.Forms.Timer(Me.components)
        CType(Me.UaBinder2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.BindingExtender2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'UaBinder2
        '
        CType(Me.UaBinder2, OpcLabs.BaseLib.LiveBinding.AbstractBinder).BindingExtender = Me.BindingExtender2
        '
        'BindingExtender2
        '
        Me.BindingExtender2.OfflineEventSource.SourceComponent = Me
        Me.BindingExtender2.OfflineEventSource.SourceMember = "FormClosing"
        Me.BindingExtender2.OnlineEventSource.SourceComponent = Me
        Me.BindingExtender2.OnlineEventSource.SourceMember = "Shown"
        '
        'TimerUA
        '
        Me.TimerUA.Interval = 1000
        '
        'frmQuickOPCUA
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(342, 294)
        Me.Name = "frmQuickOPCUA"
        Me.ShowInTaskbar = False
        Me.Text = "DALTETEC Modul - OPC UA"
        Me.WindowState = System.Windows.Forms.FormWindowState.Minimized
        CType(Me.UaBinder2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.BindingExtender2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents UaBinder2 As OpcLabs.EasyOpc.UA.LiveBinding.UABinder
    Friend WithEvents BindingExtender2 As OpcLabs.BaseLib.LiveBinding.BindingExtender
    Friend WithEvents TimerUA As System.Windows.Forms.Timer
    Friend WithEvents UaBinder1 As OpcLabs.EasyOpc.UA.LiveBinding.UABinder
    Friend WithEvents BindingExtender1 As OpcLabs.BaseLib.LiveBinding.BindingExtender
    Friend WithEvents UaDataBinding1 As OpcLabs.EasyOpc.UA.LiveBinding.UADataBinding
End Class
