' Shows one text box per configured OPC DA item, each filled live by an OPC Labs binding, and on a
' timer gathers their texts into one semicolon-joined record on frmMain. The item count, server
' and item names and the update rate come from frmMain. Bindings go online when the form is shown
' and offline when it is closing. Each timer pass lists empty items as errors and passes complete
' records to frmMain.SubOPCSpeichern. Closing the form disposes the bindings and resets frmMain's
' display.
Imports OpcLabs.EasyOpc.DataAccess
Imports OpcLabs.EasyOpc.DataAccess.LiveBinding
Imports OpcLabs.BaseLib.LiveBinding

Public Class frmQuickOPCDA
    ''' <summary>
    ''' Read once when the form is created; an upper bound of ITEMMAX - 1 on the arrays below gives
    ''' exactly ITEMMAX slots.
    ''' </summary>
    Public ITEMMAX As Integer = frmMain.OPCAnzahl
    Public txtItemName(ITEMMAX - 1) As String
    Public txtValue(ITEMMAX - 1) As TextBox
    Private LVOPCServer As String
    Private LVOPCItem As String
    Public OPCUpdateRate2 As Integer = frmMain.OPCUpdateRate

    Public Function AnzahlZeichenInString(ByVal Zeichen As String, ByVal strText As String) As Long
        'Funktion zum Ermitteln der Anzahl der vorkommenden Zeichen in Strings
        If strText = "" Or Zeichen = "" Then
        Else
            ' Split returns one more piece than there are separators, so UBound equals the count:
            ' "1;x;2" split on ";" gives 3 pieces, UBound 2. If either argument is empty, the
            ' function variable keeps its default of 0.
            AnzahlZeichenInString = UBound(Split(strText, Zeichen))
        End If

        Return (AnzahlZeichenInString)
    End Function

    Private Sub frmQuickOPCDA_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        Dim i As Integer
        For i = 0 To ITEMMAX - 1
            Dim LVOPCServer As String = frmMain.OPCServerArrL(i)
            Dim LVOPCItem As String = frmMain.OPCItemArrL(i)

            ' Each pass creates new components and overwrites these fields, so after the loop they
            ' refer only to the last item's objects. The earlier ones stay registered with
            ' Me.components.
            Me.DaBinder1 = New OpcLabs.EasyOpc.DataAccess.LiveBinding.DABinder(Me.components)
            Me.BindingExtender1 = New OpcLabs.BaseLib.LiveBinding.BindingExtender(Me.components)
            txtValue(i) = New System.Windows.Forms.TextBox()
            Me.DaItemBinding1 = New OpcLabs.EasyOpc.DataAccess.LiveBinding.DAItemBinding(Me.components)
            CType(Me.DaBinder1, System.ComponentModel.ISupportInitialize).BeginInit()
            CType(Me.BindingExtender1, System.ComponentModel.ISupportInitialize).BeginInit()
            Me.SuspendLayout()
            '
            'DaBinder1
            '
            Me.DaBinder1.BindingExtender = Me.BindingExtender1
            '
            'BindingExtender1
            '
            Me.BindingExtender1.OfflineEventSource.SourceComponent = Me
            ' Values start arriving only after the form is displayed and stop when it begins
            ' closing.
            Me.BindingExtender1.OfflineEventSource.SourceMember = "FormClosing"
            Me.BindingExtender1.OnlineEventSource.SourceComponent = Me
            Me.BindingExtender1.OnlineEventSource.SourceMember = "Shown"
            '
            'txtValue(i)
            '
            Me.BindingExtender1.SetBindingBag(txtValue(i), New OpcLabs.BaseLib.LiveBinding.BindingBag(New OpcLabs.BaseLib.LiveBinding.IAbstractBinding() {Me.DaItemBinding1}))
            ' Boxes are stacked 24 pixels apart from the top, so item 2 sits at y = 48.
            txtValue(i).Location = New System.Drawing.Point(131, 24 * i)
            txtValue(i).Size = New System.Drawing.Size(207, 20)
            txtValue(i).TabIndex = i
            txtValue(i).Name = "tx" & i
            '
            'DaItemBinding1
            '
            Me.DaItemBinding1.GroupParameters.RequestedUpdateRate = OPCUpdateRate2
            Me.DaItemBinding1.ItemDescriptor.BrowsePath = New OpcLabs.BaseLib.Browsing.BrowsePath(New String() {LVOPCItem})
            Me.DaItemBinding1.ItemDescriptor.ItemId = LVOPCItem
            Me.DaItemBinding1.ServerDescriptor.ServerClass = LVOPCServer
            ' The item's value is written into this box's Text, which TimerDA_Tick reads back.
            Me.DaItemBinding1.ValueTarget.TargetComponent = txtValue(i)
            Me.DaItemBinding1.ValueTarget.TargetMember = "Text"
            '
            'Form1
            '
            Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
            Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
            Me.ClientSize = New System.Drawing.Size(494, 389)
            txtItemName(i) = txtValue(i).Name
            Me.Controls.Add(txtValue(i))
            CType(Me.DaBinder1, System.ComponentModel.ISupportInitialize).EndInit()
            CType(Me.BindingExtender1, System.ComponentModel.ISupportInitialize).EndInit()
            Me.ResumeLayout(False)
            Me.PerformLayout()

        Next i

        ' While this form runs, frmMain's start button reads "Stop"; FormClosed sets it back to
        ' "Start".
        frmMain.btStartQuickOPC.Text = "Stop"
        ' The tick period equals the requested OPC update rate, so roughly one record is built per
        ' update period.
        Me.TimerDA.Interval = OPCUpdateRate2
        Me.TimerDA.Start()
    End Sub

    Private Sub frmQuickOPCDA_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        ' Errors during disposal are swallowed; the Finally block still resets frmMain and
        ' disposes the form.
        Try
            Me.TimerDA.Stop()
            Me.DaBinder1.Dispose()
            Me.BindingExtender1.Dispose()
            Me.DaItemBinding1.Dispose()
            ' This also releases the per-item binders from earlier loop passes, which the fields
            ' no longer reference.
            Me.components.Dispose()
            Me.DaBinder1 = Nothing
            Me.BindingExtender1 = Nothing
            Me.DaItemBinding1 = Nothing
            Me.components = Nothing

        Catch ex As Exception

        Finally
            frmMain.txtValue.Clear()
            frmMain.txtAusgabeWert.Clear()
            frmMain.txtErfassteItem.Clear()
            frmMain.btStartQuickOPC.Text = "Start"
            Me.Dispose()
        End Try

    End Sub

    Private Sub TimerDA_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TimerDA.Tick
        Dim ServerName As String = frmMain.txtServerName.Text
        Dim ItemName As String = frmMain.txtItemName.Text
        Dim iVorkommen As Integer
        ' The timer is stopped during the pass, so a slow pass, including SubOPCSpeichern, cannot
        ' overlap the next tick. It is restarted at the end.
        TimerDA.Stop()
        ' The error list is rebuilt on each tick, so it shows only the items that are empty in
        ' this pass, numbered from 1.
        frmMain.cbOPCFehler.Items.Clear()
        Dim i As Integer
        Dim ityp_OPCServerArr As String
        Dim ityp_OPCItemArr As String
        Dim txtWert As String
        Dim txtDate As String

        For i = 0 To ITEMMAX - 1

            ityp_OPCServerArr = frmMain.OPCServerArrL(i)
            ityp_OPCItemArr = frmMain.OPCItemArrL(i)
            txtWert = txtValue(i).Text

            If txtWert = "" Then
                If Not frmMain.cbOPCFehler.Items.Contains(i + 1 & ")  Server: " & ityp_OPCServerArr & "        Item: " & ityp_OPCItemArr) Then
                    frmMain.cbOPCFehler.Items.Add(i + 1 & ")  Server: " & ityp_OPCServerArr & "        Item: " & ityp_OPCItemArr)
                    If frmMain.cbOPCFehler.Text = "" Then
                        frmMain.cbOPCFehler.SelectedIndex = 0
                    End If
                End If
            End If

            Dim dtDate As Date = Now()
            txtDate = dtDate.ToString


            ' The first item starts a new record and discards the previous tick's text; every
            ' later item appends ";" plus its value.
            If i = 0 Then
                If Not IsNumeric(txtWert) Then
                    frmMain.OPCAktuWert = txtWert
                Else
                    frmMain.OPCAktuWert = txtWert
                End If
            Else
                If Not IsNumeric(txtWert) Then
                    ' A non-numeric value longer than 200 characters is cut to its first 200
                    ' before it is appended.
                    If txtWert.Length > 200 Then
                        txtWert = Microsoft.VisualBasic.Left(txtWert, 200)
                    End If
                    frmMain.OPCAktuWert = frmMain.OPCAktuWert & ";" & txtWert

                Else
                    frmMain.OPCAktuWert = frmMain.OPCAktuWert & ";" & txtWert
                End If
            End If

            ' The item currently named in frmMain's server and item boxes also has its value
            ' stored in OPCAktuRohWert.
            If ityp_OPCServerArr = ServerName And ityp_OPCItemArr = ItemName Then
                frmMain.OPCAktuRohWert = txtWert
            Else
                frmMain.txtValue.Text = ""
            End If

            ' After the last item, the record must hold exactly ITEMMAX - 1 semicolons. With 3
            ' items, "1;x;2" has 2 and is saved. A value that itself contains a semicolon, such as
            ' "a;b", raises the count to 3, so the record and txtErfassteItem are cleared instead.
            If i = ITEMMAX - 1 Then
                iVorkommen = AnzahlZeichenInString(";", frmMain.OPCAktuWert)
                If iVorkommen <> ITEMMAX - 1 Then
                    frmMain.OPCAktuWert = ""
                    frmMain.txtErfassteItem.Text = ""
                Else
                    frmMain.SubOPCSpeichern()
                End If
            End If
        Next
        i = 0
        TimerDA.Start()
    End Sub
End Class
