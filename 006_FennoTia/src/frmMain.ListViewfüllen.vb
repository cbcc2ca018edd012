' Loads a category-grouped parameter list from tblBt into ListView1 and handles the form events
' that keep it in step with tblOPC. ListViewfüllen checks each item whose DBNr has ExDatenEin "1"
' and fills the parameter combo boxes from the checked items. It also builds the parallel OPC
' lists, runs a one-time type migration and default fill on tblOPC, and restores selections from
' tblOPCSetup. Selection handlers copy the chosen item's columns into the selLV1 fields, and
' ItemCheck writes check changes back to tblOPC unless StartFlag, OpcAktivFlag or
' ListView1SperreFlag intervene. StartFlag must be True while ListViewfüllen checks items, which
' LBBTB_MouseUp sets before reloading, and ListViewfüllen clears it at the end.
Imports System.IO
Imports ADODB
Imports OpcLabs.EasyOpc.UA.OperationModel
Imports OpcLabs.EasyOpc
Imports OpcLabs.EasyOpc.DataAccess.Experimental
Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Columns of each item are fixed for the whole form: text is the parameter, sub-item 1 the
    ''' category, 2 the DBNr, 3 the KatID and 4 the target path. The handlers below read them by
    ''' these indexes, so the order of the SubItems.Add calls must not change.
    ''' </summary>
    Private Sub ListViewfüllen()
        Dim locEinParameter As String = ""
        Dim locBTB_Parameter, locKategorien, locKatID, locDBNr As String
        Dim i As Integer
        Dim locDBNrKatalogEingestellt, locDBNrDatenEingestellt As String
        Dim locOPCServerName, locOPCItem As String
        Dim locZielPfad_OPC As String = ""
        Dim item As System.Windows.Forms.ListViewItem
        SplitContainer1.SplitterDistance = 240
        ' The list is hidden while it is rebuilt and shown again once tblBt has been read.
        ListView1.Visible = False
        Dim locAnzahlProduktKomponenten As Integer
        locAnzahlProduktKomponenten = 0
        ListView1.Items.Clear()
        rsBtAdo = dbOpenRs(Cn, "SELECT * FROM tblBt ORDER BY ParKatSort ASC ", CursorTypeEnum.adOpenDynamic, LockTypeEnum.adLockOptimistic, CursorLocationEnum.adUseClient)
        If (Not rsBtAdo.EOF) Then
            rsBtAdo.MoveFirst()
        End If
        While Not rsBtAdo.EOF
            locKategorien = CType(rsBtAdo.Fields("Kategorien").Value & "", String)
            ' Rows of category "Intern_Data" are never shown, so they are absent from every later
            ' step that walks ListView1.
            If (Not locKategorien = "Intern_Data") Then
                locBTB_Parameter = CType(rsBtAdo.Fields("Parameter").Value & "", String)
                locKategorien = CType(rsBtAdo.Fields("Kategorien").Value & "", String)
                locDBNr = CType(rsBtAdo.Fields("DBNr").Value & "", String)
                locKatID = CType(rsBtAdo.Fields("KatID").Value & "", String)
                ListView1.Groups.Add(locKategorien, locKategorien)
                ListView1.Groups(locKategorien).Items.Add(ListView1.Items.Add(locBTB_Parameter))
                ' Items was cleared and each accepted row appends exactly one item, so this
                ' counter always equals the new item's index, e.g. the third shown row is
                ' Items(2).
                ListView1.Items(locAnzahlProduktKomponenten).SubItems.Add(locKategorien)
                ListView1.Items(locAnzahlProduktKomponenten).SubItems.Add(locDBNr)
                ListView1.Items(locAnzahlProduktKomponenten).SubItems.Add(locKatID)
                ' Sub-item 4 starts empty and is filled with ExDatenZiel only when tblOPC marks
                ' this DBNr as active.
                ListView1.Items(locAnzahlProduktKomponenten).SubItems.Add("")
                locAnzahlProduktKomponenten = locAnzahlProduktKomponenten + 1
            End If
            rsBtAdo.MoveNext()
        End While
        rsBtAdo.Close()
        rsBtAdo = Nothing
        ListView1.Visible = True
        locDBNrDatenEingestellt = ""
        OPCAnzahl = 0
        ' The OPC lists are made anew with their count.
        OPCDBNrArrL.Clear() : OPCServerArrL.Clear() : OPCItemArrL.Clear() : OPCItemArrL2.Clear()
        rsDatenAdo = dbOpenRsTBL(Cn, "tblOPC", CursorTypeEnum.adOpenDynamic, LockTypeEnum.adLockOptimistic, CursorLocationEnum.adUseClient)
        If (Not rsDatenAdo.EOF) Then
            rsDatenAdo.MoveFirst()
        End If
        While Not rsDatenAdo.EOF
            ' The two values keep those of the last row whose ExDatenEin is "1", so a following
            ' row without it repeats the previous match and changes nothing; each active row thus
            ' checks every item with its DBNr.
            If rsDatenAdo.Fields("ExDatenEin").Value & "" = "1" Then
                locDBNrDatenEingestellt = CType(rsDatenAdo.Fields("DBNr").Value & "", String)
                locZielPfad_OPC = CType(rsDatenAdo.Fields("ExDatenZiel").Value & "", String)
            End If

            i = 0
            For Each item In ListView1.Items
                If String.Compare(item.SubItems(2).Text, locDBNrDatenEingestellt) = 0 Then
                    ListView1.Select()
                    ' Setting Checked raises ItemCheck, which returns at once while StartFlag is
                    ' True, so loading does not write back to tblOPC.
                    item.Checked = True
                    item.SubItems(4).Text = locZielPfad_OPC
                End If
                i = i + 1
            Next
            rsDatenAdo.MoveNext()
        End While
        rsDatenAdo.Close()
        rsDatenAdo = Nothing
        CBEinParameter.Items.Clear()
        ' Each combo starts with an empty entry, so index 0 means no parameter chosen, and checked
        ' items follow in list order.
        CBEinParameter.Items.Add("")
        CBEinParameterTB.Items.Clear()
        CBEinParameterTB.Items.Add("")
        cbEinParameterSB.Items.Clear()
        cbEinParameterSB.Items.Add("")

        cbOPCistTrueSB.Items.Clear()
        cbOPCistTrueSB.Items.Add("")
        ' The registry flag is stored per AktuBTB2 section, so the renaming of "opc" types to
        ' "OPC(DA)" runs once for each selected entry, matching any letter case such as "OPC" or
        ' "Opc".
        If Not (GetSetting("DALTETECBtNet", AktuBTB2, "KeinAltOpcInDBVorhanden", "") = "1") Then
            rsDatenAdo3 = dbOpenRsTBL(Cn, "tblOPC", CursorTypeEnum.adOpenDynamic, LockTypeEnum.adLockOptimistic, CursorLocationEnum.adUseClient)
            If (Not rsDatenAdo3.EOF) Then
                rsDatenAdo3.MoveFirst()
            End If
            While Not rsDatenAdo3.EOF
                locDBNrDatenEingestellt = CType(rsDatenAdo3.Fields("EXDatenTyp").Value & "", String)
                If locDBNrDatenEingestellt.ToLower = "opc" Then
                    rsDatenAdo3.Fields("EXDatenTyp").Value = "OPC(DA)"
                    rsDatenAdo3.Update()
                End If
                locDBNrDatenEingestellt = ""
                rsDatenAdo3.MoveNext()
            End While
            SaveSetting("DALTETECBtNet", AktuBTB2, "KeinAltOpcInDBVorhanden", "1")
            rsDatenAdo3.Close()
            rsDatenAdo3 = Nothing
        End If
        ' Only OPC(DA) and OPC(UA) rows can feed the OPC lists; a checked item whose tblOPC row
        ' has another type is shown in the combos but gets no OPC entry.
        rsDatenAdo = dbOpenRs(Cn, "SELECT * FROM tblOPC WHERE ExDatenTyp = 'OPC(DA)' or ExDatenTyp = 'OPC(UA)' ", CursorTypeEnum.adOpenDynamic, LockTypeEnum.adLockOptimistic, CursorLocationEnum.adUseClient)
        For i = 0 To ListView1.Items.Count - 1
            If ListView1.Items(i).Checked Then
                CBEinParameter.Items.Add(ListView1.Items(i).SubItems(0).Text)
                CBEinParameterTB.Items.Add(ListView1.Items(i).SubItems(0).Text)
                cbEinParameterSB.Items.Add(ListView1.Items(i).SubItems(0).Text)
                cbOPCistTrueSB.Items.Add(ListView1.Items(i).SubItems(0).Text)
                locDBNrKatalogEingestellt = ListView1.Items(i).SubItems(2).Text
                Try
                    ' Each search restarts from the first row; Find leaves the recordset at EOF
                    ' when no row has this DBNr.
                    rsDatenAdo.MoveFirst()
                    rsDatenAdo.Find("DBNr = '" & locDBNrKatalogEingestellt & "'", 0, SearchDirectionEnum.adSearchForward)
                    If rsDatenAdo.EOF = False Then
                        locOPCServerName = CType(rsDatenAdo.Fields("OPCServerName").Value & "", String)
                        locOPCItem = CType(rsDatenAdo.Fields("OPCItemName").Value & "", String)

                        ' Both server and item name must be non-empty, so the four lists keep the
                        ' same index for one entry and OPCAnzahl equals their length.
                        If locOPCServerName <> "" And locOPCItem <> "" Then

                            OPCDBNrArrL.Add(locDBNrKatalogEingestellt)
                            OPCServerArrL.Add(locOPCServerName)
                            ' The prefix is the item's list index padded to three digits, e.g.
                            ' index 7 with item "Temp" gives "007_Temp"; indexes above 999 keep
                            ' all digits.
                            OPCItemArrL2.Add(Format(i, "000") & "_" & locOPCItem)
                            OPCItemArrL.Add(locOPCItem)
                            OPCAnzahl = OPCAnzahl + 1

                        End If

                    End If

                Catch ex As Exception
                End Try
            End If
        Next

        rsDatenAdo.Close()
        rsDatenAdo = Nothing

        ' Active rows without a target get "Monatsbericht", separator ";" and ExRadioButton "1".
        ' Sub-item 4 was filled before this loop, so the list shows the new target only on the
        ' next call.
        rsDatenAdo3 = dbOpenRsTBL(Cn, "tblOPC", CursorTypeEnum.adOpenDynamic, LockTypeEnum.adLockOptimistic, CursorLocationEnum.adUseClient)
        Dim locEXDatenEin As String = ""
        Dim locEXDatenZiel As String = ""
        If Not rsDatenAdo3.EOF Then
            rsDatenAdo3.MoveFirst()
        End If
        While Not rsDatenAdo3.EOF
            locEXDatenEin = CType(rsDatenAdo3.Fields("EXDatenEin").Value & "", String)
            locEXDatenZiel = CType(rsDatenAdo3.Fields("EXDatenZiel").Value & "", String)
            If locEXDatenEin = "1" And locEXDatenZiel = "" Then
                rsDatenAdo3.Fields("EXDatenZiel").Value = "Monatsbericht"
                rsDatenAdo3.Fields("EXTrennzeichen").Value = ";"
                rsDatenAdo3.Fields("ExRadioButton").Value = "1"
                rsDatenAdo3.Update()
            End If
            locEXDatenEin = ""
            locEXDatenZiel = ""
            rsDatenAdo3.MoveNext()
        End While
        rsDatenAdo3.Close()
        rsDatenAdo3 = Nothing

        rsDatenAdo = dbOpenRsTBL(Cn, "tblOPCSetup", CursorTypeEnum.adOpenDynamic, LockTypeEnum.adLockOptimistic, CursorLocationEnum.adUseClient)
        If (Not rsDatenAdo.EOF) Then
            rsDatenAdo.MoveFirst()
        End If
        ' When tblOPCSetup holds several rows, the last row decides. FindStringExact matches the
        ' whole name, ignoring case, and returns -1 for no match, and that clears the selection.
        While Not rsDatenAdo.EOF
            locEinParameter = CType(rsDatenAdo.Fields("CBEinzelParameter").Value & "", String)
            ' Only CBEinParameter and cbOPCistTrueSB are restored here; CBEinParameterTB and
            ' cbEinParameterSB stay on no selection.
            CBEinParameter.SelectedIndex = CBEinParameter.FindStringExact(locEinParameter)
            locEinParameter = CType(rsDatenAdo.Fields("cbOPCistTrueSB").Value & "", String)
            cbOPCistTrueSB.SelectedIndex = cbOPCistTrueSB.FindStringExact(locEinParameter)
            lbOPCistTrueDBNrSB.Text = CType(rsDatenAdo.Fields("lbOPCistTrueDBNrSB").Value & "", String)
            rsDatenAdo.MoveNext()
        End While
        rsDatenAdo.Close()
        rsDatenAdo = Nothing
        ' From here on, checking or unchecking an item writes to tblOPC through
        ' ListView1_ItemCheck.
        StartFlag = False

    End Sub
    Private Sub SplitContainer1_MouseDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles SplitContainer1.MouseDoubleClick
        ' Double-clicking the splitter returns it to the same width that ListViewfüllen sets.
        SplitContainer1.SplitterDistance = 240
    End Sub

    ''' <summary>
    ''' Selecting with the mouse copies the item's columns into the selLV1 fields that the tblOPC
    ''' lookups below use, labels the five captions, and loads the input fields only for a checked
    ''' item; ListView1_KeyUp does the same for keyboard selection.
    ''' </summary>
    Private Sub ListView1_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles ListView1.MouseUp
        If ListView1.SelectedItems.Count > 0 Then
            selLV1Idx = ListView1.SelectedItems(0).Index
            selLV1Parameter = ListView1.SelectedItems(0).Text
            selLV1Kategorie = ListView1.SelectedItems(0).SubItems(1).Text
            selLV1DBNr = ListView1.SelectedItems(0).SubItems(2).Text
            selLV1KatID = ListView1.SelectedItems(0).SubItems(3).Text
            Label6.Text = "Parameter: " & selLV1Parameter
            Label25.Text = "Parameter: " & selLV1Parameter
            Label26.Text = "Parameter: " & selLV1Parameter
            Label27.Text = "Parameter: " & selLV1Parameter
            Label28.Text = "Parameter: " & selLV1Parameter
            If ListView1.SelectedItems(0).Checked = True Then
                ausOPCLaden()
            Else
                AlleEingabefelderClear()
            End If
        End If
        ListView1.Focus()
    End Sub

    ''' <summary>
    ''' Same steps as ListView1_MouseUp, so arrow keys keep the selLV1 fields and input fields in
    ''' step with the highlighted item.
    ''' </summary>
    Private Sub ListView1_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles ListView1.KeyUp
        If ListView1.SelectedItems.Count > 0 Then
            selLV1Idx = ListView1.SelectedItems(0).Index
            selLV1Parameter = ListView1.SelectedItems(0).Text
            selLV1Kategorie = ListView1.SelectedItems(0).SubItems(1).Text
            selLV1DBNr = ListView1.SelectedItems(0).SubItems(2).Text
            selLV1KatID = ListView1.SelectedItems(0).SubItems(3).Text
            Label6.Text = "Parameter: " & selLV1Parameter
            Label25.Text = "Parameter: " & selLV1Parameter
            Label26.Text = "Parameter: " & selLV1Parameter
            Label27.Text = "Parameter: " & selLV1Parameter
            Label28.Text = "Parameter: " & selLV1Parameter
            If ListView1.SelectedItems(0).Checked = True Then
                ausOPCLaden()
            Else
                AlleEingabefelderClear()
            End If
        End If
        ListView1.Focus()
    End Sub

    ''' <summary>
    ''' ItemCheck is raised before Checked changes, so e.NewValue is what gets stored. Order
    ''' matters: the StartFlag exit comes first, then the two locks may set NewValue back to
    ''' CurrentValue, and only then is the value written.
    ''' </summary>
    Private Sub ListView1_ItemCheck(ByVal sender As Object, ByVal e As System.Windows.Forms.ItemCheckEventArgs) Handles ListView1.ItemCheck

        Dim locidx As Integer
        If StartFlag = True Then
            Exit Sub
        End If
        If OpcAktivFlag = True Then

            ' While OPC is active a real change is refused with a message in English when Sprache
            ' is "e", otherwise in German; a call that changes nothing calls OPCReset instead.
            If e.CurrentValue <> e.NewValue Then
                If Sprache = "e" Then
                    MsgBox("Action is not possible." & vbCrLf & "The OPC connection must be disconnected first.", vbInformation)
                Else
                    MsgBox("Aktion nicht möglich." & vbCrLf & "Die OPC-Verbindung muss zuerst getrennt werden.", vbInformation)
                End If
                e.NewValue = e.CurrentValue
            Else
                OPCReset()
                e.NewValue = e.NewValue
            End If
        End If
        If ListView1SperreFlag = True Then
            ' With ListView1SperreFlag set every change is reverted without a message.
            If e.CurrentValue <> e.NewValue Then
                e.NewValue = e.CurrentValue
            Else
                e.NewValue = e.NewValue
            End If
        End If

        locidx = e.Index
        selLV1DBNr = ListView1.Items(locidx).SubItems(2).Text

        ' After a revert NewValue equals CurrentValue, so the current state is written again. A
        ' DBNr without a tblOPC row gets a new row holding only DBNr and ExDatenEin, "1" for
        ' checked and "0" otherwise.
        If e.NewValue = CheckState.Checked Then
            rsOPCAdo = dbOpenRsTBL(Cn, "tblOPC", CursorTypeEnum.adOpenDynamic, LockTypeEnum.adLockOptimistic, CursorLocationEnum.adUseClient)
            If (Not rsOPCAdo.EOF) Then
                rsOPCAdo.MoveFirst()
            End If
            rsOPCAdo.Find("DBNr = '" & selLV1DBNr & "'", 0, SearchDirectionEnum.adSearchForward)
            If Not (rsOPCAdo.EOF = True) Then
                rsOPCAdo.Fields("ExDatenEin").Value = "1"
                rsOPCAdo.Update()
            Else
                rsOPCAdo.AddNew()
                rsOPCAdo.Fields("DBNr").Value = selLV1DBNr
                rsOPCAdo.Fields("ExDatenEin").Value = "1"
                rsOPCAdo.Update()
            End If
            rsOPCAdo.Close()
            rsOPCAdo = Nothing
        Else
            rsOPCAdo = dbOpenRsTBL(Cn, "tblOPC", CursorTypeEnum.adOpenDynamic, LockTypeEnum.adLockOptimistic, CursorLocationEnum.adUseClient)
            If (Not rsOPCAdo.EOF) Then
                rsOPCAdo.MoveFirst()
            End If
            rsOPCAdo.Find("DBNr = '" & selLV1DBNr & "'", 0, SearchDirectionEnum.adSearchForward)
            If Not (rsOPCAdo.EOF = True) Then
                rsOPCAdo.Fields("ExDatenEin").Value = "0"
                rsOPCAdo.Update()
            Else
                rsOPCAdo.AddNew()
                rsOPCAdo.Fields("DBNr").Value = selLV1DBNr
                rsOPCAdo.Fields("ExDatenEin").Value = "0"
                rsOPCAdo.Update()
            End If
            rsOPCAdo.Close()
            rsOPCAdo = Nothing
        End If
        ' The flag is set on every call that passes the StartFlag check, including reverted ones.
        OPC_LoggerNeustartErforderlich = True
    End Sub

    ''' <summary>
    ''' Choosing an entry in lbBTB switches the whole form to it: the choice becomes AktuBTB2, the
    ''' registry section used for settings such as the migration flag, and the connection is closed
    ''' before Start and ProgEinstellungenLaden run again.
    ''' </summary>
    Private Sub LBBTB_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles lbBTB.MouseUp
        Try
            Dim AktuBTB As String

            AktuBTB = CStr(lbBTB.SelectedItem)
            AktuBTB2 = AktuBTB
            SaveSetting("DALTETECBtNet", AktuBTB2, "_LoggerIstAktivImTray", CStr(True))
            Cn.Close()
            Cn = Nothing
            ' StartFlag keeps the item checks of the reload from writing to tblOPC; ListViewfüllen
            ' sets it back to False.
            StartFlag = True

            Start()
            ProgEinstellungenLaden()
            AlleEingabefelderClear()

        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Shows the stored EXDatenPfad only when that file exists, otherwise an empty box; nothing
    ''' happens when the selected DBNr has no tblOPC row.
    ''' </summary>
    Private Sub RBQuelleGleich_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles RBQuelleGleich.MouseUp
        Dim unterverz1 As System.IO.FileInfo
        rsOPCAdo = dbOpenRsTBL(Cn, "tblOPC", CursorTypeEnum.adOpenDynamic, LockTypeEnum.adLockOptimistic, CursorLocationEnum.adUseClient)
        If (Not rsOPCAdo.EOF) Then
            rsOPCAdo.MoveFirst()
        End If
        rsOPCAdo.Find("DBNr = '" & selLV1DBNr & "'", 0, SearchDirectionEnum.adSearchForward)
        If Not (rsOPCAdo.EOF = True) Then
            If RBQuelleGleich.Checked = True Then
                txtQuellpfad_CSV.Text = CType(rsOPCAdo.Fields("EXDatenPfad").Value & "", String)
                If txtQuellpfad_CSV.Text = "" Then
                    ' FileInfo throws on an empty path, so a placeholder is checked instead; it
                    ' does not exist and the box ends up empty.
                    txtQuellpfad_CSV.Text = "xxxxx"
                End If
                unterverz1 = New System.IO.FileInfo(txtQuellpfad_CSV.Text)
                If unterverz1.Exists = False Then
                    txtQuellpfad_CSV.Text = ""
                End If
            Else

            End If
        End If

        rsOPCAdo.Close()
        rsOPCAdo = Nothing
    End Sub

    ''' <summary>
    ''' When the stored file exists the box shows its folder, e.g. "D:\Export\x.csv" becomes
    ''' "D:\Export"; a missing file leaves the full stored path, and an empty path stays empty.
    ''' </summary>
    Private Sub RBQuelleNeueste_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles RBQuelleNeueste.MouseUp
        Dim locUnterverzeichnis As String
        Dim unterverz1 As System.IO.FileInfo
        rsOPCAdo = dbOpenRsTBL(Cn, "tblOPC", CursorTypeEnum.adOpenDynamic, LockTypeEnum.adLockOptimistic, CursorLocationEnum.adUseClient)
        If (Not rsOPCAdo.EOF) Then
            rsOPCAdo.MoveFirst()
        End If
        rsOPCAdo.Find("DBNr = '" & selLV1DBNr & "'", 0, SearchDirectionEnum.adSearchForward)
        If Not (rsOPCAdo.EOF = True) Then
            If RBQuelleNeueste.Checked = True Then
                txtQuellpfad_CSV.Text = CType(rsOPCAdo.Fields("EXDatenPfad").Value & "", String)
                If Not txtQuellpfad_CSV.Text = "" Then
                    unterverz1 = New System.IO.FileInfo(txtQuellpfad_CSV.Text)
                    If unterverz1.Exists = False Then

                    Else
                        locUnterverzeichnis = System.IO.Path.GetDirectoryName(txtQuellpfad_CSV.Text)
                        txtQuellpfad_CSV.Text = locUnterverzeichnis
                    End If
                End If
            Else
            End If
        End If
        rsOPCAdo.Close()
        rsOPCAdo = Nothing
    End Sub

    ''' <summary>
    ''' Runs only when the box already holds text. An existing file is reduced to its folder as with
    ''' RBQuelleNeueste, but a missing file empties the box.
    ''' </summary>
    Private Sub RBQuelleMitDatum_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles RBQuelleMitDatum.MouseUp
        Dim locUnterverzeichnis As String
        Dim unterverz1 As System.IO.FileInfo
        If txtQuellpfad_CSV.Text = "" Then
        Else
            rsOPCAdo = dbOpenRsTBL(Cn, "tblOPC", CursorTypeEnum.adOpenDynamic, LockTypeEnum.adLockOptimistic, CursorLocationEnum.adUseClient)
            If (Not rsOPCAdo.EOF) Then
                rsOPCAdo.MoveFirst()
            End If
            rsOPCAdo.Find("DBNr = '" & selLV1DBNr & "'", 0, SearchDirectionEnum.adSearchForward)
            If Not (rsOPCAdo.EOF = True) Then
                If RBQuelleMitDatum.Checked = True Then
                    txtQuellpfad_CSV.Text = CType(rsOPCAdo.Fields("EXDatenPfad").Value & "", String)
                    If txtQuellpfad_CSV.Text = "" Then
                    Else
                        unterverz1 = New System.IO.FileInfo(txtQuellpfad_CSV.Text)
                        If unterverz1.Exists = False Then
                            txtQuellpfad_CSV.Text = ""
                        Else
                            locUnterverzeichnis = System.IO.Path.GetDirectoryName(txtQuellpfad_CSV.Text)
                            txtQuellpfad_CSV.Text = locUnterverzeichnis
                        End If
                    End If
                Else

                End If
            End If
            rsOPCAdo.Close()
            rsOPCAdo = Nothing

        End If
    End Sub
    ''' <summary>
    ''' Only lowercase x, d, m, y and Backspace reach TBKennung; Handled drops every other key.
    ''' </summary>
    Private Sub TextBox2_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TBKennung.KeyPress
        Select Case e.KeyChar
            Case "x"c, "d"c, "m"c, "y"c, ControlChars.Back 'löschen mit der rücktaste
            Case Else
                e.Handled = True
        End Select
    End Sub
    ''' <summary>
    ''' Only the digits 0 to 9 and Backspace are accepted; other keys are discarded.
    ''' </summary>
    Private Sub TextBox1_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TextBox1.KeyPress
        Select Case e.KeyChar
            Case "0"c To "9"c, ControlChars.Back 'löschen mit der rücktaste
            Case Else
                e.Handled = True
        End Select
    End Sub
    ''' <summary>
    ''' Same digit filter as TextBox1.
    ''' </summary>
    Private Sub TextBox3_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TextBox3.KeyPress
        Select Case e.KeyChar
            Case "0"c To "9"c, ControlChars.Back 'löschen mit der rücktaste
            Case Else
                e.Handled = True
        End Select
    End Sub
    Private Sub TextBox4_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TextBox4.KeyPress
        ' The digit filter applies only while CBTypCSV is not "csv_4"; with "csv_4" any key is
        ' accepted.
        If CBTypCSV.Text <> "csv_4" Then
            Select Case e.KeyChar
                Case "0"c To "9"c, ControlChars.Back 'löschen mit der rücktaste
                Case Else
                    e.Handled = True
            End Select
        End If
    End Sub

End Class
