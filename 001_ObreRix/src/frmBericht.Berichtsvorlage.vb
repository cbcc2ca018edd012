' Lets the user build named report templates of the kind chosen by BtnFlag ("Tag", "Monat" or
' "Jahr") and stores them in tblFD. Rows selected in ListView1 are copied into ListView2, whose
' columns hold category, parameter, print page and the value from ListView1's third column. In
' ListView2 the user can remove, reorder and give print pages to these rows. Button10 checks the
' page numbers, then replaces all tblFD rows of the template with the contents of ListView2.
' Listbox1_Fullen then refills the template list box for the current type. The methods share the
' module-level recordset rsFDAdo and use a LightCyan back colour as a marker between event
' handlers.
Partial Public Class frmBericht
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Adds one row to lvw: the first string becomes the item text and every further string becomes
    ''' a subitem, in order. At least one string must be passed, because Text(0) is read without a
    ''' check.
    ''' </summary>
    Sub lvwAddItem(ByVal lvw As System.Windows.Forms.ListView, ByVal ParamArray Text() As String)
        Dim Items As ListView.ListViewItemCollection
        Dim mItem As ListViewItem
        Dim sSub() As String
        With lvw
            Items = .Items
            mItem = Items.Add(Text(0))
            If Text.Length > 1 Then
                ' ReDim takes an upper bound, so Length - 2 gives Length - 1 slots. With four
                ' strings, sSub gets three slots and receives Text(1) to Text(3).
                ReDim sSub(Text.Length - 2)
                Array.Copy(Text, 1, sSub, 0, Text.Length - 1)
                mItem.SubItems.AddRange(sSub)
            End If
            mItem = Nothing
            Items = Nothing
        End With
    End Sub

    ''' <summary>
    ''' Copies each selected catalog row into ListView2 as category, parameter, page "Aut." and
    ''' ListView1's third column, which later becomes FDDBNr.
    ''' </summary>
    Private Sub Button4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button4.Click
        'hinzufügen Katalog
        Dim a As Integer
        Dim Kat As String
        Dim Param, DSeite As String
        Dim FDBericht As String

        If ListView1.SelectedIndices.Count = 0 Then Exit Sub

        ' The list is hidden while rows are added and shown again at the end, so it is not redrawn
        ' after each row.
        ListView2.Visible = False
        For a = 0 To ListView1.Items.Count - 1
            If ListView1.Items(a).Selected = True Then
                Kat = ListView1.Items(a).Text
                Param = ListView1.Items(a).SubItems(1).Text
                DSeite = "Aut."
                FDBericht = ListView1.Items(a).SubItems(2).Text

                ' When BTBtyp starts with "3", the copy stops once ListView2 already holds 3 rows
                ' for a daily report (Count - 1 >= 2) or 96 rows for a monthly report (Count - 1
                ' >= 95). Rows copied before the limit is reached stay in ListView2.
                If (Mid(frmMain.BTBtyp, 1, 1) = "3") And (BtnFlag = "Tag") Then
                    If ListView2.Items.Count - 1 >= 2 Then Exit For
                ElseIf (Mid(frmMain.BTBtyp, 1, 1) = "3") And (BtnFlag = "Monat") Then
                    If ListView2.Items.Count - 1 >= 95 Then Exit For
                End If
                'show found item
                Call lvwAddItem(ListView2, Kat, Param, DSeite, FDBericht)

                ' The LightCyan colour marks catalog rows that have already been copied.
                ' ListView1_MouseDown turns it back to white.
                ListView1.Items(a).BackColor = Color.LightCyan
            End If
        Next

        If BtnFlag = "Tag" Then
            Label8.Text = ListView2.Items.Count & " Parameter für den Tagesbericht"
        ElseIf BtnFlag = "Monat" Then
            Label8.Text = ListView2.Items.Count & " Parameter für den Monatsbericht"
        ElseIf BtnFlag = "Jahr" Then
            Label8.Text = ListView2.Items.Count & " Parameter für den Jahresbericht"
        End If
        ListView2.Visible = True

    End Sub

    ''' <summary>
    ''' Removes the selected rows from ListView2 and refreshes the count label for the current
    ''' report type.
    ''' </summary>
    Private Sub Button5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button5.Click
        'wegnehmen Katalog
        Dim a As Integer
        On Error Resume Next

        If ListView2.SelectedIndices.Count = 0 Then Exit Sub
        ListView2.Visible = False
        ' The loop runs backwards so that removing a row does not shift the indexes of rows not
        ' yet visited.
        For a = ListView2.Items.Count To 0 Step -1
            If ListView2.Items(a).Selected = True Then
                ListView2.Items(a).Remove()
            End If
        Next

        If BtnFlag = "Tag" Then
            Label8.Text = ListView2.Items.Count & " Parameter für den Tagesbericht"
        ElseIf BtnFlag = "Monat" Then
            Label8.Text = ListView2.Items.Count & " Parameter für den Monatsbericht"
        ElseIf BtnFlag = "Jahr" Then
            Label8.Text = ListView2.Items.Count & " Parameter für den Jahresbericht"
        End If
        ListView2.Visible = True

    End Sub

    Private Sub Button6_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button6.Click
        'alle auswählen
        Dim a As Integer
        On Error Resume Next
        With Me.ListView1
            ' Focus is set first so that the selection made in the loop is shown as highlighted.
            .Focus()
            For a = 0 To ListView1.Items.Count - 1
                ListView1.Items(a).Selected = True
            Next
        End With
    End Sub


    Private Sub Button7_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button7.Click
        'alle auswählen
        Dim a As Integer
        On Error Resume Next
        With Me.ListView2
            .Focus()
            For a = 0 To ListView2.Items.Count - 1
                ListView2.Items(a).Selected = True
            Next
        End With
    End Sub
    Private Sub Button8_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button8.Click
        MoveSelectedLVWItems(ListView2, False)
    End Sub

    Private Sub Button9_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button9.Click
        MoveSelectedLVWItems(ListView2, True)
    End Sub
    ''' <summary>
    ''' Moves every selected row one place up, or one place down when Down is True. To do this it
    ''' swaps each row with its neighbour: a clone of the selected row goes into the neighbour's
    ''' slot, the neighbour goes into the old slot, and the moved row is selected again. If the
    ''' selection already touches the top or bottom edge, nothing moves.
    ''' </summary>
    Sub MoveSelectedLVWItems(ByVal LVW As ListView, Optional ByVal Down As Boolean = False)
        Dim I As Integer
        Dim mItem As ListViewItem
        Dim nIndex As Integer

        If LVW.SelectedItems.Count <= 0 Then Exit Sub
        ' Sorting is switched off so that the list does not re-sort the rows and undo the manual
        ' order.
        LVW.Sorting = SortOrder.None
        If Down Then
            If LVW.SelectedItems(LVW.SelectedItems.Count - 1).Index < LVW.Items.Count - 1 Then
                ' For a downward move the last selected row is handled first, and for an upward
                ' move the first selected row. Each neighbour slot is therefore taken from an
                ' unselected row. Example: a row at index 3 moving down swaps with index 4 and
                ' ends at index 4, still selected.
                For I = LVW.SelectedItems.Count - 1 To 0 Step -1
                    mItem = LVW.Items(LVW.SelectedItems(I).Index + 1)
                    nIndex = LVW.Items(LVW.SelectedItems(I).Index).Index
                    LVW.Items(nIndex + 1) = LVW.SelectedItems(I).Clone
                    LVW.Items(nIndex) = mItem
                    LVW.Items(nIndex + 1).Selected = True
                Next I
            End If
        Else
            If LVW.SelectedItems(0).Index > 0 Then
                For I = 0 To LVW.SelectedItems.Count - 1
                    mItem = LVW.Items(LVW.SelectedItems(I).Index - 1)
                    nIndex = LVW.Items(LVW.SelectedItems(I).Index).Index
                    LVW.Items(nIndex - 1) = LVW.SelectedItems(I).Clone
                    LVW.Items(nIndex) = mItem
                    LVW.Items(nIndex - 1).Selected = True
                Next I
            End If
        End If
        LVW.Focus()
    End Sub

    ''' <summary>
    ''' Clears the "already copied" marker on the catalog rows that are selected when the user
    ''' clicks into the list.
    ''' </summary>
    Private Sub ListView1_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles ListView1.MouseDown
        Dim J As Short
        For J = 0 To ListView1.Items.Count - 1
            If ListView1.Items(J).Selected = True Then
                ListView1.Items(J).BackColor = Color.White
            End If
        Next
    End Sub

    ''' <summary>
    ''' Marks the currently selected ListView2 rows LightCyan as the targets of the page selection.
    ''' CbDruckSeite_SelectedIndexChanged applies the chosen page to these rows.
    ''' </summary>
    Private Sub CbDruckSeite_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CbDruckSeite.Click
        Dim J As Short

        For J = 0 To ListView2.Items.Count - 1
            If ListView2.Items(J).Selected = True Then
                ListView2.Items(J).BackColor = Color.LightCyan
            End If
        Next

    End Sub

    ''' <summary>
    ''' Clears the page-target marker on the rows that are selected when the user clicks into
    ''' ListView2, so rows marked earlier are dropped before a new selection.
    ''' </summary>
    Private Sub ListView2_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles ListView2.MouseDown
        Dim I As Short
        For I = 0 To ListView2.Items.Count - 1
            If ListView2.Items(I).Selected = True Then
                ListView2.Items(I).BackColor = Color.White
            End If
        Next

    End Sub

    ''' <summary>
    ''' Writes the chosen print page into the third column of every row marked LightCyan, then
    ''' clears the marker. The stored page is "Aut." or the combo's SelectedIndex as a number. For
    ''' example, choosing the item at position 2 writes "2".
    ''' </summary>
    Private Sub CbDruckSeite_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles CbDruckSeite.SelectedIndexChanged
        On Error Resume Next
        Dim J As Short

        If ListView2.SelectedIndices.Count = 0 Then Exit Sub

        For J = ListView2.Items.Count - 1 To 0 Step -1

            If ListView2.Items(J).BackColor = Color.LightCyan Then
                If CbDruckSeite.SelectedItem = "Aut." Then
                    ListView2.Items(J).SubItems(2).Text = "Aut."
                Else
                    ListView2.Items(J).SubItems(2).Text = CbDruckSeite.SelectedIndex
                End If
                ListView2.Items(J).BackColor = Color.White
            End If
        Next

        ListView2.Focus()

    End Sub

    ''' <summary>
    ''' Checks the print pages in ListView2 and, if they are valid, saves the template under
    ''' txtMoBeName with the heading txtMoBeUberschrift. Each row is selected in turn and then read
    ''' back through SelectedItems(I).
    ''' </summary>
    Private Sub Button10_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button10.Click
        'Check Druckparameter
        Dim I As Integer
        Dim DSeite, NextSeite, Kat, Param, DBNr, FDIndex, FDÜberschrift As String
        Dim LastSeite As Integer
        Dim Flag As Integer

        Flag = 0
        NextSeite = ""
        LastSeite = 1
        For I = 0 To ListView2.Items.Count - 1
            ListView2.Items(I).Selected = True
            DSeite = ListView2.SelectedItems.Item(I).SubItems(2).Text
            If IsNumeric(DSeite) Then
                ' Page rules: a number in the first row must be "1"; after the first number no
                ' "Aut." may follow; each number must equal the previous page or the previous page
                ' plus one. The sequence 1,1,2,3 passes, 1,3 fails because 3 > 1 + 1, and 1,"Aut."
                ' fails. "Aut." rows before the first number are accepted.
                If I = 0 And DSeite <> "1" Then
                    Flag = 1
                    Exit For
                End If
            End If
            If IsNumeric(DSeite) Then
                NextSeite = "Zahl"
            End If
            If (DSeite = "Aut.") And (NextSeite = "Zahl") Then
                Flag = 1
                Exit For
            End If
            If IsNumeric(DSeite) Then
                If CDbl(DSeite) < LastSeite Or CDbl(DSeite) > LastSeite + 1 Then
                    Flag = 1
                    Exit For
                End If
                LastSeite = CInt(DSeite)
            End If
        Next

        If Flag = 1 Then
            If Sprache = "e" Then
                MsgBox("Error in the determination of printed pages !" & vbCrLf &
                vbCrLf & "Please insert the printed pages fixed as follows. " & vbCrLf &
                "1.)  Either all on 'Aut.' (= Automatic) or" & vbCrLf &
                "2.)  Printed pages numbered starting with 1, 2, 3, 4, 5 .... etc.", MsgBoxStyle.Exclamation, "Fehler")
            Else
                MsgBox("Fehler in der Festlegung der Druckseiten !" & vbCrLf &
                vbCrLf & "Bitte legen Sie die Druckseiten folgend fest. " & vbCrLf &
                "1.)  Entweder alle auf 'Aut.' (=Automatik)  oder" & vbCrLf &
                "2.)  Druckseiten nummeriert, beginnend mit 1, 2, 3, 4, 5 ....usw.", MsgBoxStyle.Exclamation, "Fehler")
            End If
            Exit Sub
        End If

        ' Nothing is saved without a template name or without any rows.
        If txtMoBeName.Text = "" Or ListView2.Items.Count = 0 Then
            Exit Sub
        End If

        ' Single quotes in the name are doubled so that they stay inside the SQL string literal.
        ' The query selects the existing rows of this template and report type, which are replaced
        ' below.
        If (BtnFlag = "Tag") Then
            rsFDAdo = dbOpenRs(Cn, "SELECT * FROM tblFD WHERE FDBericht = 'T' and FDVorlagenname like '" & Replace(txtMoBeName.Text, "'", "''") & "' ", ADODB.CursorTypeEnum.adOpenDynamic, ADODB.LockTypeEnum.adLockOptimistic, ADODB.CursorLocationEnum.adUseClient)
        ElseIf (BtnFlag = "Monat") Then
            rsFDAdo = dbOpenRs(Cn, "SELECT * FROM tblFD WHERE FDBericht = 'M' and FDVorlagenname like '" & Replace(txtMoBeName.Text, "'", "''") & "' ", ADODB.CursorTypeEnum.adOpenDynamic, ADODB.LockTypeEnum.adLockOptimistic, ADODB.CursorLocationEnum.adUseClient)
        ElseIf (BtnFlag = "Jahr") Then
            rsFDAdo = dbOpenRs(Cn, "SELECT * FROM tblFD WHERE FDBericht = 'J' and FDVorlagenname like '" & Replace(txtMoBeName.Text, "'", "''") & "' ", ADODB.CursorTypeEnum.adOpenDynamic, ADODB.LockTypeEnum.adLockOptimistic, ADODB.CursorLocationEnum.adUseClient)
        Else
            Exit Sub
        End If

        ' Every old row of the template is deleted before the rows from ListView2 are inserted, so
        ' the table keeps no stale parameters.
        If Not rsFDAdo.EOF Then
            rsFDAdo.MoveFirst()
            'alle Einträge in der Tabelle löschen
            Do While Not rsFDAdo.EOF
                rsFDAdo.Delete(ADODB.AffectEnum.adAffectCurrent)
                rsFDAdo.MoveNext()
            Loop

        End If

        For I = 0 To ListView2.Items.Count - 1
            ListView2.Items(I).Selected = True
            Kat = ListView2.SelectedItems.Item(I).Text
            Param = ListView2.SelectedItems.Item(I).SubItems(1).Text
            DSeite = ListView2.SelectedItems.Item(I).SubItems(2).Text
            DBNr = ListView2.SelectedItems.Item(I).SubItems(3).Text
            FDIndex = ListView2.SelectedItems.Item(I).Index
            FDÜberschrift = txtMoBeUberschrift.Text

            rsFDAdo.AddNew()

            rsFDAdo.Fields("FDKategorie").Value = Kat
            rsFDAdo.Fields("FDParameter").Value = Param
            rsFDAdo.Fields("FDDruckSeite").Value = DSeite
            rsFDAdo.Fields("FDDBNr").Value = DBNr
            rsFDAdo.Fields("FDD200").Value = FDÜberschrift
            ' The row position is stored zero-padded to four digits, for example 7 becomes "0007".
            ' Text sorting on FDIndex therefore keeps the ListView2 order, which the "order by
            ' FDIndex" queries rely on.
            rsFDAdo.Fields("FDIndex").Value = Format(CLng(FDIndex), "0000")

            If (BtnFlag = "Tag") Then
                rsFDAdo.Fields("FDBericht").Value = "T"
            ElseIf (BtnFlag = "Monat") Then
                rsFDAdo.Fields("FDBericht").Value = "M"
            ElseIf (BtnFlag = "Jahr") Then
                rsFDAdo.Fields("FDBericht").Value = "J"
            End If

            rsFDAdo.Fields("FDSpaltenNr").Value = ""
            rsFDAdo.Fields("FDVorlagenName").Value = txtMoBeName.Text
            rsFDAdo.Update()
        Next

        rsFDAdo.Close()
        rsFDAdo = Nothing

        If BtnFlag = "Tag" Then
            ListBoxTag.Items.Clear()
        ElseIf BtnFlag = "Monat" Then
            ListBoxMonat.Items.Clear()
        ElseIf BtnFlag = "Jahr" Then
            ListBoxJahr.Items.Clear()
        End If

        ' The template list is reloaded from the table so that a newly saved name appears, and the
        ' saved name is then selected again.
        Listbox1_Fullen()

        If BtnFlag = "Tag" Then
            If txtMoBeName.Text <> "" Then
                ListBoxTag.SelectedItem = txtMoBeName.Text
            End If
        ElseIf BtnFlag = "Monat" Then
            If txtMoBeName.Text <> "" Then
                ListBoxMonat.SelectedItem = txtMoBeName.Text
            End If
        ElseIf BtnFlag = "Jahr" Then
            If txtMoBeName.Text <> "" Then
                ListBoxJahr.SelectedItem = txtMoBeName.Text
            End If
        End If
    End Sub
    ''' <summary>
    ''' Clears all three template list boxes and refills only the one for BtnFlag with the distinct
    ''' template names of that type, sorted by name.
    ''' </summary>
    Sub Listbox1_Fullen()
        Dim Vorlage As String
        ' On an empty result, MoveFirst raises an error and the jump to Fehler ends the method,
        ' leaving the list box empty.
        On Error GoTo Fehler
        ListBoxTag.Items.Clear()
        ListBoxMonat.Items.Clear()
        ListBoxJahr.Items.Clear()
        'Vorlagen einlesen:

        If BtnFlag = "Tag" Then
            rsFDAdo = dbOpenRs(Cn, "SELECT DISTINCT FDVorlagenName from tblFD WHERE FDBericht like 'T' order by FDVorlagenName", ADODB.CursorTypeEnum.adOpenDynamic, ADODB.LockTypeEnum.adLockOptimistic, ADODB.CursorLocationEnum.adUseClient)
            rsFDAdo.MoveFirst()
            Do While rsFDAdo.EOF <> True
                ' Appending "" turns a database null into an empty string before the name is
                ' added.
                Vorlage = rsFDAdo.Fields("FDVorlagenName").Value & ""
                ListBoxTag.Items.Add(Vorlage)
                rsFDAdo.MoveNext()
            Loop
        ElseIf BtnFlag = "Monat" Then
            rsFDAdo = dbOpenRs(Cn, "SELECT DISTINCT FDVorlagenName from tblFD WHERE FDBericht like 'M' order by FDVorlagenName", ADODB.CursorTypeEnum.adOpenDynamic, ADODB.LockTypeEnum.adLockOptimistic, ADODB.CursorLocationEnum.adUseClient)
            rsFDAdo.MoveFirst()
            Do While rsFDAdo.EOF <> True
                Vorlage = rsFDAdo.Fields("FDVorlagenName").Value & ""
                ListBoxMonat.Items.Add(Vorlage)
                rsFDAdo.MoveNext()
            Loop
        ElseIf BtnFlag = "Jahr" Then
            rsFDAdo = dbOpenRs(Cn, "SELECT DISTINCT FDVorlagenName from tblFD WHERE FDBericht like 'J' order by FDVorlagenName", ADODB.CursorTypeEnum.adOpenDynamic, ADODB.LockTypeEnum.adLockOptimistic, ADODB.CursorLocationEnum.adUseClient)
            rsFDAdo.MoveFirst()
            Do While rsFDAdo.EOF <> True
                Vorlage = rsFDAdo.Fields("FDVorlagenName").Value & ""
                ListBoxJahr.Items.Add(Vorlage)
                rsFDAdo.MoveNext()
            Loop


        End If
        If txtMoBeName.Text <> "" Then
            ListBoxJahr.SelectedItem = txtMoBeName.Text
        End If
Fehler:
    End Sub

    ''' <summary>
    ''' When BTBtyp starts with "3", a new report is allowed only while ListBoxMonat is still empty.
    ''' Otherwise a licensing message is shown.
    ''' </summary>
    Private Sub btKatNeu_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btMBNeu.Click
        If Mid(frmMain.BTBtyp, 1, 1) = "3" Then
            If ListBoxMonat.Items.Count >= 1 Then
                If Sprache = "e" Then
                    MsgBox("In this version can be created more than 1 report with 96 parameters.", MsgBoxStyle.Information, "Licensing")
                Else
                    MsgBox("In dieser Version kann maximal 1 Bericht mit 96 Parametern angelegt werden.", MsgBoxStyle.Information, "Lizenzierung")
                End If
                Exit Sub
            Else
                BerichtNeu()
            End If
        Else
            BerichtNeu()
        End If
    End Sub

    ''' <summary>
    ''' Deletes, after confirmation, every tblFD row of the template selected in the list box for
    ''' BtnFlag, then reloads that list box.
    ''' </summary>
    Sub BerichtLoeschen()
        'lösch marker
        Dim VorlagenName As String

        Call frmBerichtReset()
        If BtnFlag = "Tag" Then
            VorlagenName = ListBoxTag.SelectedItem
            ' With no selection, SelectedItem is Nothing, which VB compares equal to "". The
            ' method therefore ends before the confirmation dialog.
            If VorlagenName = "" Then
                Exit Sub
            End If
            If Sprache = "e" Then
                If MsgBox("Delete Daily Report ?", MsgBoxStyle.YesNo + MsgBoxStyle.Question, "Delete") = MsgBoxResult.No Then
                    Exit Sub
                End If
            Else
                If MsgBox("Tagesbericht löschen ?", MsgBoxStyle.YesNo + MsgBoxStyle.Question, "Löschen") = MsgBoxResult.No Then
                    Exit Sub
                End If
            End If

            rsFDAdo = dbOpenRs(Cn, "SELECT * FROM tblFD WHERE FDBericht = 'T' and FDVorlagenname = '" & Replace(VorlagenName, "'", "''") & "' order by FDIndex ", ADODB.CursorTypeEnum.adOpenDynamic, ADODB.LockTypeEnum.adLockOptimistic, ADODB.CursorLocationEnum.adUseClient)
        ElseIf BtnFlag = "Monat" Then
            VorlagenName = ListBoxMonat.SelectedItem
            If VorlagenName = "" Then
                Exit Sub
            End If
            If Sprache = "e" Then
                If MsgBox("Delete month Report ?", MsgBoxStyle.YesNo + MsgBoxStyle.Question, "Delete") = MsgBoxResult.No Then
                    Exit Sub
                End If
            Else
                If MsgBox("Monatsbericht löschen ?", MsgBoxStyle.YesNo + MsgBoxStyle.Question, "Löschen") = MsgBoxResult.No Then
                    Exit Sub
                End If

            End If

            rsFDAdo = dbOpenRs(Cn, "SELECT * FROM tblFD WHERE FDBericht = 'M' and FDVorlagenname = '" & Replace(VorlagenName, "'", "''") & "' order by FDIndex ", ADODB.CursorTypeEnum.adOpenDynamic, ADODB.LockTypeEnum.adLockOptimistic, ADODB.CursorLocationEnum.adUseClient)
        ElseIf BtnFlag = "Jahr" Then
            VorlagenName = ListBoxJahr.SelectedItem
            If VorlagenName = "" Then
                Exit Sub
            End If
            If Sprache = "e" Then
                If MsgBox("Delete annual Report ?", MsgBoxStyle.YesNo + MsgBoxStyle.Question, "Delete") = MsgBoxResult.No Then
                    Exit Sub
                End If
            Else
                If MsgBox("Jahresbericht löschen ?", MsgBoxStyle.YesNo + MsgBoxStyle.Question, "Löschen") = MsgBoxResult.No Then
                    Exit Sub
                End If
            End If

            rsFDAdo = dbOpenRs(Cn, "SELECT * FROM tblFD WHERE FDBericht = 'J' and FDVorlagenname = '" & Replace(VorlagenName, "'", "''") & "' order by FDIndex ", ADODB.CursorTypeEnum.adOpenDynamic, ADODB.LockTypeEnum.adLockOptimistic, ADODB.CursorLocationEnum.adUseClient)
        Else
            Exit Sub
        End If
        ' Each current row is deleted and the cursor then moves on, until all rows that matched
        ' the type and name are gone.
        While Not rsFDAdo.EOF
            rsFDAdo.Delete(ADODB.AffectEnum.adAffectCurrent)
            rsFDAdo.MoveNext()
        End While
        rsFDAdo.Close()
        rsFDAdo = Nothing

        If BtnFlag = "Tag" Then
            ListBoxTag.Items.Clear()
            Call Listbox1_Fullen()
        ElseIf BtnFlag = "Monat" Then
            ListBoxMonat.Items.Clear()
            Call Listbox1_Fullen()
        ElseIf BtnFlag = "Jahr" Then
            ListBoxJahr.Items.Clear()
            Call Listbox1_Fullen()
        End If

    End Sub

    Private Sub Button12_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnMBlöschen.Click
        Call BerichtLoeschen()
    End Sub

    Private Sub Button13_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnMBumbennen.Click
        BerichtÄndern()
    End Sub

End Class
