' Stand-in for the browsing dialogs of the OPC client library (OpcLabs.EasyOpc.Forms.Browsing,
' OpcLabs.EasyOpc.DataAccess.Forms.Browsing, OpcLabs.EasyOpc.UA.Forms.Browsing). Each is a
' component whose ShowDialog shows a plain list (ListBox "lstItems", buttons "btnOK"/"btnCancel")
' filled from the simulated server (SimulatedServer.vb); on OK the choice is in the dialog's
' result members (ServerElement, NodeElement, NodeDescriptor, EndpointDescriptor, PropertyElement).
Imports OpcLabs.BaseLib.Simulation

Namespace OpcLabs.BaseLib.Simulation
    ''' <summary>The shared list dialog behind every browsing dialog.</summary>
    Public MustInherit Class SimulatedDialog
        Inherits Component
        Implements ISupportInitialize
        Public Sub New()
        End Sub
        Public Sub New(container As IContainer)
            If container IsNot Nothing Then container.Add(Me)
        End Sub
        Protected MustOverride ReadOnly Property Caption As String
        Protected MustOverride Function Choices() As List(Of String)
        Protected MustOverride Sub Chosen(text As String)

        Public Function ShowDialog() As DialogResult
            Return ShowDialog(Nothing)
        End Function
        Public Function ShowDialog(owner As IWin32Window) As DialogResult
            Using f As New Form With {.Text = Caption, .ClientSize = New Size(420, 320), .StartPosition = FormStartPosition.CenterParent,
                                      .FormBorderStyle = FormBorderStyle.FixedDialog, .MinimizeBox = False, .MaximizeBox = False, .ShowInTaskbar = False}
                Dim lst As New ListBox With {.Name = "lstItems", .Location = New Point(8, 8), .Size = New Size(404, 268)}
                lst.Items.AddRange(Choices().Cast(Of Object).ToArray())
                If lst.Items.Count > 0 Then lst.SelectedIndex = 0
                Dim ok As New Button With {.Name = "btnOK", .Text = "OK", .DialogResult = DialogResult.OK, .Location = New Point(256, 286), .Size = New Size(75, 25)}
                Dim cancel As New Button With {.Name = "btnCancel", .Text = "Cancel", .DialogResult = DialogResult.Cancel, .Location = New Point(337, 286), .Size = New Size(75, 25)}
                AddHandler lst.DoubleClick, Sub() If lst.SelectedItem IsNot Nothing Then f.DialogResult = DialogResult.OK
                f.Controls.AddRange({lst, ok, cancel})
                f.AcceptButton = ok : f.CancelButton = cancel
                Dim r = If(owner Is Nothing, f.ShowDialog(), f.ShowDialog(owner))
                If r = DialogResult.OK AndAlso lst.SelectedItem IsNot Nothing Then
                    Chosen(CStr(lst.SelectedItem))
                    Return DialogResult.OK
                End If
                Return DialogResult.Cancel
            End Using
        End Function
        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub
        Public Sub EndInit() Implements ISupportInitialize.EndInit
        End Sub
    End Class
End Namespace

Namespace OpcLabs.EasyOpc.Forms.Browsing
    ''' <summary>Picks an OPC DA server (ProgID) of the simulated server file.</summary>
    Public Class OpcServerDialog
        Inherits SimulatedDialog
        Public Sub New()
        End Sub
        Public Sub New(container As IContainer)
            MyBase.New(container)
        End Sub
        Public Property Location As String = ""
        Public Property ServerElement As OpcLabs.EasyOpc.ServerElement
        Public ReadOnly Property ServerDescriptor As OpcLabs.EasyOpc.ServerDescriptor
            Get
                Return New OpcLabs.EasyOpc.ServerDescriptor(Location, If(ServerElement?.ServerClass, ""))
            End Get
        End Property
        Protected Overrides ReadOnly Property Caption As String = "OPC server"
        ''' <summary>
        ''' Location is not used here, so the list always comes from the simulated file whatever
        ''' machine it names, unlike the library's dialog, which browses the OPC servers on the
        ''' computer given by Location.
        ''' </summary>
        Protected Overrides Function Choices() As List(Of String)
            Return SimulatedServer.ServerNames(False)
        End Function
        Protected Overrides Sub Chosen(text As String)
            ServerElement = New OpcLabs.EasyOpc.ServerElement With {.ServerClass = text, .ProgId = text, .Description = text}
        End Sub
    End Class

    ''' <summary>Picks an item of ServerDescriptor's server.</summary>
    Public Class OpcBrowseDialog
        Inherits SimulatedDialog
        Public Sub New()
        End Sub
        Public Sub New(container As IContainer)
            MyBase.New(container)
        End Sub
        Public Property ServerDescriptor As New OpcLabs.EasyOpc.ServerDescriptor()
        Public Property NodeElement As OpcLabs.EasyOpc.DataAccess.DANodeElement
        Protected Overrides ReadOnly Property Caption As String = "OPC items"
        ''' <summary>
        ''' The items come as one flat list with no branches, unlike the library's browse dialog,
        ''' which shows the server's address space as a tree.
        ''' </summary>
        Protected Overrides Function Choices() As List(Of String)
            Return SimulatedServer.ItemNames(ServerDescriptor?.ServerClass, False)
        End Function
        Protected Overrides Sub Chosen(text As String)
            NodeElement = New OpcLabs.EasyOpc.DataAccess.DANodeElement With {.ItemId = text, .Name = text}
        End Sub
    End Class
