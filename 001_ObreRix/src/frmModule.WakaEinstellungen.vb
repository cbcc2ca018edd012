' Manages settings on the form for logbook templates and for the maintenance card panel. The
' template buttons add or delete rows in tblTagebuchSetup and then call RBLogbuch_MouseUp to
' refresh. The year-filter checkbox and the date picker rerun TextBox2_TextChanged so the filter
' applies at once. btWakaEinstellungen_Click shows the maintenance panel and then calls
' WakaEinstellungen. That method fills two list views from tblBt and tblWartungSetup and loads
' four preset combo boxes, writing default rows when a preset column is empty. The methods share
' the connection Cn, the form-level recordsets rsTBAdo, rsBtAdo and rsWakaAdo, the language flag
' Sprache and the INI file path INIDatei.
Imports System.Text
Imports ADODB
Imports System.Data.OleDb
Imports System.Windows.Forms.DataVisualization.Charting


Partial Public Class frmModule
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Adds the combo box text as a new template row, unless a row with exactly the same TBVorlage
    ''' already exists. Existing rows are found by a linear scan of the whole table, not by a query.
    ''' </summary>
    Private Sub btTBVorlageNeu_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)

        Dim MyFullVorlage As String
        Dim Vorlage As String

        ' An empty template name returns silently, without a prompt.
        If cbText1.Text = "" Then Exit Sub

        ' A Sprache value of "e" picks the English messages; any other value picks German.
        If Sprache = "e" Then
            If MsgBoxResult.No = MsgBox("Template '" & cbText1.Text & "' create?   ", MsgBoxStyle.YesNo + MsgBoxStyle.Question, "Create a new template") Then Exit Sub
        Else
            If MsgBoxResult.No = MsgBox("Vorlage '" & cbText1.Text & "' erstellen?   ", MsgBoxStyle.YesNo + MsgBoxStyle.Question, "Neue Vorlage erstellen") Then Exit Sub
        End If

        Vorlage = cbText1.Text

        ' The table is opened with a client cursor and optimistic locking, so the AddNew and
        ' Update below work on this same recordset.
        rsTBAdo = dbOpenRsTBL(Cn, "tblTagebuchSetup", CursorTypeEnum.adOpenDynamic, LockTypeEnum.adLockOptimistic, CursorLocationEnum.adUseClient)
        While Not rsTBAdo.EOF

            ' Concatenating "" turns a DBNull field into an empty string, so the comparison does
            ' not fail on Null rows.
            MyFullVorlage = rsTBAdo.Fields("TBVorlage").Value & ""

            If MyFullVorlage = Vorlage Then
                If Sprache = "e" Then
                    MsgBox("Entry already exists", vbInformation, "Note")
                Else
                    MsgBox("Eintrag bereits vorhanden", vbInformation, "Hinweis")
                End If
                Exit Sub
            End If
            rsTBAdo.MoveNext()
        End While

        ' The new row sets only TBVorlage; Update writes it to the table.
        rsTBAdo.AddNew()
        rsTBAdo.Fields("TBVorlage").Value = Vorlage
        rsTBAdo.Update()

        ' Reuses the logbook handler as a refresh with Nothing arguments, so that handler must not
        ' depend on sender or e.
        RBLogbuch_MouseUp(Nothing, Nothing)

        ' The name was captured in Vorlage before the refresh; writing it back keeps the new
        ' template shown even if the refresh reloaded the combo box.
        cbText1.Text = Vorlage

    End Sub

    ''' <summary>
    ''' Deletes only the first row whose TBVorlage matches the combo text; any further rows with the
    ''' same name remain.
    ''' </summary>
    Private Sub btTBVorlageDel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)

        If cbText1.Text = "" Then Exit Sub

        If Sprache = "e" Then
            If MsgBoxResult.No = MsgBox("Template '" & cbText1.Text & "' delete?   ", MsgBoxStyle.YesNo + MsgBoxStyle.Question, "Delete Template") Then Exit Sub
        Else
            If MsgBoxResult.No = MsgBox("Vorlage '" & cbText1.Text & "' löschen?   ", MsgBoxStyle.YesNo + MsgBoxStyle.Question, "Vorlage löschen") Then Exit Sub
        End If

        rsTBAdo = dbOpenRsTBL(Cn, "tblTagebuchSetup", CursorTypeEnum.adOpenDynamic, LockTypeEnum.adLockOptimistic, CursorLocationEnum.adUseClient)
        ' With an empty table nothing is deleted and no refresh happens.
        If rsTBAdo.EOF Then Exit Sub
        rsTBAdo.MoveFirst()

        'Schleife zum Datensatz Suchen
        rsTBAdo.Find("TBVorlage = '" & Replace(cbText1.Text, "'", "''") & "' ", , SearchDirectionEnum.adSearchForward)
        ' Find leaves the cursor at EOF when no row matches. In that case the method exits without
        ' a refresh.
        If rsTBAdo.EOF = False Then
            rsTBAdo.Delete(AffectEnum.adAffectCurrent)
        Else
            Exit Sub
        End If

        RBLogbuch_MouseUp(Nothing, Nothing)

    End Sub

    ''' <summary>
    ''' Stores the checkbox state as "True" or "False" under LogbuchJahresfilter in section
    ''' My.Settings. It then reruns the text-changed handler so the year filter takes effect
    ''' immediately.
    ''' </summary>
    Private Sub CheckBox1_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles CheckBox1.MouseUp
        If (CheckBox1.Checked) Then
            Call INI.iniW("My.Settings", "LogbuchJahresfilter", CStr(True), INIDatei)
        Else
            Call INI.iniW("My.Settings", "LogbuchJahresfilter", CStr(False), INIDatei)
        End If
        TextBox2_TextChanged(Nothing, Nothing)

    End Sub

    ''' <summary>
    ''' A date change reapplies the same filtering as the year-filter checkbox.
    ''' </summary>
    Private Sub DateTimePicker1_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles DateTimePicker1.TextChanged
        TextBox2_TextChanged(Nothing, Nothing)

    End Sub

    ''' <summary>
    ''' The order is: select the maintenance radio button, clear the other modules, show the panel
    ''' and reset VorgabeLöschenFlag before filling. The Dock setting is applied again after the
    ''' fill.
    ''' </summary>
    Private Sub btWakaEinstellungen_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btWakaEinstellungen.Click
        rbWaka.Checked = True
        ModuleAufraeumen()
        PanelWakaEinstellungen.Visible = True
        PanelWakaEinstellungen.Dock = DockStyle.Fill

        VorgabeLöschenFlag = 0

        WakaEinstellungen()

        PanelWakaEinstellungen.Dock = DockStyle.Fill

    End Sub
    ''' <summary>
    ''' Restores the splitter position and then fills ListView1 with every tblBt row except the
    ''' Intern_Data category, grouped by category. ListView2 gets the tblBt rows listed in
    ''' tblWartungSetup.WakaListeDBNr. Finally, the four preset combo boxes are loaded.
    ''' </summary>
    Public Sub WakaEinstellungen()
        Dim MyKategorie1, Waka_Gattung, WakaDatenID As String
        Dim Parameter1, DB_Nr As String
        Dim i, Ii As Integer

        'Splitter Position einlesen
        Call INI.iniR("My.Settings", "SplitterDistance", "350", sb, sb.Capacity, INIDatei)
        ' sb receives the INI value, or "350" if the key is missing. The text must be numeric,
        ' because it is implicitly converted to the integer SplitterDistance.
        MyString = sb.ToString
        SplitContainer6.SplitterDistance = MyString

        ListView1.Items.Clear()
        ListView2.Items.Clear()

        '1. ListView füllen
        i = 0
        Ii = 0
        ' The list view stays hidden while it is rebuilt and is shown again once the loop ends.
        ListView1.Visible = False
        ListView1.Items.Clear()
        rsBtAdo = dbOpenRs(Cn, "SELECT * FROM tblBt ORDER BY ParKatSort ASC ", CursorTypeEnum.adOpenDynamic, LockTypeEnum.adLockOptimistic, CursorLocationEnum.adUseClient)
        rsBtAdo.MoveFirst()
        While rsBtAdo.EOF = False

            MyKategorie1 = rsBtAdo.Fields("Kategorien").Value & ""

            Dim Kategorie As String = rsBtAdo.Fields("Kategorien").Value & ""
            If Not Kategorie = "Intern_Data" Then
                Parameter1 = rsBtAdo.Fields("Parameter").Value & ""
                DB_Nr = rsBtAdo.Fields("DBNr").Value & ""

                ' A group is keyed and titled by the category. The new item is then placed in the
                ' group looked up by that key.
                ListView1.Groups.Add(MyKategorie1, MyKategorie1)
                ' Items.Add returns the created item, which is what gets assigned to the group;
                ' the item text is the category itself.
                ListView1.Groups(MyKategorie1).Items.Add(ListView1.Items.Add(Kategorie))


                ' i counts only the items actually added, so Items(i) is always the item just
                ' created. For example, with rows A, Intern_Data, B, the item for A uses i=0 and
                ' the item for B uses i=1.
                ListView1.Items(i).SubItems.Add(Parameter1)
                ListView1.Items(i).SubItems.Add(DB_Nr)
                i = i + 1
            End If

            rsBtAdo.MoveNext()
        End While
        rsBtAdo.Close()
        rsBtAdo = Nothing
        ListView1.Visible = True


        '2. ListView füllen
        rsWakaAdo = dbOpenRs(Cn, "SELECT WakaListeDBNr FROM tblWartungSetup where '' & [WakaListeDBNr] > '' order by ID", CursorTypeEnum.adOpenDynamic, LockTypeEnum.adLockOptimistic, CursorLocationEnum.adUseClient)
        ' If no list entries exist, the method ends here. ListView2 stays empty, and the combo
        ' boxes are neither cleared nor reloaded.
        If rsWakaAdo.EOF Then
            rsWakaAdo.Close()
            rsWakaAdo = Nothing
        Else

            rsBtAdo = dbOpenRs(Cn, "SELECT * FROM tblBt ORDER BY ParKatSort ASC ", CursorTypeEnum.adOpenDynamic, LockTypeEnum.adLockOptimistic, CursorLocationEnum.adUseClient)

            rsBtAdo.MoveFirst()


            While rsWakaAdo.EOF = False
                WakaDatenID = rsWakaAdo.Fields("WakaListeDBNr").Value & ""

                If Not WakaDatenID = "" Then
                    ' Find searches forward from the current row, so the cursor is reset for every
                    ' entry. Otherwise, a list ordered 5 then 2 would miss DBNr 2 if it lies
                    ' before 5 in tblBt.
                    rsBtAdo.MoveFirst()
                    ' DBNr is compared as quoted text, so the value read from WakaListeDBNr must
                    ' match the stored DBNr string exactly.
                    rsBtAdo.Find("DBNr = '" & WakaDatenID & "' ", , SearchDirectionEnum.adSearchForward)

                    If rsBtAdo.EOF = False Then
                        Waka_Gattung = rsBtAdo.Fields("Kategorien").Value & ""

                        Parameter1 = rsBtAdo.Fields("Parameter").Value & ""
                        DB_Nr = rsBtAdo.Fields("DBNr").Value & ""

                        ' Each match adds one row to ListView2 holding category, parameter and
                        ' DBNr, in the order of the tblWartungSetup IDs.
                        lvwAddItem(ListView2, Waka_Gattung, Parameter1, DB_Nr)
                    End If
                End If

                rsWakaAdo.MoveNext()
            End While

            rsBtAdo.Close()
            rsBtAdo = Nothing

            rsWakaAdo.Close()
            rsWakaAdo = Nothing


            ComboBox2.Items.Clear()
            ComboBox3.Items.Clear()
            ComboBox4.Items.Clear()
            ComboBox5.Items.Clear()

            ' Each preset column is read the same way: non-empty values fill the combo box and the
            ' first one is selected.
            rsWakaAdo = dbOpenRs(Cn, "SELECT VorgabeSicherheit FROM tblWartungSetup where '' & [VorgabeSicherheit] > '' ", CursorTypeEnum.adOpenDynamic, LockTypeEnum.adLockOptimistic, CursorLocationEnum.adUseClient)
            If Not rsWakaAdo.EOF Then
                rsWakaAdo.MoveFirst()
                While Not rsWakaAdo.EOF
                    ComboBox2.Items.Add(rsWakaAdo.Fields("VorgabeSicherheit").Value & "")
                    rsWakaAdo.MoveNext()
                End While
                ComboBox2.SelectedIndex = 0
            End If

            ' Not Count <> 0 is true only when the combo box is still empty, meaning the table has
            ' no value for this preset.
            If Not ComboBox2.Items.Count <> 0 Then
                ' English defaults are shown but not saved, so they reappear on every load until
                ' rows exist. The German branch also writes its defaults to the table.
                If Sprache = "e" Then
                    ComboBox2.Items.Add("Wear protective equipment")
                    ComboBox2.Items.Add("Disconnect the system and save")
                    ComboBox2.SelectedIndex = 0
                Else
                    ComboBox2.Items.Add("Schutzausrüstung tragen")
                    ComboBox2.Items.Add("Anlage freischalten und sichern")
                    ComboBox2.SelectedIndex = 0

                    ' AddNew on the empty result adds a row in which only this column is set, so
                    ' each default becomes a separate tblWartungSetup row.
                    rsWakaAdo.AddNew()
                    rsWakaAdo.Fields("VorgabeSicherheit").Value = "Schutzausrüstung tragen"
                    rsWakaAdo.Update()

                    rsWakaAdo.AddNew()
                    rsWakaAdo.Fields("VorgabeSicherheit").Value = "Anlage freischalten und sichern"
                    rsWakaAdo.Update()

                End If
            End If

            rsWakaAdo.Close()
            rsWakaAdo = Nothing


            ' The task presets follow the same read, fall back and seed pattern as the safety
            ' presets.
            rsWakaAdo = dbOpenRs(Cn, "SELECT VorgabeAufgabe FROM tblWartungSetup where '' & [VorgabeAufgabe] > '' ", CursorTypeEnum.adOpenDynamic, LockTypeEnum.adLockOptimistic, CursorLocationEnum.adUseClient)
            If Not rsWakaAdo.EOF Then
                rsWakaAdo.MoveFirst()
                While Not rsWakaAdo.EOF
                    ComboBox3.Items.Add(rsWakaAdo.Fields("VorgabeAufgabe").Value & "")
                    rsWakaAdo.MoveNext()
                End While
                ComboBox3.SelectedIndex = 0
            End If

            If Not ComboBox3.Items.Count <> 0 Then
                If Sprache = "e" Then
                    ComboBox3.Items.Add("Oil change")
                    ComboBox3.Items.Add("Check the oil level")
                    ComboBox3.Items.Add("Perform test run")
                    ComboBox3.SelectedIndex = 0

                Else
                    ComboBox3.Items.Add("Ölwechsel")
                    ComboBox3.Items.Add("Ölstand prüfen")
                    ComboBox3.Items.Add("Probelauf durchführen")
                    ComboBox3.SelectedIndex = 0

                    ' These three inserts match the three German entries shown above, so the next
                    ' load lists the same tasks from the table.
                    rsWakaAdo.AddNew()
                    rsWakaAdo.Fields("VorgabeAufgabe").Value = "Ölwechsel"
                    rsWakaAdo.Update()

                    rsWakaAdo.AddNew()
                    rsWakaAdo.Fields("VorgabeAufgabe").Value = "Ölstand prüfen"
                    rsWakaAdo.Update()

                    rsWakaAdo.AddNew()
                    rsWakaAdo.Fields("VorgabeAufgabe").Value = "Probelauf durchführen"
                    rsWakaAdo.Update()


                End If
            End If

            rsWakaAdo.Close()
            rsWakaAdo = Nothing

            ' The material presets use the same pattern. The first German load shows "Öl Filter",
            ' while the row written is "Ölfilter", which is the text later loads display.
            rsWakaAdo = dbOpenRs(Cn, "SELECT VorgabeMaterial FROM tblWartungSetup where '' & [VorgabeMaterial] > '' ", CursorTypeEnum.adOpenDynamic, LockTypeEnum.adLockOptimistic, CursorLocationEnum.adUseClient)
            If Not rsWakaAdo.EOF Then
                rsWakaAdo.MoveFirst()
                While Not rsWakaAdo.EOF
                    ComboBox4.Items.Add(rsWakaAdo.Fields("VorgabeMaterial").Value & "")
                    rsWakaAdo.MoveNext()
                End While
                ComboBox4.SelectedIndex = 0
            End If

            If Not ComboBox4.Items.Count <> 0 Then
                If Sprache = "e" Then
                    ComboBox4.Items.Add("Oil SAE 15-W40")
                    ComboBox4.Items.Add("Oil SAE 80-W90")
                    ComboBox4.Items.Add("Oil Filter")
                    ComboBox4.SelectedIndex = 0

                Else
                    ComboBox4.Items.Add("Öl SAE 15-W40")
                    ComboBox4.Items.Add("Öl SAE 80-W90")
                    ComboBox4.Items.Add("Öl Filter")
                    ComboBox4.SelectedIndex = 0



                    rsWakaAdo.AddNew()
                    rsWakaAdo.Fields("VorgabeMaterial").Value = "Öl SAE 15-W40"
                    rsWakaAdo.Update()

                    rsWakaAdo.AddNew()
                    rsWakaAdo.Fields("VorgabeMaterial").Value = "Öl SAE 80-W90"
                    rsWakaAdo.Update()

                    rsWakaAdo.AddNew()
                    rsWakaAdo.Fields("VorgabeMaterial").Value = "Ölfilter"
                    rsWakaAdo.Update()

                End If
            End If

            rsWakaAdo.Close()
            rsWakaAdo = Nothing

            ' The tool presets use the same pattern, with 5 English entries and 15 German ones.
            rsWakaAdo = dbOpenRs(Cn, "SELECT VorgabeWerkzeug FROM tblWartungSetup where '' & [VorgabeWerkzeug] > '' ", CursorTypeEnum.adOpenDynamic, LockTypeEnum.adLockOptimistic, CursorLocationEnum.adUseClient)
            If Not rsWakaAdo.EOF Then
                rsWakaAdo.MoveFirst()
                While Not rsWakaAdo.EOF
                    ComboBox5.Items.Add(rsWakaAdo.Fields("VorgabeWerkzeug").Value & "")
                    rsWakaAdo.MoveNext()
                End While
                ComboBox5.SelectedIndex = 0
            End If

            If Not ComboBox5.Items.Count <> 0 Then
                If Sprache = "e" Then
                    ComboBox5.Items.Add("Screwdriver - ")
                    ComboBox5.Items.Add("Screwdriver + ")
                    ComboBox5.Items.Add("Key ring width 17")
                    ComboBox5.Items.Add("Key ring width 21")
                    ComboBox5.Items.Add("mallet")
                    ComboBox5.SelectedIndex = 0
                Else
                    ComboBox5.Items.Add("Ölkanne und Einfülltrichter")
                    ComboBox5.Items.Add("Schraubendreher - ")
                    ComboBox5.Items.Add("Schraubendreher + ")
                    ComboBox5.Items.Add("Ringschlüssel SW 24")
                    ComboBox5.Items.Add("Ringschlüssel SW 21")
                    ComboBox5.Items.Add("Ringschlüssel SW 19")
                    ComboBox5.Items.Add("Ringschlüssel SW 17")
                    ComboBox5.Items.Add("Ringschlüssel SW 13")
                    ComboBox5.Items.Add("Ringschlüssel SW 10")
                    ComboBox5.Items.Add("Gabelschlüssel SW 24")
                    ComboBox5.Items.Add("Gabelschlüssel SW 21")
                    ComboBox5.Items.Add("Gabelschlüssel SW 19")
                    ComboBox5.Items.Add("Gabelschlüssel SW 17")
                    ComboBox5.Items.Add("Gabelschlüssel SW 13")
                    ComboBox5.Items.Add("Gabelschlüssel SW 10")
                    ComboBox5.SelectedIndex = 0


                    ' The saved screwdriver texts use "(-)" and "(+)", so after the first German
                    ' load the combo box shows these instead of the "- " and "+ " forms added
                    ' above.
                    rsWakaAdo.AddNew()
                    rsWakaAdo.Fields("VorgabeWerkzeug").Value = "Ölkanne und Einfülltrichter"
                    rsWakaAdo.Update()

                    rsWakaAdo.AddNew()
                    rsWakaAdo.Fields("VorgabeWerkzeug").Value = "Schraubendreher (-) "
                    rsWakaAdo.Update()

                    rsWakaAdo.AddNew()
                    rsWakaAdo.Fields("VorgabeWerkzeug").Value = "Schraubendreher (+) "
                    rsWakaAdo.Update()

                    rsWakaAdo.AddNew()
                    rsWakaAdo.Fields("VorgabeWerkzeug").Value = "Ringschlüssel SW 24"
                    rsWakaAdo.Update()

                    rsWakaAdo.AddNew()
                    rsWakaAdo.Fields("VorgabeWerkzeug").Value = "Ringschlüssel SW 21"
                    rsWakaAdo.Update()

                    rsWakaAdo.AddNew()
                    rsWakaAdo.Fields("VorgabeWerkzeug").Value = "Ringschlüssel SW 19"
                    rsWakaAdo.Update()

                    rsWakaAdo.AddNew()
                    rsWakaAdo.Fields("VorgabeWerkzeug").Value = "Ringschlüssel SW 17"
                    rsWakaAdo.Update()

                    rsWakaAdo.AddNew()
                    rsWakaAdo.Fields("VorgabeWerkzeug").Value = "Ringschlüssel SW 13"
                    rsWakaAdo.Update()

                    rsWakaAdo.AddNew()
                    rsWakaAdo.Fields("VorgabeWerkzeug").Value = "Ringschlüssel SW 10"
                    rsWakaAdo.Update()

                    rsWakaAdo.AddNew()
                    rsWakaAdo.Fields("VorgabeWerkzeug").Value = "Gabelschlüssel SW 24"
                    rsWakaAdo.Update()

                    rsWakaAdo.AddNew()
                    rsWakaAdo.Fields("VorgabeWerkzeug").Value = "Gabelschlüssel SW 21"
                    rsWakaAdo.Update()

                    rsWakaAdo.AddNew()
                    rsWakaAdo.Fields("VorgabeWerkzeug").Value = "Gabelschlüssel SW 19"
                    rsWakaAdo.Update()

                    rsWakaAdo.AddNew()
                    rsWakaAdo.Fields("VorgabeWerkzeug").Value = "Gabelschlüssel SW 17"
                    rsWakaAdo.Update()

                    rsWakaAdo.AddNew()
                    rsWakaAdo.Fields("VorgabeWerkzeug").Value = "Gabelschlüssel SW 13"
                    rsWakaAdo.Update()

                    rsWakaAdo.AddNew()
                    rsWakaAdo.Fields("VorgabeWerkzeug").Value = "Gabelschlüssel SW 10"
                    rsWakaAdo.Update()

                End If
            End If

            rsWakaAdo.Close()
            rsWakaAdo = Nothing

            ' Clears any selection in ListView2 so no maintenance entry starts out selected.
            ListView2.SelectedItems.Clear()

        End If

    End Sub

    ''' <summary>
    ''' Shows a fixed help text on which parameters suit the maintenance card: those with operating
    ''' hours or day differences rather than counters. The message is in English when Sprache is "e"
    ''' and in German otherwise.
    ''' </summary>
    Private Sub Button12_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button12.Click
        If Sprache = "e" Then
            MsgBox(
       "Do not use parameters include the counters, but include only" & vbLf &
       "parameters that Bh or day differences." & vbLf &
       "The Maintenance tab added-Bh parameters from the service start date until today." & vbLf &
       "This does not affect parameters for which only one time interval is enabled." & vbLf,
       MsgBoxStyle.Information, "Info zur Wartungskartei")
        Else
            MsgBox(
       "Verwenden Sie keine Parameter die Zähler beinhalten," & vbLf &
       "sondern nur Parameter die Bh oder Tagesdifferenzen beinhalten." & vbLf &
       "Die Wartungskartei addiert Parameter-Bh vom Wartungsstartdatum bis heute." & vbLf &
       "Davon unberührt sind Parameter, bei denen nur ein Zeit-Intervall aktiviert ist." & vbLf,
       MsgBoxStyle.Information, "Info zur Wartungskartei")
        End If


    End Sub


End Class
