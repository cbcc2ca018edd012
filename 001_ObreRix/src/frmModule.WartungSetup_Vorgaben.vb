' Manages the preset lists stored in tblWartungSetup: the Monteur, safety, task, material and tool
' lists. Two combo boxes append the chosen material or tool as a labelled line to RichTextBox1.
' Each add handler asks for a name with InputBox, scans every row for an exact match in its own
' column, then appends a new row holding only that value and rebuilds its combo box from a SELECT
' that skips blank entries. Each delete handler asks for confirmation, blanks the column in the
' first matching row instead of removing the row, and rebuilds the list the same way. The shared
' VorgabeLöschenFlag is 1 while code sets a combo's selection, and the text-appending handlers
' exit while it is 1. Prompts and messages use English when Sprache is "e" and German otherwise.
Imports ADODB

Partial Public Class frmModule
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Appends the chosen material to RichTextBox1 as a new labelled line. The line feed is left
    ''' out when the box is empty, so the text does not begin with a blank line. Example in German:
    ''' an empty box and the pick "Oil" give "Material:  Oil"; picking "Grease" next gives
    ''' "Material:  Oil" &amp; vbLf &amp; "Material:  Grease".
    ''' </summary>
    Private Sub ComboBox4_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles ComboBox4.SelectedIndexChanged
        ' The add and delete handlers set this flag to 1 while they change a selection in code, so
        ' only the user's own picks add text here.
        If VorgabeLöschenFlag = 1 Then Exit Sub
        If Sprache = "e" Then
            If Len(RichTextBox1.Text) = 0 Then
                RichTextBox1.Text = "Material, stuff:  " & ComboBox4.Text
            Else
                RichTextBox1.Text = RichTextBox1.Text & vbLf & "Material, stuff:  " & ComboBox4.Text
            End If
        Else
            If Len(RichTextBox1.Text) = 0 Then
                RichTextBox1.Text = "Material:  " & ComboBox4.Text
            Else
                RichTextBox1.Text = RichTextBox1.Text & vbLf & "Material:  " & ComboBox4.Text
            End If
        End If

    End Sub

    ''' <summary>
    ''' Works like the material handler, with the label Tools or Werkzeuge. Lines build up in the
    ''' order they are picked, so two tool picks add two lines.
    ''' </summary>
    Private Sub ComboBox5_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles ComboBox5.SelectedIndexChanged


        If VorgabeLöschenFlag = 1 Then Exit Sub
        If Sprache = "e" Then
            If Len(RichTextBox1.Text) = 0 Then
                RichTextBox1.Text = "Tools:  " & ComboBox5.Text
            Else
                RichTextBox1.Text = RichTextBox1.Text & vbLf & "Tools:  " & ComboBox5.Text
            End If
        Else
            If Len(RichTextBox1.Text) = 0 Then
                RichTextBox1.Text = "Werkzeuge:  " & ComboBox5.Text
            Else
                RichTextBox1.Text = RichTextBox1.Text & vbLf & "Werkzeuge:  " & ComboBox5.Text
            End If
        End If

    End Sub

    ''' <summary>
    ''' The line feed is always added first, so a separator appended to an empty box leaves a blank
    ''' first line.
    ''' </summary>
    Private Sub Button6_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Button6.Click
        RichTextBox1.Text = RichTextBox1.Text & vbLf & "===================================== "
    End Sub

    ''' <summary>
    ''' Adds a Monteur name. Control passes through the prompt, a duplicate scan over the whole
    ''' table, an insert, and then a reload of ComboMonteur from the database.
    ''' </summary>
    Private Sub Button22_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Button22.Click
        Dim NeuerMonteur As String
        Dim Eintrag As String
        If Sprache = "e" Then
            NeuerMonteur = InputBox("Enter a name for the monteur.", "Create a new monteur")
        Else
            NeuerMonteur = InputBox("Geben Sie einen Namen für den Monteur ein.", "Neuen Monteur anlegen")
        End If
        ' InputBox returns an empty string both on Cancel and on empty input, so either way the
        ' handler ends here and the table is not touched.
        If NeuerMonteur = "" Then Exit Sub  'fehler
        rsTBAdo = dbOpenRsTBL(Cn, "tblWartungSetup", CursorTypeEnum.adOpenDynamic, LockTypeEnum.adLockOptimistic, CursorLocationEnum.adUseClient)
        Do While Not rsTBAdo.EOF
            ' Appending "" turns a Null field into an empty string. Rows added for other lists
            ' have no Monteur value, and without this step the comparison would fail on them.
            Eintrag = rsTBAdo.Fields("Monteur").Value & ""
            If Eintrag = NeuerMonteur Then  'Wenn Namengleich dann zurück
                If Sprache = "e" Then
                    MsgBox("This entry already exists", MsgBoxStyle.Information, "Note")
                Else
                    MsgBox("Eintrag bereits vorhanden", MsgBoxStyle.Information, "Hinweis")
                End If
                ' The recordset is also closed on this early exit, so the shared rsTBAdo is not
                ' left open.
                rsTBAdo.Close()
                rsTBAdo = Nothing
                Exit Sub
            Else
                rsTBAdo.MoveNext()
            End If
        Loop

        ' The new row gets only a Monteur value; this handler sets no other column.
        rsTBAdo.AddNew()
        rsTBAdo.Fields("Monteur").Value = NeuerMonteur
        rsTBAdo.Update()
        rsTBAdo.Close()
        rsTBAdo = Nothing

        ' The list is reloaded from the table instead of adding the one new item. It always starts
        ' with an empty item, ahead of the stored names.
        ComboMonteur.Items.Clear()
        ComboMonteur.Items.Add("")
        ' The & operator turns a Null into '', so the filter "'' & [Monteur] > ''" drops both Null
        ' and empty values. Entries blanked by a delete leave the list this way.
        rsWakaAdo = dbOpenRs(Cn, "SELECT Monteur FROM tblWartungSetup where '' & [Monteur] > '' ", CursorTypeEnum.adOpenDynamic, LockTypeEnum.adLockOptimistic, CursorLocationEnum.adUseClient)
        If Not rsWakaAdo.EOF Then
            rsWakaAdo.MoveFirst()
            Do Until rsWakaAdo.EOF
                ComboMonteur.Items.Add(rsWakaAdo.Fields("Monteur").Value & "")
                rsWakaAdo.MoveNext()
            Loop
        End If
        rsWakaAdo.Close()
        rsWakaAdo = Nothing

        ' Setting Text selects the new name. Unlike the other add handlers, this one does not
        ' raise VorgabeLöschenFlag.
        ComboMonteur.Text = NeuerMonteur
    End Sub

    ''' <summary>
    ''' Deletes the Monteur shown in ComboMonteur after the user confirms. Answering No ends the
    ''' handler before any database access.
    ''' </summary>
    Private Sub Button7_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Button7.Click

        If Sprache = "e" Then
            If MsgBoxResult.No = MsgBox("Monteur '" & ComboMonteur.Text & "' delete?   ", MsgBoxStyle.YesNo + MsgBoxStyle.Question, "Delete") Then Exit Sub
        Else
            If MsgBoxResult.No = MsgBox("Monteur '" & ComboMonteur.Text & "' löschen?   ", MsgBoxStyle.YesNo + MsgBoxStyle.Question, "Monteur löschen") Then Exit Sub
        End If

        rsWakaAdo = dbOpenRsTBL(Cn, "tblWartungSetup", CursorTypeEnum.adOpenDynamic, LockTypeEnum.adLockOptimistic, CursorLocationEnum.adUseClient)
        ' MoveFirst raises an error on an empty ADO recordset, so MoveFirst and Find run only when
        ' the table has rows.
        If Not rsWakaAdo.EOF Then
            rsWakaAdo.MoveFirst()
            ' Doubling single quotes keeps a name that contains an apostrophe inside the quoted
            ' criterion. Find searches forward from the current row, so after MoveFirst it stops
            ' at the first match, or leaves EOF true when no row matches.
            rsWakaAdo.Find("Monteur = '" & Replace(ComboMonteur.Text, "'", "''") & "' ")
        End If
        If Not rsWakaAdo.EOF Then
            ' The row is kept and only this column is blanked; its other columns stay as they are.
            ' Only the first match changes, so a later row with the same name would still show in
            ' the list.
            rsWakaAdo.Fields("Monteur").Value = ""
            rsWakaAdo.Update()
        End If
        rsWakaAdo.Close()
        rsWakaAdo = Nothing

        ComboMonteur.Items.Clear()
        ComboMonteur.Items.Add("")
        rsWakaAdo = dbOpenRs(Cn, "SELECT Monteur FROM tblWartungSetup where '' & [Monteur] > '' ", CursorTypeEnum.adOpenDynamic, LockTypeEnum.adLockOptimistic, CursorLocationEnum.adUseClient)
        If Not rsWakaAdo.EOF Then
            rsWakaAdo.MoveFirst()
            Do Until rsWakaAdo.EOF
                ComboMonteur.Items.Add(rsWakaAdo.Fields("Monteur").Value & "")
                rsWakaAdo.MoveNext()
            Loop
        End If
        rsWakaAdo.Close()
        rsWakaAdo = Nothing

        ' Count is at least 1 here because of the leading empty item, so the box always ends up
        ' cleared.
        If ComboMonteur.Items.Count > 0 Then
            ComboMonteur.Text = ""
        End If
    End Sub

    ''' <summary>
    ''' Adds a safety preset to the VorgabeSicherheit column. It uses the same prompt, scan, insert
    ''' and reload steps as the Monteur add.
    ''' </summary>
    Private Sub Button14_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Button14.Click
        Dim NewVorgabeSicherheit As String
        Dim Eintrag As String
        If Sprache = "e" Then
            NewVorgabeSicherheit = InputBox("Enter a name for the new security requirement.", "Create a new security requirement")
        Else
            NewVorgabeSicherheit = InputBox("Geben Sie einen Namen für die neue Sicherheitsvorgabe ein.", "Neue Sicherheitsvorgabe anlegen")
        End If
        If NewVorgabeSicherheit = "" Then Exit Sub  'fehler
        rsTBAdo = dbOpenRsTBL(Cn, "tblWartungSetup", CursorTypeEnum.adOpenDynamic, LockTypeEnum.adLockOptimistic, CursorLocationEnum.adUseClient)
        Do While Not rsTBAdo.EOF
            ' Appending "" makes a Null read as "", so rows that belong to other lists never
            ' match.
            Eintrag = rsTBAdo.Fields("VorgabeSicherheit").Value & ""
            If Eintrag = NewVorgabeSicherheit Then  'Wenn Namengleich dann zurück
                If Sprache = "e" Then
                    MsgBox("Entry already exists", MsgBoxStyle.Information, "Note")
                Else
                    MsgBox("Eintrag bereits vorhanden", MsgBoxStyle.Information, "Hinweis")
                End If
                rsTBAdo.Close()
                rsTBAdo = Nothing
                Exit Sub
            Else
                rsTBAdo.MoveNext()
            End If
        Loop

        rsTBAdo.AddNew()
        rsTBAdo.Fields("VorgabeSicherheit").Value = NewVorgabeSicherheit
        rsTBAdo.Update()
        rsTBAdo.Close()
        rsTBAdo = Nothing

        ' This list has no leading empty item, unlike ComboMonteur.
        ComboBox2.Items.Clear()
        rsWakaAdo = dbOpenRs(Cn, "SELECT VorgabeSicherheit FROM tblWartungSetup where '' & [VorgabeSicherheit] > '' ", CursorTypeEnum.adOpenDynamic, LockTypeEnum.adLockOptimistic, CursorLocationEnum.adUseClient)
        If Not rsWakaAdo.EOF Then
            rsWakaAdo.MoveFirst()

            Do Until rsWakaAdo.EOF
                ComboBox2.Items.Add(rsWakaAdo.Fields("VorgabeSicherheit").Value & "")
                rsWakaAdo.MoveNext()
            Loop

        End If
        rsWakaAdo.Close()
        rsWakaAdo = Nothing

        ' The flag is raised around the selection made in code, so a SelectedIndexChanged handler
        ' that checks it skips its work. It is then reset to 0 so the user's picks take effect
        ' again.
        VorgabeLöschenFlag = 1
        ComboBox2.Text = NewVorgabeSicherheit
        VorgabeLöschenFlag = 0

    End Sub

    ''' <summary>
    ''' Adds a task preset to the VorgabeAufgabe column and reloads ComboBox3, following the same
    ''' steps as the other add handlers.
    ''' </summary>
    Private Sub Button17_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Button17.Click
        Dim NewVorgabeAufgabe As String
        Dim Eintrag As String
        If Sprache = "e" Then
            NewVorgabeAufgabe = InputBox("Enter a name for the new work requirement.", "Create a new work requirement ")
        Else
            NewVorgabeAufgabe = InputBox("Geben Sie einen Namen für die neue Aufgabe- bzw. Arbeitsvorgabe ein.", "Neue Aufgabe- bzw. Arbeitsvorgabe anlegen")
        End If
        If NewVorgabeAufgabe = "" Then Exit Sub  'fehler
        rsTBAdo = dbOpenRsTBL(Cn, "tblWartungSetup", CursorTypeEnum.adOpenDynamic, LockTypeEnum.adLockOptimistic, CursorLocationEnum.adUseClient)
        Do While Not rsTBAdo.EOF
            Eintrag = rsTBAdo.Fields("VorgabeAufgabe").Value & ""
            If Eintrag = NewVorgabeAufgabe Then  'Wenn Namengleich dann zurück
                MsgBox("Eintrag bereits vorhanden", MsgBoxStyle.Information, "Hinweis")
                rsTBAdo.Close()
                rsTBAdo = Nothing
                Exit Sub
            Else
                rsTBAdo.MoveNext()
            End If
        Loop

        ' The new row carries only the VorgabeAufgabe value.
        rsTBAdo.AddNew()
        rsTBAdo.Fields("VorgabeAufgabe").Value = NewVorgabeAufgabe
        rsTBAdo.Update()
        rsTBAdo.Close()
        rsTBAdo = Nothing

        ComboBox3.Items.Clear()
        rsWakaAdo = dbOpenRs(Cn, "SELECT VorgabeAufgabe FROM tblWartungSetup where '' & [VorgabeAufgabe] > '' ", CursorTypeEnum.adOpenDynamic, LockTypeEnum.adLockOptimistic, CursorLocationEnum.adUseClient)
        If Not rsWakaAdo.EOF Then
            rsWakaAdo.MoveFirst()
            Do Until rsWakaAdo.EOF
                ComboBox3.Items.Add(rsWakaAdo.Fields("VorgabeAufgabe").Value & "")
                rsWakaAdo.MoveNext()
            Loop
        End If
        rsWakaAdo.Close()
        rsWakaAdo = Nothing
        ' The selection in code is made under the flag, as in the other add handlers.
        VorgabeLöschenFlag = 1
        ComboBox3.Text = NewVorgabeAufgabe
        VorgabeLöschenFlag = 0
    End Sub

    ''' <summary>
    ''' Adds a material preset to the VorgabeMaterial column and reloads ComboBox4.
    ''' </summary>
    Private Sub Button19_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Button19.Click
        Dim NewVorgabeMaterial As String
        Dim Eintrag As String
        If Sprache = "e" Then
            NewVorgabeMaterial = InputBox("Enter a name for the required material.", "Create a new required material")
        Else
            NewVorgabeMaterial = InputBox("Geben Sie einen Namen für die neue Materialvorgabe ein.", "Neue Materialvorgabe anlegen")
        End If
        If NewVorgabeMaterial = "" Then Exit Sub  'fehler
        rsTBAdo = dbOpenRsTBL(Cn, "tblWartungSetup", CursorTypeEnum.adOpenDynamic, LockTypeEnum.adLockOptimistic, CursorLocationEnum.adUseClient)
        Do While Not rsTBAdo.EOF
            Eintrag = rsTBAdo.Fields("VorgabeMaterial").Value & ""
            If Eintrag = NewVorgabeMaterial Then  'Wenn Namengleich dann zurück
                If Sprache = "e" Then
                    MsgBox("Entry already exists", MsgBoxStyle.Information, "Note")
                Else
                    MsgBox("Eintrag bereits vorhanden", MsgBoxStyle.Information, "Hinweis")
                End If
                rsTBAdo.Close()
                rsTBAdo = Nothing
                Exit Sub
            Else
                rsTBAdo.MoveNext()
            End If
        Loop

        rsTBAdo.AddNew()
        rsTBAdo.Fields("VorgabeMaterial").Value = NewVorgabeMaterial
        rsTBAdo.Update()
        rsTBAdo.Close()
        rsTBAdo = Nothing

        ComboBox4.Items.Clear()
        rsWakaAdo = dbOpenRs(Cn, "SELECT VorgabeMaterial FROM tblWartungSetup where '' & [VorgabeMaterial] > '' ", CursorTypeEnum.adOpenDynamic, LockTypeEnum.adLockOptimistic, CursorLocationEnum.adUseClient)
        If Not rsWakaAdo.EOF Then
            rsWakaAdo.MoveFirst()
            Do Until rsWakaAdo.EOF
                ComboBox4.Items.Add(rsWakaAdo.Fields("VorgabeMaterial").Value & "")
                rsWakaAdo.MoveNext()
            Loop
        End If
        rsWakaAdo.Close()
        rsWakaAdo = Nothing
        ' ComboBox4's handler appends the material to RichTextBox1 unless this flag is 1. Raising
        ' it keeps the new entry out of the text when it becomes selected.
        VorgabeLöschenFlag = 1
        ComboBox4.Text = NewVorgabeMaterial
        VorgabeLöschenFlag = 0

    End Sub

    ''' <summary>
    ''' Adds a tool preset to the VorgabeWerkzeug column and reloads ComboBox5, following the same
    ''' steps as the material add.
    ''' </summary>
    Private Sub Button21_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Button21.Click
        Dim NewVorgabeWerkzeug As String
        Dim Eintrag As String
        If Sprache = "e" Then
            NewVorgabeWerkzeug = InputBox("Enter a name for the required tool.", "Creating a new tool")
        Else
            NewVorgabeWerkzeug = InputBox("Geben Sie den Namen des neuen Werkzeuges ein.", "Neues Werkzeug anlegen")
        End If
        If NewVorgabeWerkzeug = "" Then Exit Sub  'fehler
        rsTBAdo = dbOpenRsTBL(Cn, "tblWartungSetup", CursorTypeEnum.adOpenDynamic, LockTypeEnum.adLockOptimistic, CursorLocationEnum.adUseClient)
        Do While Not rsTBAdo.EOF
            Eintrag = rsTBAdo.Fields("VorgabeWerkzeug").Value & ""
            If Eintrag = NewVorgabeWerkzeug Then  'Wenn Namengleich dann zurück
                If Sprache = "e" Then
                    MsgBox("Entry already exists", MsgBoxStyle.Information, "Note")
                Else
                    MsgBox("Eintrag bereits vorhanden", MsgBoxStyle.Information, "Hinweis")
                End If
                rsTBAdo.Close()
                rsTBAdo = Nothing
                Exit Sub
            Else
                rsTBAdo.MoveNext()
            End If
        Loop

        rsTBAdo.AddNew()
        rsTBAdo.Fields("VorgabeWerkzeug").Value = NewVorgabeWerkzeug
        rsTBAdo.Update()
        rsTBAdo.Close()
        rsTBAdo = Nothing

        ComboBox5.Items.Clear()
        rsWakaAdo = dbOpenRs(Cn, "SELECT VorgabeWerkzeug FROM tblWartungSetup where '' & [VorgabeWerkzeug] > '' ", CursorTypeEnum.adOpenDynamic, LockTypeEnum.adLockOptimistic, CursorLocationEnum.adUseClient)
        If Not rsWakaAdo.EOF Then
            rsWakaAdo.MoveFirst()
            Do Until rsWakaAdo.EOF
                ComboBox5.Items.Add(rsWakaAdo.Fields("VorgabeWerkzeug").Value & "")
                rsWakaAdo.MoveNext()
            Loop
        End If
        rsWakaAdo.Close()
        rsWakaAdo = Nothing

        ' Without the flag, selecting the new tool would make ComboBox5's handler append a "Tools"
        ' or "Werkzeuge" line.
        VorgabeLöschenFlag = 1
        ComboBox5.Text = NewVorgabeWerkzeug
        VorgabeLöschenFlag = 0

    End Sub

    ''' <summary>
    ''' Deletes the safety preset shown in ComboBox2 by blanking its column in the first matching
    ''' row. The list is then reloaded and its first entry is selected.
    ''' </summary>
    Private Sub Button13_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Button13.Click

        If Sprache = "e" Then
            If MsgBoxResult.No = MsgBox("Safety rule '" & ComboBox2.Text & "' delete?   ", MsgBoxStyle.YesNo + MsgBoxStyle.Question, "Delete") Then Exit Sub
        Else
            If MsgBoxResult.No = MsgBox("Sicherheitsvorgabe '" & ComboBox2.Text & "' löschen?   ", MsgBoxStyle.YesNo + MsgBoxStyle.Question, "Sicherheitsvorgabe löschen") Then Exit Sub
        End If

        rsWakaAdo = dbOpenRsTBL(Cn, "tblWartungSetup", CursorTypeEnum.adOpenDynamic, LockTypeEnum.adLockOptimistic, CursorLocationEnum.adUseClient)
        rsWakaAdo.MoveFirst()
        ' Single quotes are doubled for the criterion. Starting from the first row, Find stops at
        ' the first row whose VorgabeSicherheit equals the shown text.
        rsWakaAdo.Find("VorgabeSicherheit = '" & Replace(ComboBox2.Text, "'", "''") & "' ")
        ' EOF here means no row holds the name, for example when the text was typed rather than
        ' picked. In that case nothing is written.
        If Not rsWakaAdo.EOF Then
            rsWakaAdo.Fields("VorgabeSicherheit").Value = ""
            rsWakaAdo.Update()
        End If
        rsWakaAdo.Close()
        rsWakaAdo = Nothing

        ' The list is rebuilt with the blank filter, so the cleared value disappears. The row
        ' itself stays in the table.
        ComboBox2.Items.Clear()
        rsWakaAdo = dbOpenRs(Cn, "SELECT VorgabeSicherheit FROM tblWartungSetup where '' & [VorgabeSicherheit] > '' ", CursorTypeEnum.adOpenDynamic, LockTypeEnum.adLockOptimistic, CursorLocationEnum.adUseClient)
        If Not rsWakaAdo.EOF Then
            rsWakaAdo.MoveFirst()
            Do Until rsWakaAdo.EOF
                ComboBox2.Items.Add(rsWakaAdo.Fields("VorgabeSicherheit").Value & "")
                rsWakaAdo.MoveNext()
            Loop
        End If
        rsWakaAdo.Close()
        rsWakaAdo = Nothing

        ' After a delete, the first remaining entry is selected under the flag so that the change
        ' is not treated as a user pick. When the list is empty, no index is set.
        VorgabeLöschenFlag = 1
        If ComboBox2.Items.Count > 0 Then
            ComboBox2.SelectedIndex = 0
        End If
        VorgabeLöschenFlag = 0

    End Sub

    ''' <summary>
    ''' Deletes the task preset shown in ComboBox3, with the same steps as the safety delete applied
    ''' to the VorgabeAufgabe column.
    ''' </summary>
    Private Sub Button15_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Button15.Click

        If Sprache = "e" Then
            If MsgBoxResult.No = MsgBox("Tasks or work setting '" & ComboBox3.Text & "' delete?   ", MsgBoxStyle.YesNo + MsgBoxStyle.Question, "Delete") Then Exit Sub
        Else
            If MsgBoxResult.No = MsgBox("Aufgabe- bzw. Arbeitsvorgabe '" & ComboBox3.Text & "' löschen?   ", MsgBoxStyle.YesNo + MsgBoxStyle.Question, "Aufgabe- bzw. Arbeitsvorgabe löschen") Then Exit Sub
        End If

        rsWakaAdo = dbOpenRsTBL(Cn, "tblWartungSetup", CursorTypeEnum.adOpenDynamic, LockTypeEnum.adLockOptimistic, CursorLocationEnum.adUseClient)
        rsWakaAdo.MoveFirst()
        ' Quotes are doubled as in the other deletes. Only the first matching row is found and
        ' blanked.
        rsWakaAdo.Find("VorgabeAufgabe = '" & Replace(ComboBox3.Text, "'", "''") & "' ")
        If Not rsWakaAdo.EOF Then
            rsWakaAdo.Fields("VorgabeAufgabe").Value = ""
            rsWakaAdo.Update()
        End If
        rsWakaAdo.Close()
        rsWakaAdo = Nothing

        ' Reloading through the blank filter drops the value that was just cleared.
        ComboBox3.Items.Clear()
        rsWakaAdo = dbOpenRs(Cn, "SELECT VorgabeAufgabe FROM tblWartungSetup where '' & [VorgabeAufgabe] > '' ", CursorTypeEnum.adOpenDynamic, LockTypeEnum.adLockOptimistic, CursorLocationEnum.adUseClient)
        If Not rsWakaAdo.EOF Then
            rsWakaAdo.MoveFirst()
            Do Until rsWakaAdo.EOF
                ComboBox3.Items.Add(rsWakaAdo.Fields("VorgabeAufgabe").Value & "")
                rsWakaAdo.MoveNext()
            Loop
        End If
        rsWakaAdo.Close()
        rsWakaAdo = Nothing

        ' The flag covers the selection of index 0, so handlers that check it treat the change as
        ' made by code. When no entries remain, no index is set.
        VorgabeLöschenFlag = 1
        If ComboBox3.Items.Count > 0 Then
            ComboBox3.SelectedIndex = 0
        End If

        VorgabeLöschenFlag = 0

    End Sub

End Class
