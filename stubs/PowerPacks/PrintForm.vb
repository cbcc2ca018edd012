' Stand-in for the Visual Basic PowerPacks PrintForm component
' (Microsoft.VisualBasic.PowerPacks.Printing.PrintForm): only the members the form designer sets.
Imports System.ComponentModel
Imports System.Drawing.Printing
Imports System.Windows.Forms

Namespace Microsoft.VisualBasic.PowerPacks.Printing

    Public Class PrintForm
        Inherits Component

        Public Sub New(container As IContainer)
            container?.Add(Me)
        End Sub

        Public Property DocumentName As String = "document"
        Public Property Form As Form
        Public Property PrintAction As PrintAction = PrintAction.PrintToPrinter
        Public Property PrinterSettings As PrinterSettings = New PrinterSettings()
        Public Property PrintFileName As String
    End Class

End Namespace
