' From 006 frmMain.ListViewfüllen.vb and frmMain.ausOPCLaden.vb (their ListViewfüllen and ausOPCLaden differ from 005's): the list and
' source-setting handlers 005 lacks, without their OPC parts.
Imports System.IO
Imports ADODB
Imports System.Data.OleDb

Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

    ' 005's InTBSpeichern reads the parameter's settings from fields (006's loads them itself): it calls this
    ' first to set them from the tblBt row of AusgabeDBNr. The daily table and the category column are named by the DBNr.
    Private Sub TBParameterSetzen()
        ' Opens the whole tblBt table. MoveFirst comes first because Find searches forward from
        ' the current row, so a cursor left further down could miss an earlier match.
        rsBtAdo = dbOpenRsTBL(Cn, "tblBt", CursorTypeEnum.adOpenDynamic, LockTypeEnum.adLockOptimistic, CursorLocationEnum.adUseClient)
        If Not rsBtAdo.EOF Then rsBtAdo.MoveFirst()
        rsBtAdo.Find("DBNr = '" & AusgabeDBNr & "' ")
        ' When no row has this DBNr, Find leaves the recordset at EOF and PAR, KATPAR,
        ' MarkParameter, mTyp and the other fields keep whatever values they held before.
        If Not rsBtAdo.EOF Then
            PAR = AusgabeDBNr : KATPAR = rsBtAdo.Fields("KatID").Value & "" : MarkParameter = rsBtAdo.Fields("Parameter").Value & ""
            ' Val turns the stored decimal count into a number before CStr, so "2" gives "2", an
            ' empty field gives "0" and "3 Stellen" gives "3".
            mTyp = rsBtAdo.Fields("eTyp").Value & "" : mKommaStellen = CStr(Val(rsBtAdo.Fields("eKommaStellen").Value & ""))
            mWertebereichMin = rsBtAdo.Fields("eWertebereichMin").Value & "" : mWertebereichMax = rsBtAdo.Fields("eWertebereichMax").Value & ""
            Filter = rsBtAdo.Fields("TBFilter").Value & ""
        End If
        rsBtAdo.Close()
        rsBtAdo = Nothing
    End Sub

    ' Ported from 006_FennoTia/src/frmMain.ListViewfüllen.vb and frmMain.ausOPCLaden.vb: the list and source-setting handlers 005 lacks
    ' (without 006's OPCReset call: 005 has no OPC connection, OpcAktivFlag stays False).
    ' Same as the MouseUp handler, so that keyboard navigation updates the cached selection too.
    Private Sub ListView1_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles ListView1.KeyUp
        ' Nothing is passed as the mouse arguments, so ListView1_MouseUp must not read e.
        ListView1_MouseUp(sender, Nothing)
    End Sub

    ''' <summary>
    ''' ItemCheck fires before the box changes, so setting e.NewValue back to e.CurrentValue refuses
    ''' the change. A change that is not skipped is stored in tblOPC.ExDatenEin for the item's DBNr.
    ''' </summary>
    Private Sub ListView1_ItemCheck(ByVal sender As Object, ByVal e As System.Windows.Forms.ItemCheckEventArgs) Handles ListView1.ItemCheck

        Dim locidx As Integer
        ' LBBTB_MouseUp sets StartFlag before Start() reloads the list, so that check states set
        ' while StartFlag is True write nothing and leave the restart flag alone.
        If StartFlag = True Then
            Exit Sub
        End If
        ' While OpcAktivFlag is set, a real change is refused with a message. An event that
        ' changes nothing passes through.
        If OpcAktivFlag = True Then

            If e.CurrentValue <> e.NewValue Then
                If Sprache = "e" Then
                    MsgBox("Action is not possible." & vbCrLf & "The OPC connection must be disconnected first.", vbInformation)
                Else
                    MsgBox("Aktion nicht möglich." & vbCrLf & "Die OPC-Verbindung muss zuerst getrennt werden.", vbInformation)
                End If
                e.NewValue = e.CurrentValue
            Else
                e.NewValue = e.NewValue
            End If
        End If
        ' ListView1SperreFlag refuses changes silently, with no message.
        If ListView1SperreFlag = True Then
            If e.CurrentValue <> e.NewValue Then
                e.NewValue = e.CurrentValue
            Else
                e.NewValue = e.NewValue
            End If
        End If

        ' A refused change still goes on from here: it writes the unchanged state to tblOPC and
        ' sets the restart flag.
        locidx = e.Index
        ' The third column holds the DBNr. selLV1DBNr is also the key the RBQuelle handlers look
        ' up in tblOPC.
        selLV1DBNr = ListView1.Items(locidx).SubItems(2).Text

        ' Checked stores "1". Unchecked or Indeterminate stores "0".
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
                ' A DBNr without a tblOPC row gets one here, so after its first toggle each listed
                ' parameter has a row.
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
        ' Set after every ItemCheck that StartFlag did not skip.
        OPC_LoggerNeustartErforderlich = True
    End Sub

    ''' <summary>
    ''' Switches to the log chosen in lbBTB. The connection is closed and StartFlag raised before
    ''' Start(), ProgEinstellungenLaden() and AlleEingabefelderClear() rebuild the form.
    ''' </summary>
    Private Sub LBBTB_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles lbBTB.MouseUp
        ' Any exception ends the handler silently and skips the rest of the steps. For example, if
        ' Cn is already Nothing, Cn.Close throws and Start() is never reached.
        Try
            Dim AktuBTB As String

            AktuBTB = CStr(lbBTB.SelectedItem)
            AktuBTB2 = AktuBTB
            ' The setting lands in the registry section named after the chosen log, so each log
            ' keeps its own tray flag.
            SaveSetting("DALTETECBtNet", AktuBTB2, "_LoggerIstAktivImTray", CStr(True))
            Cn.Close()
            Cn = Nothing
            StartFlag = True

            Start()
            ProgEinstellungenLaden()
            AlleEingabefelderClear()

        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' When this option is checked, the box shows the full path of the file stored for selLV1DBNr,
    ''' or nothing if that file does not exist.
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
                ' An empty path would make the FileInfo constructor throw. The placeholder gets
                ' past it and is cleared below, unless a file of that name happens to exist in the
                ' working directory.
                If txtQuellpfad_CSV.Text = "" Then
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
    ''' When this option is checked and the stored file exists, the box shows only that file's
    ''' folder. If the stored path names a missing file, the full path stays in the box.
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
    ''' Does nothing while the box is empty.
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
            ' Given a stored path C:\Daten\werte.csv, the box shows C:\Daten if the file exists
            ' and is cleared if it does not.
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
    ''' Only lowercase x, d, m and y and Backspace get through. Text pasted into the box is not
    ''' filtered by KeyPress.
    ''' </summary>
    Private Sub TextBox2_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TBKennung.KeyPress
        Select Case e.KeyChar
            Case "x"c, "d"c, "m"c, "y"c, ControlChars.Back 'löschen mit der rücktaste
            Case Else
                e.Handled = True
        End Select
    End Sub
    ''' <summary>
    ''' Digits and Backspace only, so no sign or decimal separator can be typed.
    ''' </summary>
    Private Sub TextBox1_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TextBox1.KeyPress
        Select Case e.KeyChar
            Case "0"c To "9"c, ControlChars.Back 'löschen mit der rücktaste
            Case Else
                e.Handled = True
        End Select
    End Sub
    Private Sub TextBox3_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TextBox3.KeyPress
        Select Case e.KeyChar
            Case "0"c To "9"c, ControlChars.Back 'löschen mit der rücktaste
            Case Else
                e.Handled = True
        End Select
    End Sub
    Private Sub TextBox4_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TextBox4.KeyPress
        ' For the csv_4 type any key is accepted. For every other type the box takes digits only.
        If CBTypCSV.Text <> "csv_4" Then
            Select Case e.KeyChar
                Case "0"c To "9"c, ControlChars.Back 'löschen mit der rücktaste
                Case Else
                    e.Handled = True
            End Select
        End If
    End Sub

  Private Sub TextBox5_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TextBox5.KeyPress
    Select Case e.KeyChar
      Case ControlChars.Back, "0"c To "9"c
      Case Else : e.Handled = True
    End Select
  End Sub



  ''' <summary>
  ''' Only an exact "0" is cleared with a beep. "00" or "05" stay as typed.
  ''' </summary>
  Private Sub TextBox3_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextBox3.Leave
    If TextBox3.Text = "0" Then Beep() : TextBox3.Text = ""
  End Sub

  Private Sub TextBox4_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextBox4.Leave
    If TextBox4.Text = "0" Then Beep() : TextBox4.Text = ""
  End Sub
  Private Sub TextBox5_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextBox5.Leave
    If TextBox5.Text = "0" Then Beep() : TextBox5.Text = ""
  End Sub

End Class
