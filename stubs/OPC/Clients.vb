' Stand-in for the client objects of the OPC client library (OpcLabs.EasyOpc.DataAccess.EasyDAClient
' with its one-shot reads, OpcLabs.EasyOpc.UA.EasyUAClientConfiguration, OpcException and the value,
' quality and property types). Reads go to the simulated server (SimulatedServer.vb).
Imports OpcLabs.BaseLib.Simulation
Imports OpcLabs.EasyOpc.OperationModel

Namespace OpcLabs.EasyOpc.OperationModel
    Public Class OpcException
        Inherits Exception
        Public Sub New(message As String)
            MyBase.New(message)
        End Sub
    End Class
End Namespace

Namespace OpcLabs.EasyOpc.DataAccess

    Public Class DAQuality
        Public Sub New(numericalValue As Integer)
            Me.NumericalValue = numericalValue
        End Sub
        Public ReadOnly Property NumericalValue As Integer
        Public ReadOnly Property IsGood As Boolean
            Get
                Return (NumericalValue And &HC0) = &HC0
            End Get
        End Property
        Public Overrides Function ToString() As String
            Return If(IsGood, "GoodNonspecific", "BadNonspecific") & " (" & NumericalValue & ")"
        End Function
    End Class

    ''' <summary>Value, timestamp and quality of one read.</summary>
    Public Class DAVtq
        Public Sub New(value As Object, timestamp As DateTime, quality As DAQuality)
            Me.Value = value : Me.Timestamp = timestamp : Me.Quality = quality
        End Sub
        Public ReadOnly Property Value As Object
        ''' <summary>UTC.</summary>
        Public ReadOnly Property Timestamp As DateTime
        Public ReadOnly Property TimestampLocal As DateTime
            Get
                Return Timestamp.ToLocalTime()
            End Get
        End Property
        Public ReadOnly Property Quality As DAQuality
        Public ReadOnly Property HasValue As Boolean
            Get
                Return Value IsNot Nothing
            End Get
        End Property
        Public Overrides Function ToString() As String
            Return Convert.ToString(Value) & " {" & TimestampLocal.ToString() & "} " & Quality.ToString()
        End Function
    End Class

    ''' <summary>A DA item property id: 1 data type, 2 value, 3 quality, 4 timestamp, 5 access rights, 101 description.</summary>
    Public Class DAPropertyId
        Public Sub New(numericalValue As Long)
            Me.NumericalValue = numericalValue
        End Sub
        Public ReadOnly Property NumericalValue As Long
        Public Shared Widening Operator CType(numericalValue As Long) As DAPropertyId
            Return New DAPropertyId(numericalValue)
        End Operator
        Public Overrides Function ToString() As String
            Return NumericalValue.ToString()
        End Function
    End Class

    Public Class EasyDAClient
        Inherits Component
        Public Sub New()
        End Sub
        Public Sub New(container As IContainer)
            If container IsNot Nothing Then container.Add(Me)
        End Sub

        ''' <summary>One read of an item; throws OpcException when the server or the item is unknown.</summary>
        Public Function ReadItem(machineName As String, serverClass As String, itemId As String) As DAVtq
            Dim text As String = Nothing
            ' machineName is ignored and no server is contacted: the value comes from
            ' SimulatedServer as text, whereas the real client reads a typed value from the server
            ' on the named machine.
            If Not SimulatedServer.TryRead(serverClass, itemId, text) Then
                Throw New OpcException("OPC server '" & serverClass & "' does not know the item '" & itemId & "' (simulated server file " & SimulatedServer.FilePath & ").")
            End If
            ' Quality is always 192 (good) and the timestamp is the moment of the call, not what a
            ' server reports.
            Return New DAVtq(text, DateTime.UtcNow, New DAQuality(192))
        End Function
        Public Function ReadItem(serverClass As String, itemId As String) As DAVtq
            Return ReadItem("", serverClass, itemId)
        End Function

        ''' <summary>A property of an item (see DAPropertyId); throws OpcException for an unknown item or property.</summary>
        Public Function GetPropertyValue(machineName As String, serverClass As String, itemId As String, propertyId As DAPropertyId) As Object
            Dim vtq = ReadItem(machineName, serverClass, itemId)
            Select Case propertyId.NumericalValue
                Case 1 : Return If(IsNumeric(vtq.Value), "VT_R8", "VT_BSTR")
                Case 2 : Return vtq.Value
                Case 3 : Return vtq.Quality.NumericalValue
                Case 4 : Return vtq.TimestampLocal
                Case 5 : Return "read"
                Case 101 : Return itemId
                Case Else : Throw New OpcException("The item '" & itemId & "' has no property " & propertyId.NumericalValue & ".")
            End Select
        End Function
        Public Function GetPropertyValue(machineName As String, serverClass As String, itemId As String, propertyId As Long) As Object
            Return GetPropertyValue(machineName, serverClass, itemId, New DAPropertyId(propertyId))
        End Function

        Friend Shared ReadOnly PropertyNames As New Dictionary(Of Long, String) From {
            {1, "Item Canonical DataType"}, {2, "Item Value"}, {3, "Item Quality"}, {4, "Item Timestamp"}, {5, "Item Access Rights"}, {101, "Item Description"}}
    End Class

    Public Class DANodeElement
        Public Property ItemId As String = ""
        Public Property Name As String = ""
        Public Property HasChildren As Boolean
        Public Overrides Function ToString() As String
            Return ItemId
        End Function
    End Class
    Public Class DANodeDescriptor
        Public Sub New()
        End Sub
        Public Sub New(itemId As String)
            Me.ItemId = itemId
        End Sub
        Public Property ItemId As String = ""
        Public Shared Widening Operator CType(itemId As String) As DANodeDescriptor
            Return New DANodeDescriptor(itemId)
        End Operator
        Public Overrides Function ToString() As String
            Return ItemId
        End Function
    End Class
    Public Class DAPropertyElement
        Public Property PropertyId As DAPropertyId
        Public Property Description As String = ""
        Public Overrides Function ToString() As String
            Return PropertyId.ToString() & " " & Description
        End Function
    End Class
End Namespace

Namespace OpcLabs.EasyOpc
    Public Class ServerElement
        Public Property ServerClass As String = ""
        Public Property ProgId As String = ""
        Public Property Description As String = ""
        Public Overrides Function ToString() As String
            Return ServerClass
        End Function
    End Class
End Namespace

Namespace OpcLabs.EasyOpc.UA
    ''' <summary>
    ''' Empty apart from container registration; the real configuration component carries client
    ''' settings that this stub does not have.
    ''' </summary>
    Public Class EasyUAClientConfiguration
        Inherits Component
        Public Sub New()
        End Sub
        Public Sub New(container As IContainer)
            If container IsNot Nothing Then container.Add(Me)
        End Sub
    End Class
    Public Class UANodeElement
        Public Property NodeId As UANodeId = New UANodeId()
        Public Property DisplayName As String = ""
        Public Overrides Function ToString() As String
            Return NodeId.ToString()
        End Function
    End Class
End Namespace