End Namespace

Namespace OpcLabs.EasyOpc.DataAccess.Forms.Browsing
    ''' <summary>Picks a property id (1-5, 101) of NodeDescriptor's item.</summary>
    Public Class DAPropertyDialog
        Inherits SimulatedDialog
        Public Sub New()
        End Sub
        Public Sub New(container As IContainer)
            MyBase.New(container)
        End Sub
        Public Property ServerDescriptor As New OpcLabs.EasyOpc.ServerDescriptor()
        Public Property NodeDescriptor As New OpcLabs.EasyOpc.DataAccess.DANodeDescriptor()
        Public Property PropertyElement As OpcLabs.EasyOpc.DataAccess.DAPropertyElement
        Protected Overrides ReadOnly Property Caption As String = "OPC item properties"
        ''' <summary>
        ''' The list is always the fixed EasyDAClient.PropertyNames, whatever ServerDescriptor and
        ''' NodeDescriptor hold, unlike the library's dialog, which lists the properties that the
        ''' server reports for the given item.
        ''' </summary>
        Protected Overrides Function Choices() As List(Of String)
            Return OpcLabs.EasyOpc.DataAccess.EasyDAClient.PropertyNames.Select(Function(p) p.Key & " " & p.Value).ToList()
        End Function
        Protected Overrides Sub Chosen(text As String)
            Dim id = CLng(text.Split(" "c)(0))
            PropertyElement = New OpcLabs.EasyOpc.DataAccess.DAPropertyElement With {.PropertyId = New OpcLabs.EasyOpc.DataAccess.DAPropertyId(id), .Description = OpcLabs.EasyOpc.DataAccess.EasyDAClient.PropertyNames(id)}
        End Sub
    End Class
End Namespace

Namespace OpcLabs.EasyOpc.UA.Forms.Browsing
    ''' <summary>Picks an OPC UA endpoint URL of the simulated server file.</summary>
    Public Class UAHostAndEndpointDialog
        Inherits SimulatedDialog
        Public Sub New()
        End Sub
        Public Sub New(container As IContainer)
            MyBase.New(container)
        End Sub
        Public Property EndpointDescriptor As New OpcLabs.EasyOpc.UA.UAEndpointDescriptor()
        Protected Overrides ReadOnly Property Caption As String = "OPC UA endpoint"
        Protected Overrides Function Choices() As List(Of String)
            Return SimulatedServer.ServerNames(True)
        End Function
        Protected Overrides Sub Chosen(text As String)
            EndpointDescriptor = New OpcLabs.EasyOpc.UA.UAEndpointDescriptor(text)
        End Sub
    End Class

    ''' <summary>Picks a node of EndpointDescriptor's server; the choice is in NodeDescriptor and NodeElement.</summary>
    Public Class UABrowseDialog
        Inherits SimulatedDialog
        Public Sub New()
        End Sub
        Public Sub New(container As IContainer)
            MyBase.New(container)
        End Sub
        Public Property EndpointDescriptor As New OpcLabs.EasyOpc.UA.UAEndpointDescriptor()
        Public Property NodeDescriptor As New OpcLabs.EasyOpc.UA.UANodeDescriptor()
        Public Property NodeElement As OpcLabs.EasyOpc.UA.UANodeElement
        Protected Overrides ReadOnly Property Caption As String = "OPC UA nodes"
        Protected Overrides Function Choices() As List(Of String)
            Return SimulatedServer.ItemNames(EndpointDescriptor?.EndpointUrlString, True)
        End Function
        Protected Overrides Sub Chosen(text As String)
            NodeDescriptor = New OpcLabs.EasyOpc.UA.UANodeDescriptor(text)
            NodeElement = New OpcLabs.EasyOpc.UA.UANodeElement With {.NodeId = New OpcLabs.EasyOpc.UA.UANodeId(text), .DisplayName = text}
        End Sub
    End Class

    ''' <summary>Picks a data node of EndpointDescriptor's server (same list as UABrowseDialog).</summary>
    Public Class UADataDialog
        Inherits UABrowseDialog
        Public Sub New()
        End Sub
        Public Sub New(container As IContainer)
            MyBase.New(container)
        End Sub
        Protected Overrides ReadOnly Property Caption As String = "OPC UA data"
    End Class
End Namespace
