' Creates one text box per configured OPC UA point and binds it to its endpoint and node so the
' box text follows the server value, then polls those boxes on a timer. Each tick joins the box
' texts with ";" into frmMain.OPCAktuWert, lists empty points in frmMain.cbOPCFehler, and calls
' frmMain.SubOPCSpeichern when the joined record has the expected separator count. The point
' count, endpoint list, node list and rate are read from frmMain fields when the form is created.
' Closing the form stops the timer and disposes the binding objects.
Imports System.Drawing.Color
Imports System.Drawing.SystemColors
Imports System.Threading
Imports OpcLabs.EasyOpc.UA.OpcUABrowser
Imports OpcLabs.EasyOpc.UA.OpcUADataSource
Imports System.Windows.Forms
Imports Interop.MSScriptControl
Imports ADODB
Imports System.Runtime.InteropServices
Imports System.ComponentModel

Public Class frmQuickOPCUA
    'OPC im Main Quick
    Public ITEMMAX As Integer = frmMain.OPCAnzahl
    ''' <summary>
    ''' Both arrays have upper bound ITEMMAX - 1, so they hold ITEMMAX entries, and index i matches
    ''' index i of frmMain.OPCServerArrL and OPCItemArrL.
    ''' </summary>
    Public txtItemName(ITEMMAX - 1) As String
    Public txtValue(ITEMMAX - 1) As TextBox

    Dim LVOPCServer As String
    Dim LVOPCItem As String

    ''' <summary>
    ''' Used both as the UA sampling interval and as the polling timer interval, so boxes are read
    ''' about as often as they are sampled.
    ''' </summary>
    Public OPCUpdateRate2 As Integer = frmMain.OPCUpdateRate 'in ms rate update neu daten 2000 = 2 sec

    Public Function AnzahlZeichenInString(ByVal Zeichen As String, ByVal strText As String) As Long

        'Gibt die Anzahl eines Zeichens (Zeichen) in strText zurück

        If strText = "" Or Zeichen = "" Then Exit Function
        ' Split yields one more part than there are separators, so UBound gives the separator
        ' count; "a;b;c" splits into 3 parts and returns 2. Empty input leaves the default 0.
        AnzahlZeichenInString = UBound(Split(strText, Zeichen))

    End Function

    Private Sub frmQuickOPCUA_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        ' The timer is stopped before disposal so no tick reads text boxes of a form being torn
        ' down; any exception during disposal is ignored.
        Try
            'Alle OPC Funktionen anhalten
            TimerUA.Stop()

            UaBinder1.Dispose()
            BindingExtender1.Dispose()
            UaDataBinding1.Dispose()
            components.Dispose()

            UaBinder1 = Nothing
            BindingExtender1 = Nothing
            UaDataBinding1 = Nothing
            components = Nothing

            Me.Dispose()

        Catch ex As Exception

        End Try
    End Sub

    Private Sub frmQuickOPCUA_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ' Each pass adds a new binder set to the designer's container, so after the loop the fields
        ' hold only the last point's objects.
        For intI As Integer = 0 To ITEMMAX - 1

            LVOPCServer = frmMain.OPCServerArrL(intI)
            LVOPCItem = frmMain.OPCItemArrL(intI)

            'OPC Stuff
            Me.txtValue(intI) = New System.Windows.Forms.TextBox()
            Me.UaBinder1 = New OpcLabs.EasyOpc.UA.LiveBinding.UABinder(Me.components)
            Me.BindingExtender1 = New OpcLabs.BaseLib.LiveBinding.BindingExtender(Me.components)
            Me.UaDataBinding1 = New OpcLabs.EasyOpc.UA.LiveBinding.UADataBinding(Me.components)
            CType(Me.UaBinder1, System.ComponentModel.ISupportInitialize).BeginInit()
            CType(Me.BindingExtender1, System.ComponentModel.ISupportInitialize).BeginInit()
            Me.SuspendLayout()
            '
            'txtValue
            '
            BindingExtender1.SetBindingBag(Me.txtValue(intI), New OpcLabs.BaseLib.LiveBinding.BindingBag(Me.UaDataBinding1))
            ' Boxes are stacked 24 pixels apart, so point 3 sits at y = 72.
            Me.txtValue(intI).Location = New System.Drawing.Point(131, 24 * intI)
            Me.txtValue(intI).Name = "tx" & intI
            Me.txtValue(intI).Size = New System.Drawing.Size(185, 20)
            Me.txtValue(intI).TabIndex = intI
            '
            'UaBinder1
            '
            CType(Me.UaBinder1, OpcLabs.BaseLib.LiveBinding.AbstractBinder).BindingExtender = Me.BindingExtender1
            '
            'BindingExtender1
            '
            Me.BindingExtender1.OfflineEventSource.SourceComponent = Me
            ' The binding goes offline when the form starts closing and online once it is shown.
            Me.BindingExtender1.OfflineEventSource.SourceMember = "FormClosing"
            Me.BindingExtender1.OnlineEventSource.SourceComponent = Me
            Me.BindingExtender1.OnlineEventSource.SourceMember = "Shown"
            '
            'UaDataBinding1
            '
            Me.UaDataBinding1.MonitoringParameters.SamplingInterval = OPCUpdateRate2
            ' The endpoint URL comes from the server list and the node id string from the item
            ' list for the same index.
            CType(Me.UaDataBinding1, OpcLabs.EasyOpc.UA.LiveBinding.UABinding).EndpointDescriptor.EndpointUrlString = LVOPCServer
            Me.UaDataBinding1.NodeDescriptor.NodeId = New OpcLabs.EasyOpc.UA.UANodeId(LVOPCItem)
            ' The server value is written into the box's Text property, which the tick handler
            ' reads back.
            CType(Me.UaDataBinding1, OpcLabs.BaseLib.LiveBinding.AbstractBinding).ValueTarget.TargetComponent = Me.txtValue(intI)
            CType(Me.UaDataBinding1, OpcLabs.BaseLib.LiveBinding.AbstractBinding).ValueTarget.TargetMember = "Text"
            '
            'frmQuickOPCUA
            '
            Me.ClientSize = New System.Drawing.Size(577, 380)
            Me.Controls.Add(Me.txtValue(intI))
            CType(Me.UaBinder1, System.ComponentModel.ISupportInitialize).EndInit()
            CType(Me.BindingExtender1, System.ComponentModel.ISupportInitialize).EndInit()
            Me.ResumeLayout(False)
            Me.PerformLayout()
        Next

        ' The main form's start button reads "Stop" while this form is running.
        frmMain.btStartQuickOPC.Text = "Stop"

        'HERE ITS importent
        TimerUA.Interval = OPCUpdateRate2
        TimerUA.Start()


    End Sub
    Private Sub TimerUA_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TimerUA.Tick

        'Werte vom Timer auslesen um OPC Messpunkte an zu zeigen

        Dim OPCServerString As String = frmMain.txtServerName.Text
        Dim OPCItemString As String = frmMain.txtItemName.Text

        Dim Messwert As String
        ' Stopped while the points are processed and restarted at the end, so ticks cannot overlap
        ' even if a pass takes longer than the interval.
        TimerUA.Stop()

        Dim i As Integer = 0
        Dim LVOPCServer As String
        Dim LVOPCItem As String

        'Aller OPC Tags durch arbeiten und Messwert rein schreiben in OPCAktuWert
        For i = 0 To ITEMMAX - 1

            LVOPCServer = frmMain.OPCServerArrL(i)
            LVOPCItem = frmMain.OPCItemArrL(i)
            Messwert = txtValue(i).Text

            'Ist der Wert leer, dann bei der Fehlerliste eintragen
            If Messwert = "" Then
                ' The Contains check keeps each failing point listed once; the first entry is
                ' selected only while the combo box shows no text.
                If Not (frmMain.cbOPCFehler.Items.Contains(i + 1 & ")  Server: " & LVOPCServer & "        Item: " & LVOPCItem)) Then
                    frmMain.cbOPCFehler.Items.Add(i + 1 & ")  Server: " & LVOPCServer & "        Item: " & LVOPCItem)
                    If frmMain.cbOPCFehler.Text = "" Then frmMain.cbOPCFehler.SelectedIndex = 0
                End If
            End If

            'Zeit OPC abholen
            Dim dtwOPC As DateTime
            Dim zeitOPC As String
            dtwOPC = Now
            zeitOPC = dtwOPC.ToString

            ' Point 0 overwrites the previous record and later points append with ";". Both
            ' branches match except that non-numeric texts from point 1 onward are cut to 200
            ' characters.
            If i = 0 Then
                If Not IsNumeric(Messwert) Then
                    frmMain.OPCAktuWert = Messwert
                Else
                    frmMain.OPCAktuWert = Messwert
                End If
            Else
                If Not IsNumeric(Messwert) Then
                    If Messwert.Length > 200 Then Messwert = Microsoft.VisualBasic.Left(Messwert, 200)
                    frmMain.OPCAktuWert = frmMain.OPCAktuWert & ";" & Messwert
                Else
                    frmMain.OPCAktuWert = frmMain.OPCAktuWert & ";" & Messwert
                End If
            End If


            'Den Rohwert laden
            If LVOPCServer = OPCServerString And LVOPCItem = OPCItemString Then
                frmMain.OPCAktuRohWert = Messwert
            Else
                frmMain.txtValue.Text = ""
            End If

            'Letzter OPC tag durch und Daten abgeholt dann in DatenBank Speichern
            If i = ITEMMAX - 1 Then
                ' A full record has one separator fewer than there are points; for example, 3
                ' points give "1.5;2;ok" with 2. A value that itself contains ";" changes the
                ' count.
                Dim ImOPCroutineLaufen As Integer = AnzahlZeichenInString(";", frmMain.OPCAktuWert)
                ' With a wrong separator count the record is discarded and the captured-item text
                ' cleared; otherwise the complete record is handed to SubOPCSpeichern.
                If Not ImOPCroutineLaufen = ITEMMAX - 1 Then
                    frmMain.OPCAktuWert = ""
                    frmMain.txtErfassteItem.Text = ""
                Else

                    frmMain.SubOPCSpeichern()
                End If
            End If

        Next

        'Endlose Schleife eröffnen
        i = 0

        ' Restarting here makes the polling continue until the form closes.
        TimerUA.Start()

        Try

        Catch ex As Exception

        End Try

    End Sub

End Class
