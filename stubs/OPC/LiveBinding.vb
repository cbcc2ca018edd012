' Stand-in for the live binding of the OPC client library (OpcLabs.BaseLib.LiveBinding,
' OpcLabs.EasyOpc.DataAccess.LiveBinding, OpcLabs.EasyOpc.UA.LiveBinding and the descriptors they
' hold). A BindingExtender goes online on its OnlineEventSource (the form's Shown) and then writes
' each bound item's value as text into its target (a TextBox's Text) at the update rate, on the UI
' thread, "" when the item can't be read; it goes offline on its OfflineEventSource (FormClosing).
' The values come from the simulated server (SimulatedServer.vb).
Imports System.Reflection
Imports OpcLabs.BaseLib.Simulation

Namespace OpcLabs.BaseLib.Browsing
    Public Class BrowsePath
        Public Sub New(ParamArray elements As String())
            Me.Elements = If(elements, New String() {})
        End Sub
        Public ReadOnly Property Elements As String()
        Public Overrides Function ToString() As String
            Return String.Join("/", Elements)
        End Function
    End Class
End Namespace

Namespace OpcLabs.BaseLib.LiveBinding

    Public Interface IAbstractBinding
        ''' <summary>Reads the item once: True and its text, or False when it can't be read.</summary>
        Function ReadText(ByRef text As String) As Boolean
        ReadOnly Property UpdateRate As Integer
        ReadOnly Property ValueTarget As ValueTarget
    End Interface

    ''' <summary>Where a binding puts the value: a member (property) of a component.</summary>
    Public Class ValueTarget
        Public Property TargetComponent As Object
        Public Property TargetMember As String = ""
    End Class

    ''' <summary>A component event (SourceComponent + SourceMember, e.g. the form and "Shown") that switches the extender.</summary>
    Public Class ComponentEventSource
        Private _component As Object, _member As String
        Private _hookedOn As Object, _event As EventInfo, _delegate As [Delegate]
        Private ReadOnly _action As Action
        Friend Sub New(action As Action)
            _action = action
        End Sub
        Public Property SourceComponent As Object
            Get
                Return _component
            End Get
            Set(value As Object)
                _component = value : Rehook()
            End Set
        End Property
        Public Property SourceMember As String
            Get
                Return _member
            End Get
            Set(value As String)
                _member = value : Rehook()
            End Set
        End Property
        Private Sub Rehook()
            Unhook()
            If _component Is Nothing OrElse String.IsNullOrEmpty(_member) Then Return
            Dim ev = _component.GetType().GetEvent(_member)
            If ev Is Nothing Then Return
            Dim mi = GetType(ComponentEventSource).GetMethod("OnEvent", BindingFlags.NonPublic Or BindingFlags.Instance)
            _delegate = [Delegate].CreateDelegate(ev.EventHandlerType, Me, mi)
            ev.AddEventHandler(_component, _delegate)
            _hookedOn = _component : _event = ev
        End Sub
        Friend Sub Unhook()
            If _event IsNot Nothing Then _event.RemoveEventHandler(_hookedOn, _delegate)
            _event = Nothing : _hookedOn = Nothing : _delegate = Nothing
        End Sub
        Private Sub OnEvent(sender As Object, e As EventArgs)
            _action()
        End Sub
    End Class

    Public Class BindingBag
        Public Sub New(ParamArray bindings As IAbstractBinding())
            Me.Bindings = New List(Of IAbstractBinding)(If(bindings, New IAbstractBinding() {}))
        End Sub
        Public ReadOnly Property Bindings As List(Of IAbstractBinding)
    End Class

    Public Class BindingExtender
        Inherits Component
        Implements ISupportInitialize

        Private ReadOnly _bags As New List(Of KeyValuePair(Of Control, BindingBag))
        Private _timer As Timer

        Public Sub New()
            OnlineEventSource = New ComponentEventSource(AddressOf Online)
            OfflineEventSource = New ComponentEventSource(AddressOf Offline)
        End Sub
        Public Sub New(container As IContainer)
            Me.New()
            If container IsNot Nothing Then container.Add(Me)
        End Sub

        Public ReadOnly Property OnlineEventSource As ComponentEventSource
        Public ReadOnly Property OfflineEventSource As ComponentEventSource
        Public ReadOnly Property IsOnline As Boolean
            Get
                Return _timer IsNot Nothing
            End Get
        End Property

        Public Sub SetBindingBag(control As Control, bag As BindingBag)
            _bags.RemoveAll(Function(p) p.Key Is control)
            If bag IsNot Nothing Then _bags.Add(New KeyValuePair(Of Control, BindingBag)(control, bag))
        End Sub

        ''' <summary>Writes every value at once, then again at the smallest update rate of the bindings.</summary>
        Public Sub Online()
            If _timer IsNot Nothing Then Return
            ' All bindings share one WinForms timer at the smallest positive rate, with 50 ms as
            ' the floor and 1000 ms when no rate is positive, so every item is read again on each
            ' tick whatever its own rate; the library instead subscribes each item at its own
            ' rate.
            Dim rates = _bags.SelectMany(Function(p) p.Value.Bindings).Select(Function(b) b.UpdateRate).Where(Function(r) r > 0).ToList()
            _timer = New Timer With {.Interval = Math.Max(50, If(rates.Count > 0, rates.Min(), 1000))}
            AddHandler _timer.Tick, Sub() UpdateAll()
            UpdateAll()
            _timer.Start()
        End Sub

        Public Sub Offline()
            If _timer Is Nothing Then Return
            _timer.Stop() : _timer.Dispose() : _timer = Nothing
        End Sub

        Private Sub UpdateAll()
            For Each pair In _bags.ToList()
                For Each b In pair.Value.Bindings
                    Dim text As String = ""
                    If Not b.ReadText(text) Then text = ""
                    Dim target = If(b.ValueTarget.TargetComponent, pair.Key)
                    Dim member = If(String.IsNullOrEmpty(b.ValueTarget.TargetMember), "Text", b.ValueTarget.TargetMember)
                    WriteTarget(target, member, text)
                Next
            Next
        End Sub

        Private Shared Sub WriteTarget(target As Object, member As String, text As String)
            Dim ctl = TryCast(target, Control)
            If ctl IsNot Nothing AndAlso ctl.IsDisposed Then Return
            If ctl IsNot Nothing AndAlso ctl.InvokeRequired Then
                ctl.BeginInvoke(New Action(Sub() WriteTarget(target, member, text)))
                Return
            End If
            Dim prop = target.GetType().GetProperty(member)
            If prop Is Nothing OrElse Not prop.CanWrite Then Return
            Dim value As Object = text
            If prop.PropertyType IsNot GetType(String) AndAlso prop.PropertyType IsNot GetType(Object) Then
                Try
                    value = Convert.ChangeType(text, prop.PropertyType)
                Catch
                    Return
                End Try
            End If
            If Not Equals(prop.GetValue(target), value) Then prop.SetValue(target, value)
        End Sub

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub
        Public Sub EndInit() Implements ISupportInitialize.EndInit
        End Sub

        Protected Overrides Sub Dispose(disposing As Boolean)
            If disposing Then
                Offline()
                OnlineEventSource.Unhook() : OfflineEventSource.Unhook()
            End If
            MyBase.Dispose(disposing)
        End Sub
    End Class

    Public MustInherit Class AbstractBinder
        Inherits Component
        Implements ISupportInitialize
        Public Sub New()
        End Sub
        Public Sub New(container As IContainer)
            If container IsNot Nothing Then container.Add(Me)
        End Sub
        Public Property BindingExtender As BindingExtender
        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub
        Public Sub EndInit() Implements ISupportInitialize.EndInit
        End Sub
    End Class

    Public MustInherit Class AbstractBinding
        Inherits Component
        Implements IAbstractBinding
        Public Sub New()
        End Sub
        Public Sub New(container As IContainer)
            If container IsNot Nothing Then container.Add(Me)
        End Sub
        Public ReadOnly Property ValueTarget As New ValueTarget() Implements IAbstractBinding.ValueTarget
        Public MustOverride ReadOnly Property UpdateRate As Integer Implements IAbstractBinding.UpdateRate
        Public MustOverride Function ReadText(ByRef text As String) As Boolean Implements IAbstractBinding.ReadText
    End Class

End Namespace

Namespace OpcLabs.EasyOpc
    ''' <summary>An OPC DA server: its ProgID (ServerClass) on a machine.</summary>
    Public Class ServerDescriptor
        Public Sub New()
        End Sub
        Public Sub New(serverClass As String)
            Me.ServerClass = serverClass
        End Sub
        Public Sub New(machineName As String, serverClass As String)
            Me.MachineName = machineName : Me.ServerClass = serverClass
        End Sub
        Public Property MachineName As String = ""
        Public Property ServerClass As String = ""
        Public Shared Widening Operator CType(serverClass As String) As ServerDescriptor
            Return New ServerDescriptor(serverClass)
        End Operator
        Public Overrides Function ToString() As String
            Return ServerClass
        End Function
    End Class
End Namespace

Namespace OpcLabs.EasyOpc.DataAccess
    Public Class DAGroupParameters
        Public Property RequestedUpdateRate As Integer = 1000
    End Class
    Public Class DAItemDescriptor
        Public Sub New()
        End Sub
        Public Sub New(itemId As String)
            Me.ItemId = itemId
        End Sub
        Public Property ItemId As String = ""
        Public Property BrowsePath As OpcLabs.BaseLib.Browsing.BrowsePath
        Public Shared Widening Operator CType(itemId As String) As DAItemDescriptor
            Return New DAItemDescriptor(itemId)
        End Operator
        ''' <summary>The ItemId, else the last element of the browse path.</summary>
        Friend Function Key() As String
            If Not String.IsNullOrEmpty(ItemId) Then Return ItemId
            If BrowsePath IsNot Nothing AndAlso BrowsePath.Elements.Length > 0 Then Return BrowsePath.Elements.Last()
            Return ""
        End Function
        Public Overrides Function ToString() As String
            Return ItemId
        End Function
    End Class
End Namespace

Namespace OpcLabs.EasyOpc.DataAccess.LiveBinding
    Public Class DABinder
        Inherits OpcLabs.BaseLib.LiveBinding.AbstractBinder
        Public Sub New()
        End Sub
        Public Sub New(container As IContainer)
            MyBase.New(container)
        End Sub
    End Class

    Public Class DAItemBinding
        Inherits OpcLabs.BaseLib.LiveBinding.AbstractBinding
        Public Sub New()
        End Sub
        Public Sub New(container As IContainer)
            MyBase.New(container)
        End Sub
        Public ReadOnly Property GroupParameters As New DAGroupParameters()
        Public ReadOnly Property ItemDescriptor As New DAItemDescriptor()
        Public ReadOnly Property ServerDescriptor As New OpcLabs.EasyOpc.ServerDescriptor()
        Public Overrides ReadOnly Property UpdateRate As Integer
            Get
                Return GroupParameters.RequestedUpdateRate
            End Get
        End Property
        Public Overrides Function ReadText(ByRef text As String) As Boolean
            ' ServerDescriptor.MachineName is not passed on, so the item is looked up only by
            ' ProgID in the simulated file, where the library connects to the server on the named
            ' machine.
            Return SimulatedServer.TryRead(ServerDescriptor.ServerClass, ItemDescriptor.Key(), text)
        End Function
    End Class
End Namespace

Namespace OpcLabs.EasyOpc.UA
    Public Class UANodeId
        Public Sub New()
        End Sub
        Public Sub New(expandedText As String)
            Me.ExpandedText = expandedText
        End Sub
        Public Property ExpandedText As String = ""
        Public Shared Widening Operator CType(expandedText As String) As UANodeId
            Return New UANodeId(expandedText)
        End Operator
        Public Overrides Function ToString() As String
            Return ExpandedText
        End Function
    End Class
    Public Class UANodeDescriptor
        Public Sub New()
        End Sub
        Public Sub New(nodeId As String)
            Me.NodeId = New UANodeId(nodeId)
        End Sub
        Public Property NodeId As UANodeId = New UANodeId()
        Public Shared Widening Operator CType(nodeId As String) As UANodeDescriptor
            Return New UANodeDescriptor(nodeId)
        End Operator
        Public Overrides Function ToString() As String
            Return If(NodeId Is Nothing, "", NodeId.ToString())
        End Function
    End Class
    Public Class UAEndpointDescriptor
        Public Sub New()
        End Sub
        Public Sub New(url As String)
            EndpointUrlString = url
        End Sub
        Public Property EndpointUrlString As String = ""
        Public Property UrlString As String
            Get
                Return EndpointUrlString
            End Get
            Set(value As String)
                EndpointUrlString = value
            End Set
        End Property
        Public Shared Widening Operator CType(url As String) As UAEndpointDescriptor
            Return New UAEndpointDescriptor(url)
        End Operator
        Public Overrides Function ToString() As String
            Return EndpointUrlString
        End Function
    End Class
    Public Class UAMonitoringParameters
        Public Property SamplingInterval As Integer = 1000
    End Class
End Namespace

Namespace OpcLabs.EasyOpc.UA.LiveBinding
    Public Class UABinder
        Inherits OpcLabs.BaseLib.LiveBinding.AbstractBinder
        Public Sub New()
        End Sub
        Public Sub New(container As IContainer)
            MyBase.New(container)
        End Sub
    End Class

    Public MustInherit Class UABinding
        Inherits OpcLabs.BaseLib.LiveBinding.AbstractBinding
        Public Sub New()
        End Sub
        Public Sub New(container As IContainer)
            MyBase.New(container)
        End Sub
        Public Property EndpointDescriptor As New OpcLabs.EasyOpc.UA.UAEndpointDescriptor()
    End Class

    Public Class UADataBinding
        Inherits UABinding
        Public Sub New()
        End Sub
        Public Sub New(container As IContainer)
            MyBase.New(container)
        End Sub
        Public ReadOnly Property MonitoringParameters As New OpcLabs.EasyOpc.UA.UAMonitoringParameters()
        Public Property NodeDescriptor As New OpcLabs.EasyOpc.UA.UANodeDescriptor()
        Public Overrides ReadOnly Property UpdateRate As Integer
            Get
                Return MonitoringParameters.SamplingInterval
            End Get
        End Property
        Public Overrides Function ReadText(ByRef text As String) As Boolean
            Return SimulatedServer.TryRead(EndpointDescriptor.EndpointUrlString, If(NodeDescriptor?.NodeId?.ExpandedText, ""), text)
        End Function
    End Class
End Namespace
