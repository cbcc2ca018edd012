' The handlers of frmErstellen's unjoined events.
Partial Public Class frmErstellen

    ' A new category: a tblKAT row (KatID is its AutoNumber) and the category's data table, named by
    ' the KatID, with the two date columns DBUmstellen gives it (frmErstellen.DBUmstellen.vb). The tree shows it
    ' with its first parameter (TreeviewFüllen); CBKategorien offers it at once.
    Private Sub btKatNeu_Click(sender As Object, e As EventArgs) Handles btKatNeu.Click
        ' The prompt and title follow Sprache: "e" gives English and any other value gives German.
        ' InputBox returns an empty string when the user cancels, and the next line treats that
        ' like an empty name.
        Dim Kat As String = InputBox(IIf(Sprache = "e", "Please enter the name of the new category.", "Geben Sie bitte den Namen der neuen Kategorie ein."), IIf(Sprache = "e", "New category", "Neue Kategorie"))
        ' An empty name, or a name containing a double or single quote, semicolon, colon, bracket
        ' or brace, ends the handler without a message. A single quote would end the literal in
        ' the Find criterion below.
        If Kat = "" Or Kat.IndexOfAny(""";':[]{}".ToCharArray) >= 0 Then Exit Sub
        Dim rs As ADODB.Recordset = dbOpenRsTBL(Cn, "tblKAT", ADODB.CursorTypeEnum.adOpenDynamic, ADODB.LockTypeEnum.adLockOptimistic, ADODB.CursorLocationEnum.adUseClient)
        ' Find searches forward from the current row, so the recordset is moved to its first row
        ' before the search. On an empty table EOF is already true and no move is made.
        If Not rs.EOF Then rs.MoveFirst()
        rs.Find("KategorieName = '" & Kat & "' ")
        ' After a failed Find the recordset stands at EOF, so Neu is True only when no row has
        ' this KategorieName.
        Dim Neu As Boolean = rs.EOF
        ' The row is saved before the table is made, because the table below is named by this
        ' row's KatID. KatSort 900 stays until CallRecursive renumbers the categories in tree
        ' order.
        If Neu Then rs.AddNew() : rs.Fields("KategorieName").Value = Kat : rs.Fields("KatSort").Value = "900" : rs.Update()
        rs.Close()
        ' For a duplicate name nothing is written and no table is created; the user only gets a
        ' notice.
        If Not Neu Then MsgBox(IIf(Sprache = "e", "This category already exists.", "Diese Kategorie ist schon vorhanden."), MsgBoxStyle.Information) : Exit Sub
        Dim cat As New ADOX.Catalog
        cat.ActiveConnection = Cn
        ' getKatID(Kat) supplies the table name, so the category's data table carries the same
        ' name as its KatID.
        Dim tbl As New ADOX.Table With {.Name = getKatID(Kat), .ParentCatalog = cat}
        ' Datum and DatumWert are both fixed-length Unicode text columns of 20 characters, so
        ' DatumInDBkorrigieren compares and writes them as text.
        tbl.Columns.Append("Datum", ADOX.DataTypeEnum.adWChar, 20)
        tbl.Columns.Append("DatumWert", ADOX.DataTypeEnum.adWChar, 20)
        cat.Tables.Append(tbl)
        ' The list is refilled before the name is set as the text, so CBKategorien already holds
        ' the new entry.
        KatListefüllen()
        CBKategorien.Text = Kat
    End Sub

    Private Sub Button24_Click(sender As Object, e As EventArgs) Handles Button24.Click
        ParameterEinstellungenKopieren()
    End Sub

    Private Sub Button25_Click(sender As Object, e As EventArgs) Handles Button25.Click
        ParameterEinstellungenKopierte_Einfügen()
    End Sub

    Private Sub btDBreparieren_Click(sender As Object, e As EventArgs) Handles btDBreparieren.Click
        ' DBreparieren runs only on Yes; any other answer leaves the database as it is.
        If MsgBox(IIf(Sprache = "e", "Update the database now?", "Datenbank jetzt aktualisieren?"), MsgBoxStyle.YesNo Or MsgBoxStyle.Question, btDBreparieren.Text) = MsgBoxResult.Yes Then DBreparieren()
    End Sub

    Private Sub Button26_Click_1(sender As Object, e As EventArgs) Handles Button26.Click
        ' Clipboard.SetText throws on an empty string, so an empty label copies nothing.
        If Label48.Text <> "" Then Clipboard.SetText(Label48.Text)
    End Sub

    ' Compaction runs at the next start (frmMain.DBPress/DBTBPress), so the program is closed here.
    Private Sub Button11_Click(sender As Object, e As EventArgs) Handles Button11.Click
        ' Only OK continues. Nothing is compacted here; the two paths are only noted for the next
        ' start.
        If MsgBox(IIf(Sprache = "e", "The database is compacted at the next start. The operating log is closed now.", "Die Datenbank wird beim nächsten Start komprimiert. Das Betriebstagebuch wird jetzt beendet."), MsgBoxStyle.OkCancel Or MsgBoxStyle.Information, Button11.Text) <> MsgBoxResult.Ok Then Exit Sub
        ' Appending "" turns a Nothing path into an empty string before it is stored.
        SaveSetting("DALTETECBtNet", "frmMain", "AktuDBPress", DBDatei & "")
        SaveSetting("DALTETECBtNet", "frmMain", "AktuDBPressTB", NeuerDBNameTB & "")
        ' This form is closed before frmMain, whose closing ends the program.
        Me.Close()
        frmMain.Close()
    End Sub

    Private Sub Button17_Click(sender As Object, e As EventArgs) Handles Button17.Click
        Dim Anl As String = ComboBox8.Text
        ' An empty selection and the demo entry are never offered for deletion.
        If Anl = "" Or Anl = "Demo-Version" Then Exit Sub
        If MsgBox(IIf(Sprache = "e", "Delete the licence of '", "Lizenz von '") & Anl & IIf(Sprache = "e", "'?", "' löschen?"), MsgBoxStyle.YesNo Or MsgBoxStyle.Critical) <> MsgBoxResult.Yes Then Exit Sub
        ' Slots Liz0 to Liz20 are searched. Every slot holding this plant name is deleted, so
        ' duplicates go too, and the same index in frmMain.ArrNameAnlage is emptied to keep both
        ' in step.
        For i = 0 To 20
            If GetSetting("DALTETECBtNet", "Liz" & i, "NameAnlage", "") = Anl Then DeleteSetting("DALTETECBtNet", "Liz" & i) : frmMain.ArrNameAnlage(i) = ""
        Next
        ' The name leaves both lists even when no slot matched.
        ComboBox8.Items.Remove(Anl) : frmMain.cbMainAnlage.Items.Remove(Anl)
    End Sub

    Private Sub Button21_Click(sender As Object, e As EventArgs) Handles Button21.Click
        frmMain.OrdnerImExplorerOeffnen(Application.StartupPath)
    End Sub

    Private Sub Button34_Click(sender As Object, e As EventArgs) Handles Button34.Click
        ' Without a database path there is no folder to open.
        If DBDatei <> "" Then frmMain.OrdnerImExplorerOeffnen(System.IO.Path.GetDirectoryName(DBDatei))
    End Sub

    Private Sub Button29_Click(sender As Object, e As EventArgs) Handles Button29.Click
        MsgBox(Label62.Text & vbCrLf & vbCrLf & Label37.Text, MsgBoxStyle.Information, Button29.Text)
    End Sub

    Private Sub Button30_Click(sender As Object, e As EventArgs) Handles Button30.Click
        ' AktuBTB names the registry section whose logger flags are reset.
        Dim BTB As String = GetSetting("DALTETECBtNet", "frmMain", "AktuBTB", "")
        ' Both the active flag and the tray flag are set to False, so the logger no longer counts
        ' as running.
        SaveSetting("DALTETECBtNet", BTB, "_LoggerIstAktiv", False)
        SaveSetting("DALTETECBtNet", BTB, "_LoggerIstAktivImTray", False)
        MsgBox(IIf(Sprache = "e", "The data logger has been reset.", "Der Datenlogger wurde zurückgesetzt."), MsgBoxStyle.Information, GroupBox11.Text)
    End Sub

    Private Sub Button31_Click(sender As Object, e As EventArgs) Handles Button31.Click
        OpenFileDialog1.Filter = "Tagesbericht-Datenbank (*.mdb)|*.mdb|Alle Dateien (*.*)|*.*"
        OpenFileDialog1.InitialDirectory = Application.StartupPath
        ' Choosing a file only fills the text box; txtPfadZurDBTB_TextChanged then decides whether
        ' the save button is enabled.
        If OpenFileDialog1.ShowDialog() = DialogResult.OK Then txtPfadZurDBTB.Text = OpenFileDialog1.FileName
    End Sub

    ' The slot of the plant shown in ComboBox8 (OpenLiz1 for the open licence, else Liz<n>).
    Private Function LizSektion() As String
        ' OpenLiz1 is checked first, and only for a non-empty name. An absent NameAnlage reads as
        ' "" and would otherwise match an empty combo box.
        If GetSetting("DALTETECBtNet", "OpenLiz1", "NameAnlage", "") = ComboBox8.Text And ComboBox8.Text <> "" Then Return "OpenLiz1"
        ' The numbered slots are then searched in order, and the first match wins.
        For i = 0 To 20
            If GetSetting("DALTETECBtNet", "Liz" & i, "NameAnlage", "") = ComboBox8.Text Then Return "Liz" & i
        Next
        ' With no match at all Liz0 is returned, so reads and writes for an unknown name go to
        ' Liz0.
        Return "Liz0"
    End Function

    Private Sub btnTagesberichtDBSpeichern_Click(sender As Object, e As EventArgs) Handles btnTagesberichtDBSpeichern.Click
        ' A missing file stops the handler here, before the setting or the connection is changed.
        If Not System.IO.File.Exists(txtPfadZurDBTB.Text) Then MsgBox(IIf(Sprache = "e", "File not found.", "Datei nicht gefunden."), MsgBoxStyle.Critical) : Exit Sub
        ' The path is stored in the slot of the plant shown in ComboBox8.
        SaveSetting("DALTETECBtNet", LizSektion(), "DBPfadTB", txtPfadZurDBTB.Text)
        NeuerDBNameTB = txtPfadZurDBTB.Text
        ' Errors while closing the old connection or opening the new one are caught and dropped.
        ' The button below is disabled in either case.
        Try
            If CnTB IsNot Nothing Then CnTB.Close()
            CnTB = New ADODB.Connection
            ' CursorLocation 3 is adUseClient, the same location the recordsets in this form use.
            CnTB.Provider = "Microsoft.Jet.OLEDB.4.0" : CnTB.CursorLocation = 3
            CnTB.Properties("Data Source").Value = NeuerDBNameTB : CnTB.Open()
        Catch ex As Exception
        End Try
        ' The button is enabled again only by txtPfadZurDBTB_TextChanged.
        btnTagesberichtDBSpeichern.Enabled = False
    End Sub

    Private Sub btTBDB_NeuErstellen_Click(sender As Object, e As EventArgs) Handles btTBDB_NeuErstellen.Click
        Cursor = Cursors.WaitCursor
        ' The flag makes TB_DatenbankErstellen create a new file even where a daily-report
        ' database already exists.
        TBNeuErzwingen = True
        TB_DatenbankErstellen()
        ' Copying needs the file name that TB_DatenbankErstellen sets; when no file was made, the
        ' copy returns at once.
        TB_AlteDatenInNeueTBDatenbankKopieren()
        ' The flag is reset so that later calls create a file only where none exists.
        TBNeuErzwingen = False
        Cursor = Cursors.Default
        ' The text now equals NeuerDBNameTB, so TextChanged keeps the save button disabled.
        txtPfadZurDBTB.Text = NeuerDBNameTB
    End Sub

    Private Sub txtPfadZurDBTB_TextChanged(sender As Object, e As EventArgs) Handles txtPfadZurDBTB.TextChanged
        ' A path equal to the current database, or one that does not exist, keeps the button off;
        ' a different existing file turns it on.
        btnTagesberichtDBSpeichern.Enabled = txtPfadZurDBTB.Text <> NeuerDBNameTB And System.IO.File.Exists(txtPfadZurDBTB.Text)
    End Sub

    Private Sub ComboBox8_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboBox8.SelectedIndexChanged
        ' While KlickWegFlag is 1, a selection change loads nothing.
        If KlickWegFlag = 1 Then Exit Sub
        Dim S As String = LizSektion()
        If GetSetting("DALTETECBtNet", S, "NameAnlage", "") <> ComboBox8.Text Then Exit Sub ' a new name (Button16): no licence yet
        ' The slot's licence number and both database paths fill the fields; absent values give
        ' empty text.
        txtLizenzNr.Text = GetSetting("DALTETECBtNet", S, "LizenzNr", "")
        txtPfadZurDB.Text = GetSetting("DALTETECBtNet", S, "DBPfad", "")
        txtPfadZurDBTB.Text = GetSetting("DALTETECBtNet", S, "DBPfadTB", "")
        ' The demo entry's licence number cannot be edited.
        txtLizenzNr.Enabled = ComboBox8.Text <> "Demo-Version"
    End Sub

    ' The maintenance number is taken only by the rule that frmMain's Load applies (frmMain.Load_Shown.vb).
    Private Sub btPflegeNrFreischalten_Click(sender As Object, e As EventArgs) Handles btPflegeNrFreischalten.Click
        Dim Nr As String = Trim(txPW.Text), Ok As Boolean = False
        ' Numbers for the previous year up to two years ahead are accepted. For 2024 the check is
        ' 2024 * 697 - 187857 = 1222871, so the expected number is "1222871-24".
        For j = -1 To 2
            If Nr = (Now.Year + j) * 697 - 187857 & "-" & (Now.Year + j - 2000) Then Ok = True
        Next
        If Not Ok Then
            ' After five wrong entries the field and the button are disabled.
            AnPWFalschEingabe += 1
            If AnPWFalschEingabe >= 5 Then txPW.Enabled = False : btPflegeNrFreischalten.Enabled = False
            MsgBox(IIf(Sprache = "e", "The maintenance number is not valid.", "Die Pflegenummer ist nicht gültig."), MsgBoxStyle.Critical, lbPflegeStatus.Text)
            Exit Sub
        End If
        ' Only a number that passed the check is stored and handed to frmMain.
        SaveSetting("DALTETECBtNet", "frmMain", "PflCode", Nr)
        frmMain.PflegeNummer = Nr
        ' The first seven characters are turned back into the two-digit year: (1222871 + 187857) /
        ' 697 - 2000 = 24.
        frmMain.PflegeNummerKurz = ((CInt(Strings.Left(Nr, 7)) + 187857) / 697) - 2000
        lbPflegenummer.Text = "Ihre Programm Pflegenummer: " & Nr
        ' The status reads "Aktuell" while this year's two-digit number does not exceed the stored
        ' one; with 24 stored that holds through 2024.
        lbStatusOK.Text = "Aktuell" : lbStatusOK.Visible = (Now.Year - 2000 <= CInt(frmMain.PflegeNummerKurz))
        lbStatusAbgelaufen.Text = "Abgelaufen" : lbStatusAbgelaufen.Visible = Not lbStatusOK.Visible
        txPW.Text = ""
    End Sub

    Private Sub Button32_Click(sender As Object, e As EventArgs) Handles Button32.Click
        Try
            ' The contract PDF is opened from the program folder. If that fails, the message names
            ' the file to look for.
            Process.Start(Application.StartupPath & "\" & "Vertrag zur Pflege Rentetix_DALTETEC_Betriebstagebuch.pdf")
        Catch ex As Exception
            MsgBox("Das Dokument konnte nicht geladen werden." & vbCrLf & "Den Pflegevertrag finden Sie auch im Programmverzeichnis" & vbCrLf & "Dateiname = " & vbCrLf &
                   "'Vertrag zur Pflege Rentetix_DALTETEC_Betriebstagebuch.pdf'", MsgBoxStyle.Exclamation, "Pflegevertrag (*.pdf)")
        End Try
    End Sub

    Private Sub btHauptMenuOL_Click(sender As Object, e As EventArgs) Handles btHauptMenuOL.Click
        ' The setting defaults to True and is inverted here. This form and frmMain then both
        ' rebuild their main menu from it.
        SaveSetting("DALTETECBtNet", "frmMain", "MenuOben", Not CBool(GetSetting("DALTETECBtNet", "frmMain", "MenuOben", True)))
        HauptmenuEinstellen()
        frmMain.HauptmenuEinstellen()
    End Sub

    ''' <summary>
    ''' Nine colours at positions 0 to 8, matching cbFarben's indices and the stored scheme number.
    ''' </summary>
    Private ReadOnly MenuFarben() As Color = {Color.DimGray, Color.SlateGray, Color.DarkOliveGreen, Color.Gray, Color.Black, Color.Maroon, Color.SaddleBrown, Color.DarkGoldenrod, Color.SteelBlue}

    Private Sub cbFarben_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cbFarben.SelectedIndexChanged
        ' With no selection (-1) the sample button keeps its colour.
        If cbFarben.SelectedIndex >= 0 Then btMenu_Muster.BackColor = MenuFarben(cbFarben.SelectedIndex)
    End Sub

    Private Sub cbFarbenIcons_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cbFarbenIcons.SelectedIndexChanged
        ' Index 1 gives the colour icons; any other index, including no selection, gives the
        ' black-and-white ones.
        Dim Bild As Image = If(cbFarbenIcons.SelectedIndex = 1, IconEinstellungenFarbe.Image, IconEinstellungenSW.Image)
        If Bild IsNot Nothing Then btMenu_Muster.Image = Bild
    End Sub

    Private Sub btFarbenSchriftSpeichern_Click(sender As Object, e As EventArgs) Handles btFarbenSchriftSpeichern.Click
        ' frmMain.MainFarbe reads the scheme "0".."8" and the icon style "0"/"1" (frmMain.MainFarbe.vb).
        INI.iniW("My.Settings", "Menüfarbe", CStr(Math.Max(cbFarben.SelectedIndex, 0)), INIDatei)
        ' Math.Max stores 0 when nothing is chosen, so the stored value is never -1.
        INI.iniW("My.Settings", "MenüfarbeIcons", CStr(Math.Max(cbFarbenIcons.SelectedIndex, 0)), INIDatei)
        INI.iniW("My.Settings", "MenüSchriftGr", CStr(udGridSchrift.Value), INIDatei)
        ' frmMain applies the new values at once.
        frmMain.MainFarbe()
        ' The archive folder beside it is stored by the options' save, the stored options read back first (as
        ' choosing the Optionen tab does).
        Dim Archiv As String = txArchivPfad.Text
        ' OptionenEinlesen refills the option fields, archive folder included, so the typed folder
        ' is put back from Archiv before saving.
        OptionenEinlesen()
        txArchivPfad.Text = Archiv
        OptionenSpeichern()
    End Sub

    Private Sub btBrandLogo_Click(sender As Object, e As EventArgs) Handles btBrandLogo.Click
        OpenFileDialog1.Filter = "Logo (*.jpg)|*.jpg|Alle Dateien (*.*)|*.*"
        If OpenFileDialog1.ShowDialog() = DialogResult.OK Then txBrandLogo.Text = OpenFileDialog1.FileName
    End Sub

    Private Sub btnEntwicklerSpeichern_Click(sender As Object, e As EventArgs) Handles btnEntwicklerSpeichern.Click
        ' The Boolean values are stored as text, which CBool reads back in
        ' btnBrandEntwickler_Click.
        SaveSetting("DALTETECBtNet", "frmMain", "BrandAktivieren", cbBrandAktivieren.Checked)
        SaveSetting("DALTETECBtNet", "frmMain", "BrandZ1", txBrandZ1.Text)
        SaveSetting("DALTETECBtNet", "frmMain", "BrandZ2", txBrandZ2.Text)
        SaveSetting("DALTETECBtNet", "frmMain", "BrandZ3", txBrandZ3.Text)
        SaveSetting("DALTETECBtNet", "frmMain", "BrandZ4", txBrandZ4.Text)
        SaveSetting("DALTETECBtNet", "frmMain", "BrandLogoPfad", txBrandLogo.Text)
        SaveSetting("DALTETECBtNet", "frmMain", "BrandFensterFix", cbBrandFensterFixieren.Checked)
        ' frmMain's current position and size are stored together with the branding.
        SaveSetting("DALTETECBtNet", "frmMain", "BrandFeLeft", frmMain.Left)
        SaveSetting("DALTETECBtNet", "frmMain", "BrandFeTop", frmMain.Top)
        SaveSetting("DALTETECBtNet", "frmMain", "BrandFeHoehe", frmMain.Height)
        SaveSetting("DALTETECBtNet", "frmMain", "BrandFeBreite", frmMain.Width)
    End Sub

    ' Branding opens with the developer password, as the data logger's developer area (ZendaVex btAdministrator).
    Private Sub btnBrandEntwickler_Click(sender As Object, e As EventArgs) Handles btnBrandEntwickler.Click
        ' The branding group is enabled only on an exact match; otherwise the handler stops after
        ' the message.
        If Not tbPWAdminZugang.Text = "ADMIN_PASSWORD_PLACEHOLDER" Then MsgBox(IIf(Sprache = "e", "Wrong password.", "Falsches Passwort."), MsgBoxStyle.Critical) : Exit Sub
        ' The entered text is removed so it does not stay in the field.
        tbPWAdminZugang.Clear()
        gbEntwickler.Enabled = True
        ' Absent settings give False and empty text.
        cbBrandAktivieren.Checked = CBool(GetSetting("DALTETECBtNet", "frmMain", "BrandAktivieren", False))
        txBrandZ1.Text = GetSetting("DALTETECBtNet", "frmMain", "BrandZ1", "")
        txBrandZ2.Text = GetSetting("DALTETECBtNet", "frmMain", "BrandZ2", "")
        txBrandZ3.Text = GetSetting("DALTETECBtNet", "frmMain", "BrandZ3", "")
        txBrandZ4.Text = GetSetting("DALTETECBtNet", "frmMain", "BrandZ4", "")
        txBrandLogo.Text = GetSetting("DALTETECBtNet", "frmMain", "BrandLogoPfad", "")
        cbBrandFensterFixieren.Checked = CBool(GetSetting("DALTETECBtNet", "frmMain", "BrandFensterFix", False))
    End Sub

    Private Sub CheckBox35_MouseUp(sender As Object, e As MouseEventArgs) Handles CheckBox35.MouseUp
        ' MouseUp fires only for mouse clicks, so these four handlers keep each pair exclusive
        ' only for clicks; setting Checked in code does not run them.
        If CheckBox35.Checked Then CheckBox36.Checked = False
    End Sub

    Private Sub CheckBox36_MouseUp(sender As Object, e As MouseEventArgs) Handles CheckBox36.MouseUp
        If CheckBox36.Checked Then CheckBox35.Checked = False
    End Sub

    Private Sub CheckBox37_MouseUp(sender As Object, e As MouseEventArgs) Handles CheckBox37.MouseUp
        If CheckBox37.Checked Then CheckBox38.Checked = False
    End Sub

    Private Sub CheckBox38_MouseUp(sender As Object, e As MouseEventArgs) Handles CheckBox38.MouseUp
        If CheckBox38.Checked Then CheckBox37.Checked = False
    End Sub

    ' P1-P6 are read-only where they take a parameter: the parameter picker ComboBox6 is shown over the clicked field.
    Private Sub ParameterFeld_MouseUp(sender As Object, e As MouseEventArgs) Handles TextBox19.MouseUp, TextBox15.MouseUp, TextBox17.MouseUp, TextBox43.MouseUp, TextBox8.MouseUp, TextBox9.MouseUp
        ' Only the six parameter fields raise this event, so the cast to TextBox holds.
        Dim t As TextBox = sender
        ' Editable fields take typed values and get no picker.
        If Not t.ReadOnly Then Exit Sub
        ' SelectedIndex -1 clears the last pick, so choosing the same parameter again still
        ' commits a selection.
        ComboBox6.Location = t.Location : ComboBox6.Width = Math.Max(t.Width, 150) : ComboBox6.SelectedIndex = -1
        ' Tag holds the field's name, which ComboBox6_SelectionChangeCommitted uses to find the
        ' field again.
        ComboBox6.Tag = t.Name : ComboBox6.Visible = True : ComboBox6.BringToFront()
    End Sub

    ' The picked parameter goes into its field; in an own formula (P1) and in the 'Dann' field of Wenn-Dann
    ' it also becomes the next placeholder of ListBox2 ("a = Parameter", in frmBericht's letter order).
    Private Sub ComboBox6_SelectionChangeCommitted(sender As Object, e As EventArgs) Handles ComboBox6.SelectionChangeCommitted
        ' The field is looked up by name among GroupBox3's direct controls; an unknown name gives
        ' Nothing.
        Dim t As TextBox = GroupBox3.Controls(ComboBox6.Tag & "")
        If t Is Nothing Then Exit Sub
        t.Text = ComboBox6.Text
        ' Index 21 is the own formula and index 23 is Wenn-Dann in FormelnEinstellen. Only a
        ' non-empty pick into P1 for index 21, or into P3 for index 23, adds a placeholder.
        If ComboBox6.Text <> "" And ((t Is TextBox19 And ComboBox5.SelectedIndex = 21) Or (t Is TextBox17 And ComboBox5.SelectedIndex = 23)) Then
            ListBox2.Items.Add("abcdefghiklmnopqrstuvwxyz".Chars(ListBox2.Items.Count) & " = " & ComboBox6.Text)
        End If
        ComboBox6.Visible = False
    End Sub

    ' A double-click on a placeholder puts its letter into the formula field at the cursor.
    Private Sub ListBox2_DoubleClick(sender As Object, e As EventArgs) Handles ListBox2.DoubleClick
        ' Only the first character, the letter, is inserted, and it replaces any text selected in
        ' TextBox42.
        If ListBox2.SelectedIndex >= 0 Then TextBox42.SelectedText = Strings.Left(ListBox2.SelectedItem.ToString, 1)
    End Sub

    Private Sub ComboBox5_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboBox5.SelectedIndexChanged
        FormelnEinstellen()
    End Sub

    Private Sub cbPW_BerStufe_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cbPW_BerStufe.SelectedIndexChanged
        ' Label53 holds one description per level, one per line.
        Dim i As Integer = cbPW_BerStufe.SelectedIndex
        Dim Z() As String = Label53.Text.Split(New String() {vbCrLf}, StringSplitOptions.RemoveEmptyEntries)
        ' Empty lines are dropped by the split. When no line matches the index, the level's own
        ' text is shown.
        InfoBerStufe.Text = If(i >= 0 And i < Z.Length, Trim(Z(i)), cbPW_BerStufe.Text)
    End Sub

    ' Prepares the move to a new PC: the plant's licence data go encrypted into tblKA (read back by
    ' btnUmzugAbschließen). Load calls it with (Nothing, Nothing), so it asks nothing.
    Private Sub btNeuinstallation_Click(sender As Object, e As EventArgs) Handles btNeuinstallation.Click
        Dim S As String = LizSektion()
        ' The plant names are encrypted. The database entries hold only the file names, without
        ' the folder, and are not encrypted.
        Dim W As New Dictionary(Of String, String) From {
            {"CRYAnzeigeName", txtEncrypt(frmMain.cbMainAnlage.Text)}, {"CRYBTBOPC", txtEncrypt(GetSetting("DALTETECBtNet", S, "BTBOPC", ""))},
            {"CRYBTBtyp2", txtEncrypt(GetSetting("DALTETECBtNet", S, "BTBtyp", ""))}, {"CRYAnlagenNameGelbesFeld", txtEncrypt(frmMain.cbMainAnlage.Text)},
            {"CRYDBName", System.IO.Path.GetFileName(DBDatei & "")}, {"CRYDBNameTB", System.IO.Path.GetFileName(NeuerDBNameTB & "")}}
        Dim rs As ADODB.Recordset = dbOpenRsTBL(Cn, "tblKA", ADODB.CursorTypeEnum.adOpenDynamic, ADODB.LockTypeEnum.adLockOptimistic, ADODB.CursorLocationEnum.adUseClient)
        For Each k In W
            ' Each key is searched from the first row, so the order of the dictionary does not
            ' matter.
            If Not rs.EOF Then rs.MoveFirst()
            rs.Find("Grunddaten = '" & k.Key & "' ")
            ' A missing key gets a new row and an existing one has its GdWerte overwritten, so
            ' running this twice does not duplicate rows.
            If rs.EOF Then rs.AddNew() : rs.Fields("Grunddaten").Value = k.Key
            rs.Fields("GdWerte").Value = k.Value
            rs.Update()
        Next
        rs.Close()
        ' The message appears only for a real click, not for the call from Load.
        If sender IsNot Nothing Then MsgBox(IIf(Sprache = "e", "The move has been prepared.", "Der Umzug wurde vorbereitet."), MsgBoxStyle.Information, "Umzug")
    End Sub

End Class
