Imports ADODB

' frmModule: form events, the module switch and the small handlers of the module panels.
Partial Public Class frmModule

    ''' <summary>
    ''' Copies language and country from frmMain on every load, but opens a database only when no
    ''' connection exists yet. The path comes from the plant slot whose name equals the text of
    ''' frmMain's plant combo. With no match, DBPfad stays empty and that empty path is what Open
    ''' receives.
    ''' </summary>
    Private Sub frmModule_Load(sender As Object, e As EventArgs) Handles Me.Load
        Sprache = frmMain.Sprache
        Land = frmMain.Land
        ' FormClosed sets Cn back to Nothing, so the next Load of this form opens a fresh
        ' connection instead of reusing a closed one.
        If Cn IsNot Nothing Then Exit Sub ' already opened (a test may hand in its own)
        DBPfad = ""
        ' Slots 0 to 20 are scanned, 21 in all. Empty names are skipped, so an empty combo text
        ' never matches an unused slot. If several slots carry the same name, the last one wins.
        For i As Integer = 0 To 20
            If frmMain.ArrNameAnlage(i) <> "" AndAlso frmMain.ArrNameAnlage(i) = frmMain.cbMainAnlage.Text Then DBPfad = frmMain.ArrDBPfad(i)
        Next
        DBDatei = DBPfad
        ' Provider and Data Source have to be set before Open; the client cursor location becomes
        ' the connection's default.
        Cn = New ADODB.Connection
        With Cn
            .Provider = "Microsoft.Jet.OLEDB.4.0"
            .CursorLocation = ADODB.CursorLocationEnum.adUseClient
            .Properties("Data Source").Value = DBDatei
            .Open()
        End With
    End Sub

    ''' <summary>Opens the module that frmMain asked for (frmModuleStartModul), else the INI autostart module, else the log book.</summary>
    Private Sub frmModule_Shown(sender As Object, e As EventArgs) Handles Me.Shown
        BeginInvoke(New MethodInvoker(AddressOf StartModulOeffnen)) ' posted as .NET posts Shown: frmMain names the module after Show returns
    End Sub

    ''' <summary>
    ''' Runs after the message loop picks up the posted call. A module requested by frmMain wins.
    ''' Without one, the INI module code is used only when autostart is checked. Example: no
    ''' request, ckAutostart "1", no frmModuleAutostart key gives "10", which ModulStarten opens as
    ''' the log book.
    ''' </summary>
    Private Sub StartModulOeffnen()
        frmMain.xAktiveForm = "frmModule"
        Dim Start As String = frmMain.frmModuleStartModul
        ' Cleared at once so the request is used a single time and a later Show falls back to the
        ' INI rules.
        frmMain.frmModuleStartModul = ""
        iniR("My.Settings", "ckAutostart", "False", sb, sb.Capacity, INIDatei)
        ' "True", "-1" and "1" all count as checked. Anything else, including the default "False",
        ' leaves autostart off.
        ckAutostart.Checked = (sb.ToString = "True" OrElse sb.ToString = "-1" OrElse sb.ToString = "1")
        If Start = "" AndAlso ckAutostart.Checked Then
            iniR("My.Settings", "frmModuleAutostart", "10", sb, sb.Capacity, INIDatei)
            Start = sb.ToString
        End If
        ModulStarten(Start)
    End Sub

    ''' <summary>Codes: StarteLogbuch/10, StarteWaka/20, 30 faults, StartePlaner/40, 50 water works, 60 IQK, StarteSB/70.</summary>
    Public Sub ModulStarten(Modul As String)
        ' Codes are compared as text. Each case sets the radio and then calls its handler with
        ' Nothing, because setting Checked in code does not raise Click or MouseUp. Setting
        ' Checked still raises Modul_CheckedChanged, which clears the other radios. "10",
        ' "StarteLogbuch", an empty code and any unknown code all land in the log book case.
        Select Case Modul
            Case "StarteWaka", "20" : rbWaka.Checked = True : rbWaka_Click(Nothing, Nothing)
            Case "30" : rbStörung.Checked = True : RadioButton2_Click(Nothing, Nothing)
            Case "StartePlaner", "40" : rbPlaner.Checked = True : rbPlaner_Click(Nothing, Nothing)
            Case "50" : RBWasserWerk.Checked = True : RBWasserWerk_Click(Nothing, Nothing)
            Case "60" : RB_IQK.Checked = True : RB_IQK_Click(Nothing, Nothing)
            Case "StarteSB", "70" : rbRUEB.Checked = True : rbRUEB_Click(Nothing, Nothing)
            Case Else : RBLogbuch.Checked = True : RBLogbuch_MouseUp(Nothing, Nothing)
        End Select
    End Sub

    Private Sub frmModule_FormClosed(sender As Object, e As FormClosedEventArgs) Handles Me.FormClosed
        ' With errors resumed, a failing Close (or a Cn that is already Nothing) still lets the
        ' following resets run.
        On Error Resume Next
        Cn.Close()
        ' Needed for the early exit in frmModule_Load: only a Nothing Cn makes the next load open
        ' the database again.
        Cn = Nothing
        frmMain.xAktiveForm = ""
        frmMain.DSF = ""
    End Sub

    ''' <summary>Log book "Speichern": writes the text with date/time, keyword and creator to tblTagebuch (Uhrzeit/Datum as OLE date text, as the list reads them).</summary>
    Private Sub btKatNeu_Click(sender As Object, e As EventArgs) Handles btKatNeu.Click
        ' Text that is empty after trimming is not saved, and the memo box is left as it is.
        If Trim(txTagTextMemo.Text) = "" Then Exit Sub
        Dim Stichwort As String = ComboBox1.Text
        ' The English "Generally" and an empty keyword are both stored as "Allgemein", so rows
        ' from both languages share one keyword.
        If Stichwort = "Generally" OrElse Stichwort = "" Then Stichwort = "Allgemein"
        ' The creator box wins; otherwise the logged-in person is used, and & "" turns a Nothing
        ' there into an empty string.
        Dim Person As String = If(txLogErsteller.Text <> "", txLogErsteller.Text, frmMain.ZugangPerson & "")
        Dim rs As ADODB.Recordset = dbOpenRsTBL(Cn, "tblTagebuch", CursorTypeEnum.adOpenDynamic, LockTypeEnum.adLockOptimistic, CursorLocationEnum.adUseClient)
        rs.AddNew()
        ' The full OLE date, including the time fraction, is formatted with a point and then
        ' turned into a comma. Example: 45000.75, which is 18:00 on that day, is stored as
        ' "45000,75". BemerkungenBerichteLaden turns the comma back into a point.
        rs.Fields("Uhrzeit").Value = Replace(DateTimePicker1.Value.ToOADate.ToString(Globalization.CultureInfo.InvariantCulture), ".", ",")
        ' Int drops the time fraction, so the same entry gets Datum "45000".
        rs.Fields("Datum").Value = CStr(CLng(Int(DateTimePicker1.Value.ToOADate)))
        rs.Fields("Stichwort").Value = Stichwort
        rs.Fields("PersonA").Value = Person
        rs.Fields("TagTextMemo").Value = txTagTextMemo.Text
        rs.Update()
        rs.Close()
        ' Only the text is cleared; keyword, creator and picker keep their values for the next
        ' entry.
        txTagTextMemo.Text = ""
        LogbuchDBLaden()
    End Sub

    ''' <summary>Hides every module panel before one module is shown.</summary>
    Sub ModuleAufraeumen()
        ' Dock is reset as well as Visible, so the one panel a module later docks to Fill is the
        ' only one filling the form.
        For Each p As Panel In New Panel() {PanelLogbuch, PanelWaka, PanelWakaEinstellungen, PanelPlaner, PanelWWerk, PanelIQK, PanelRUEB}
            p.Visible = False
            p.Dock = DockStyle.None
        Next
    End Sub

    Sub LogbuchDBLaden()
        frmMain.DSF = "Logbuch" ' the printout frmPE makes of the list (nothing else names it)
        ' The list is rebuilt by calling TextBox2's TextChanged handler directly, with Nothing as
        ' sender and args.
        TextBox2_TextChanged(Nothing, Nothing)
    End Sub

    ''' <summary>Log book category "comments from the reports": the report comments are the daily-report notes (tblTagebuch rows
    ''' whose keyword is a report name are not kept apart), so the list shows the log book rows of the reports' keyword.</summary>
    Sub BemerkungenBerichteLaden()
        ' Only rows whose Stichwort equals the combo text exactly are listed.
        Dim Kat As String = ComboBox1.Text
        ' The grid is rebuilt from scratch: 8 columns and one fixed header row, so data rows start
        ' at index 1.
        GridWeitere.Cols.Clear()
        GridWeitere.Rows.Clear()
        GridWeitere.AddCols(8)
        GridWeitere.AddRows(1)
        GridWeitere.Rows(0).Fixed = True
        Dim Kopf() As String = If(Sprache = "e", {"Day", "Date", "Time", "Text", "Category", "Creator", "ID", "DatumZeit"}, {"Tag", "Datum", "Uhrzeit", "Text", "Kategorie", "Ersteller", "ID", "DatumZeit"})
        For c As Integer = 0 To 7
            GridWeitere.Cells(c, 0).Value = Kopf(c)
        Next
        GridWeitere.Cols(3).Width = 380
        ' ID and the raw date value stay in the grid but are hidden with width 0.
        GridWeitere.Cols(6).Width = 0
        GridWeitere.Cols(7).Width = 0
        ' The whole table is read newest first by Uhrzeit, and the keyword filter runs in the loop
        ' rather than in the SQL.
        Dim rs As ADODB.Recordset = dbOpenRs(Cn, "SELECT * FROM tblTagebuch ORDER by Uhrzeit desc", CursorTypeEnum.adOpenDynamic, LockTypeEnum.adLockOptimistic, CursorLocationEnum.adUseClient)
        Do While Not rs.EOF
            ' MoveNext has to come before Continue Do, or the loop would test the same row
            ' forever.
            If rs.Fields("Stichwort").Value & "" <> Kat Then rs.MoveNext() : Continue Do
            ' The comma is turned back into a point because Val only reads a point. "45000,75"
            ' becomes "45000.75", and Val gives 45000.75, which FromOADate shows as 18:00.
            Dim z As String = Replace(rs.Fields("Uhrzeit").Value & "", ",", ".")
            Dim r As Integer = GridWeitere.Rows.Count
            GridWeitere.AddRows(1)
            ' A non-numeric Uhrzeit still adds the row, but day, date and time stay blank.
            If IsNumeric(z) Then
                Dim d As Date = Date.FromOADate(Val(z))
                GridWeitere.Cells(0, r).Value = Format(d, "ddd")
                GridWeitere.Cells(1, r).Value = Format(d, "dd.MM.yyyy")
                GridWeitere.Cells(2, r).Value = Format(d, "HH:mm")
            End If
            GridWeitere.Cells(3, r).Value = rs.Fields("TagTextMemo").Value & ""
            GridWeitere.Cells(4, r).Value = rs.Fields("Stichwort").Value & ""
            GridWeitere.Cells(5, r).Value = rs.Fields("PersonA").Value & ""
            GridWeitere.Cells(6, r).Value = rs.Fields("ID").Value & ""
            GridWeitere.Cells(7, r).Value = z
            rs.MoveNext()
        Loop
        rs.Close()
    End Sub

    ''' <summary>The nameplate, maker and work-instruction texts of the chosen parameter (tblBt, as frmPE prints them).</summary>
    Sub RTFBoxenLaden()
        ' The boxes are cleared first, so an empty parameter or a parameter without a row leaves
        ' them blank.
        RTBTypenschild.Text = "" : RTBHerstellerdaten.Text = "" : RTBArbeitsanweisung.Text = ""
        If WakaParameter = "" Then Exit Sub
        Dim rs As ADODB.Recordset = dbOpenRsTBL(Cn, "tblBt", CursorTypeEnum.adOpenDynamic, LockTypeEnum.adLockOptimistic, CursorLocationEnum.adUseClient)
        ' Find needs a current record, hence the EOF check first. Doubling quotes keeps a
        ' parameter with an apostrophe inside one string literal. If no row matches, Find leaves
        ' EOF true.
        If Not rs.EOF Then rs.Find("Parameter = '" & Replace(WakaParameter, "'", "''") & "'")
        If Not rs.EOF Then
            RtfSetzen(RTBTypenschild, rs.Fields("WakaMemo").Value & "")
            RtfSetzen(RTBHerstellerdaten, rs.Fields("Anschrift").Value & "")
            RtfSetzen(RTBArbeitsanweisung, rs.Fields("WakaWartungsarbeiten").Value & "")
        End If
        rs.Close()
    End Sub

    ''' <summary>
    ''' Text starting with "{\rtf" is tried as RTF. If the box rejects it, the text falls through
    ''' and is shown as plain text, so the RTF source becomes visible. Callers pass field &amp; "",
    ''' so Text is never Nothing here.
    ''' </summary>
    Private Sub RtfSetzen(Box As RichTextBox, Text As String)
        If Text.StartsWith("{\rtf") Then
            Try
                Box.Rtf = Text
                Exit Sub
            Catch ex As Exception
            End Try
        End If
        Box.Text = Text
    End Sub

    ''' <summary>Tab 1 lists the maintenances done, tab 2 the faults.</summary>
    Private Sub TabControl2_Click(sender As Object, e As EventArgs) Handles TabControl2.Click
        ' Index 0 goes to the Else branch. Index 2 loads the fault tree before the fault list.
        If TabControl2.SelectedIndex = 1 Then
            frmMain.DSF = "WakaGemachteWartungen"
            GemachteWartungen()
        ElseIf TabControl2.SelectedIndex = 2 Then
            StörungBaumFüllen()
            StörungLaden() ' sets DSF "WakaStoerungen"
        Else
            CheckBox3_MouseUp(Nothing, Nothing) ' DSF: the list or the chosen parameter's card
        End If
    End Sub

    Private Sub rbPlaner_Click(sender As Object, e As EventArgs) Handles rbPlaner.Click
        ToolStripStatusLabel1.Text = ""
        ModuleAufraeumen()
        ' Each option box is restored from the INI under its own control name, with its current
        ' state as the default. The access is late-bound through Object.
        For Each cb As Object In New Object() {cbPlanerErlTermAnz, cbPlanerNurTerm, cbPlanerTermNurAbgel, cbPlanerAlleTerm, cbPlanerJahrFilter}
            iniR("My.Settings", cb.Name, CStr(cb.Checked), sb, sb.Capacity, INIDatei)
            cb.Checked = (sb.ToString = "True" OrElse sb.ToString = "-1" OrElse sb.ToString = "1")
        Next
        ' The creator is prefilled only when someone is logged in; otherwise the previous text
        ' stays.
        If frmMain.ZugangPerson <> "" Then cbErsteller.Text = frmMain.ZugangPerson
        ' the recurrences whose first letter Button42 stores (Button48 shows them again)
        If cbPlanerWhg.Items.Count = 0 Then cbPlanerWhg.Items.AddRange(If(Sprache = "e", New Object() {"N = no", "D = daily", "W = weekly", "M = monthly", "Q = quarterly", "H = half-yearly", "A = annually", "2 = two Years"},
                                                                           New Object() {"K = keine", "T = täglich", "W = wöchentlich", "M = monatlich", "V = vierteljährlich", "H = halbjährlich", "J = jährlich", "Z = 2 Jahre"}))
        ' The recurrence items are added only once, so they keep the language of the first
        ' opening. The first item, "none", becomes the default.
        If cbPlanerWhg.SelectedIndex < 0 Then cbPlanerWhg.SelectedIndex = 0
        dtpPlanerTermin.Value = Now
        PanelPlaner.Visible = True
        PanelPlaner.Dock = DockStyle.Fill
        PlanerLaden()
    End Sub

    Private Sub rbPlaner_CheckedChanged(sender As Object, e As EventArgs) Handles rbPlaner.CheckedChanged
    End Sub

    ' The module selectors stand in different group boxes: one chosen clears the others.
    Private Sub Modul_CheckedChanged(sender As Object, e As EventArgs) Handles RBLogbuch.CheckedChanged, rbWaka.CheckedChanged, rbStörung.CheckedChanged, rbPlaner.CheckedChanged, RBWasserWerk.CheckedChanged, RB_IQK.CheckedChanged, rbRUEB.CheckedChanged
        ' Unchecking events are ignored. The loop below unchecks the other radios, each of which
        ' raises this handler again, and the early exit stops that second round.
        If Not CType(sender, RadioButton).Checked Then Exit Sub
        For Each rb As RadioButton In New RadioButton() {RBLogbuch, rbWaka, rbStörung, rbPlaner, RBWasserWerk, RB_IQK, rbRUEB}
            If rb IsNot sender Then rb.Checked = False
        Next
    End Sub

    ''' <summary>Marks the focused planner row done: SchichtID 1, DatumWert = now, done by, notes.</summary>
    Private Sub btnErledigt_Click(sender As Object, e As EventArgs) Handles btnErledigt.Click
        ' Row 0 is the fixed header, so a focus row below 1 means no task is chosen.
        Dim y As Integer = GridPlaner.FocusCell.Y
        If y < 1 Then Exit Sub
        ' The record ID sits in column 8. An empty cell gives Val 0, so Find then looks for ID =
        ' 0.
        Dim ID As String = GridPlaner.Cells(8, y).Value & ""
        Dim rs As ADODB.Recordset = dbOpenRsTBL(Cn, "tblArbeit", CursorTypeEnum.adOpenDynamic, LockTypeEnum.adLockOptimistic, CursorLocationEnum.adUseClient)
        If Not rs.EOF Then rs.Find("ID = " & CLng(Val(ID)))
        If Not rs.EOF Then
            rs.Fields("SchichtID").Value = "1"
            ' Without an invariant culture, ToString gives either a point or a comma. Replace
            ' brings both forms to a comma, the same form the log book stores.
            rs.Fields("DatumWert").Value = Replace(Now.ToOADate.ToString, ".", ",")
            rs.Fields("WeisungPerson").Value = cbErledigtName.Text & ""
            rs.Fields("PlanerBemerkungen").Value = txErledigtBemerkungen.Text & ""
            rs.Update()
        End If
        rs.Close()
        ' Only the notes are cleared; the done-by name is kept for the next task.
        txErledigtBemerkungen.Text = ""
        PlanerLaden()
    End Sub

    Private Sub GridPlaner_CellClick(sender As Object, e As dalneVia.CellClickEventArgs) Handles GridPlaner.CellClick
        Dim y As Integer = GridPlaner.FocusCell.Y
        ' Clicks on the header or outside the rows change nothing.
        If y < 1 OrElse y >= GridPlaner.Rows.Count Then Exit Sub
        ' A row counts as open when column 0 reads "Nein" or "No", so both languages work. Done
        ' rows copy their done-by name (column 6) and notes (column 9) into the fields. The done
        ' button is enabled only for open rows.
        Dim Offen As Boolean = (GridPlaner.Cells(0, y).Value & "" = "Nein" OrElse GridPlaner.Cells(0, y).Value & "" = "No")
        If Not Offen Then
            cbErledigtName.Text = GridPlaner.Cells(6, y).Value & ""
            txErledigtBemerkungen.Text = GridPlaner.Cells(9, y).Value & ""
        End If
        btnErledigt.Enabled = Offen
    End Sub

    Private Sub GridPlaner_MouseDoubleClick(sender As Object, e As MouseEventArgs) Handles GridPlaner.MouseDoubleClick
        ' CellDoubleClick already shows the task text.
    End Sub

    Private Sub GridStörung_MouseDoubleClick(sender As Object, e As MouseEventArgs) Handles GridStörung.MouseDoubleClick
        StörungMaßnahmeLaden()
    End Sub

    Private Sub Button28_Click(sender As Object, e As EventArgs) Handles Button28.Click
        If TreeView1.SelectedNode IsNot Nothing Then ComboStörParameter.Text = TreeView1.SelectedNode.Text
    End Sub

    Private Sub RTBTypenschild_MouseEnter(sender As Object, e As EventArgs) Handles RTBTypenschild.MouseEnter
        ' The nameplate box takes focus as soon as the mouse enters it, without a click.
        RTBTypenschild.Focus()
    End Sub

    Private Sub Button38_Click(sender As Object, e As EventArgs) Handles Button38.Click
        DTPFilter.Value = Now
    End Sub

    ' ---- wells: period buttons, pickers and radios reload the list
    Private Sub BQZeitraum(VonMonat As Integer, BisMonat As Integer)
        ' The year comes from the current From picker. From becomes the 1st of VonMonat, and To
        ' becomes the last day of BisMonat at 23:59:59. Example: (4, 6) gives 1 April to 30 June
        ' 23:59:59, and DaysInMonth handles leap-year Februaries. While the panel is visible, each
        ' picker change also reloads through DTPBQvonbis_ValueChanged.
        Dim j As Integer = DTPBQvon.Value.Year
        rbBQ_Zeitraum.Checked = True
        DTPBQvon.Value = New Date(j, VonMonat, 1)
        DTPBQbis.Value = New Date(j, BisMonat, Date.DaysInMonth(j, BisMonat), 23, 59, 59)
        LVBrunnen_Einlesen()
    End Sub
    Private Sub Button50_Click(sender As Object, e As EventArgs) Handles Button50.Click
        BQZeitraum(1, 12)
    End Sub
    Private Sub Button51_Click(sender As Object, e As EventArgs) Handles Button51.Click
        BQZeitraum(1, 3)
    End Sub
    Private Sub Button52_Click(sender As Object, e As EventArgs) Handles Button52.Click
        BQZeitraum(4, 6)
    End Sub
    Private Sub Button53_Click(sender As Object, e As EventArgs) Handles Button53.Click
        ' Button53 sets the fourth quarter and Button54 the third.
        BQZeitraum(10, 12)
    End Sub
    Private Sub Button54_Click(sender As Object, e As EventArgs) Handles Button54.Click
        BQZeitraum(7, 9)
    End Sub
    Private Sub DTPBQvonbis_ValueChanged(sender As Object, e As EventArgs) Handles DTPBQvon.ValueChanged, DTPBQbis.ValueChanged
        ' Changes made while the panel is hidden neither correct the range nor reload.
        If Not PanelWWerk.Visible Then Exit Sub
        ' To is never earlier than From. Setting it raises this handler again, which then finds
        ' the range in order.
        If DTPBQbis.Value < DTPBQvon.Value Then DTPBQbis.Value = DTPBQvon.Value
        rbBQ_Zeitraum.Checked = True
        LVBrunnen_Einlesen()
    End Sub
    Private Sub DTPBQmonat_ValueChanged(sender As Object, e As EventArgs) Handles DTPBQmonat.ValueChanged
        If Not PanelWWerk.Visible Then Exit Sub
        rbBQ_Monat.Checked = True
        LVBrunnen_Einlesen()
    End Sub
    Private Sub rbBQ_MouseUp(sender As Object, e As MouseEventArgs) Handles rbBQ_Monat.MouseUp, rbBQ_Zeitraum.MouseUp, rbBQ_MonatsWerte.MouseUp, rbBQ_TagWerte.MouseUp
        LVBrunnen_Einlesen()
    End Sub
    Private Sub cbBQ_Bez_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cbBQ_Bez.SelectedIndexChanged
        ' The two well lists are matched by position, not by text. An index of -1 clears the
        ' selection in the setup combo too.
        If cbBQ_Bez.SelectedIndex < cbBQE_BQBez.Items.Count Then cbBQE_BQBez.SelectedIndex = cbBQ_Bez.SelectedIndex
        LVBrunnen_Einlesen()
    End Sub

    ''' <summary>Loads the well's setup row (tblBrunnenSetup, by bName); also called with Nothing by TabControl4_Click.</summary>
    Private Sub cbBQE_BQBez_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cbBQE_BQBez.SelectedIndexChanged
        If cbBQE_BQBez.Text = "" Then Exit Sub
        Dim rs As ADODB.Recordset = dbOpenRsTBL(Cn, "tblBrunnenSetup", CursorTypeEnum.adOpenDynamic, LockTypeEnum.adLockOptimistic, CursorLocationEnum.adUseClient)
        ' If no setup row matches, the fields keep the values of the previously shown well.
        If Not rs.EOF Then rs.Find("bName = '" & Replace(cbBQE_BQBez.Text, "'", "''") & "'")
        If Not rs.EOF Then
            cbBQE_BQKennzahl.Text = FeldOderLeer(rs, "bKennzahl")
            cbBQE_Entnahme.Text = FeldOderLeer(rs, "bEntnahme")
            cbBQE_Schüttung.Text = FeldOderLeer(rs, "bSchuettung")
            cbBQE_Temp.Text = FeldOderLeer(rs, "bTemp")
            cbBQE_Wasserstand.Text = FeldOderLeer(rs, "bWasserstand")
            cbBQE_ls.Text = FeldOderLeer(rs, "bls")
            txBQE_Bem.Text = FeldOderLeer(rs, "bBem")
        End If
        rs.Close()
    End Sub

    ''' <summary>
    ''' Any exception, such as a column the table lacks, yields an empty string instead of stopping
    ''' the load.
    ''' </summary>
    Private Function FeldOderLeer(rs As ADODB.Recordset, Name As String) As String
        Try
            Return rs.Fields(Name).Value & ""
        Catch ex As Exception
            Return ""
        End Try
    End Function

    Private Sub cbBQE_BQKennzahl_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cbBQE_BQKennzahl.SelectedIndexChanged
        ' 1230 spring / 4120 spring drain have a yield, 4110 well / 1131 gauge a water level.
        Dim k As String = Strings.Left(cbBQE_BQKennzahl.Text, 4)
        ' The first four characters decide. Yield is disabled for 4110 and 1131, and water level
        ' only for 1230. Every other code, 4120 included, enables both.
        cbBQE_Schüttung.Enabled = (k <> "4110" AndAlso k <> "1131")
        cbBQE_Wasserstand.Enabled = (k <> "1230")
    End Sub

    Private Sub butBQE_Speichern_Click(sender As Object, e As EventArgs) Handles butBQE_Speichern.Click
        If cbBQE_BQBez.Text = "" Then Exit Sub
        Dim rs As ADODB.Recordset = dbOpenRsTBL(Cn, "tblBrunnenSetup", CursorTypeEnum.adOpenDynamic, LockTypeEnum.adLockOptimistic, CursorLocationEnum.adUseClient)
        If Not rs.EOF Then rs.Find("bName = '" & Replace(cbBQE_BQBez.Text, "'", "''") & "'")
        ' When no row has this name (or the table is empty), a new row is added with the name.
        ' Otherwise the found row is overwritten.
        If rs.EOF Then rs.AddNew() : rs.Fields("bName").Value = cbBQE_BQBez.Text
        ' Pairs of column name and control. Each write has its own Try, so a missing or unfitting
        ' column skips only that field, and Update still runs.
        For Each f In New Object()() {New Object() {"bKennzahl", cbBQE_BQKennzahl}, New Object() {"bEntnahme", cbBQE_Entnahme}, New Object() {"bSchuettung", cbBQE_Schüttung}, New Object() {"bTemp", cbBQE_Temp}, New Object() {"bWasserstand", cbBQE_Wasserstand}, New Object() {"bls", cbBQE_ls}, New Object() {"bBem", txBQE_Bem}}
            Try
                rs.Fields(CStr(f(0))).Value = CType(f(1), Control).Text
            Catch ex As Exception
            End Try
        Next
        rs.Update()
        rs.Close()
        ' The setup tab is refreshed through its click handler after saving.
        TabControl4_Click(Nothing, Nothing)
    End Sub

    Private Sub butBQ_ExportDatei_Click(sender As Object, e As EventArgs) Handles butBQ_ExportDatei.Click
        Try
            ' Export errors, such as an unwritable folder, are shown in a message box instead of
            ' stopping the form.
            Dim Datei As String = ListViewExport(lvBrunnen, "Brunnen")
            MsgBox(If(Sprache = "e", "Exported to ", "Exportiert nach ") & Datei, MsgBoxStyle.Information)
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Exclamation, If(Sprache = "e", "Unable to export", "Export nicht möglich"))
        End Try
    End Sub

    Private Sub butBQ_ExportSebam_Click(sender As Object, e As EventArgs) Handles butBQ_ExportSebam.Click
        ' ListViewText always ends the header line with a newline, so SetText never receives an
        ' empty string.
        Clipboard.SetText(ListViewText(lvBrunnen))
    End Sub

    ''' <summary>Tab-separated text of a list with its column heads.</summary>
    Function ListViewText(lv As ListView) As String
        Dim t As New System.Text.StringBuilder
        ' The first line holds the column heads. Each item line joins all its subitems, the first
        ' of which is the item text. Items with fewer subitems give shorter lines.
        t.AppendLine(String.Join(vbTab, lv.Columns.Cast(Of ColumnHeader).Select(Function(c) c.Text)))
        For Each it As ListViewItem In lv.Items
            t.AppendLine(String.Join(vbTab, it.SubItems.Cast(Of ListViewItem.ListViewSubItem).Select(Function(s) s.Text)))
        Next
        Return t.ToString
    End Function

    Function ListViewExport(lv As ListView, Name As String) As String
        ' The archive folder is read from the INI, with the program folder as default. A folder
        ' that does not exist also falls back to the program folder.
        iniR("My.Settings", "ArchivPfad", Application.StartupPath, sb, sb.Capacity, INIDatei)
        Dim Ordner As String = If(System.IO.Directory.Exists(sb.ToString), sb.ToString, Application.StartupPath)
        ' The name has the form Name_yyyyMMdd_HHmmss.txt. WriteAllText overwrites, so two exports
        ' within the same second share one file.
        Dim Datei As String = System.IO.Path.Combine(Ordner, Name & "_" & Format(Now, "yyyyMMdd_HHmmss") & ".txt")
        System.IO.File.WriteAllText(Datei, ListViewText(lv))
        Return Datei
    End Function

    ''' <summary>
    ''' Returns True when a process with either name runs natively, or when a mono or mono-sgen
    ''' process has "&lt;name&gt;.exe" in its command line. The mono scan is repeated for each name.
    ''' Where /proc does not exist, File.Exists is False and only the native check counts.
    ''' </summary>
    Private Function IsDataLoggerRunning() As Boolean
        For Each n As String In New String() {"ZendaVex", "FennoTia"}
            If Process.GetProcessesByName(n).Length > 0 Then Return True
            ' under Mono the logger runs as "mono ... ZendaVex.exe" (Debian: mono-sgen)
            For Each p As Process In Process.GetProcessesByName("mono").Concat(Process.GetProcessesByName("mono-sgen"))
                Try
                    ' Contains matches anywhere in the argument list, so a path that merely
                    ' includes the name also counts. A process that ends between listing and
                    ' reading throws, and that error is ignored.
                    If System.IO.File.Exists("/proc/" & p.Id & "/cmdline") AndAlso System.IO.File.ReadAllText("/proc/" & p.Id & "/cmdline").Contains(n & ".exe") Then Return True
                Catch ex As Exception
                End Try
            Next
        Next
        Return False
    End Function

End Class

''' <summary>Shows a longer text (a planner task) read-only.</summary>
Public Class frmTextPassage
    Inherits System.Windows.Forms.Form
    ''' <summary>
    ''' One multiline read-only box with a vertical scroll bar fills the whole form; the caller sets
    ''' its text.
    ''' </summary>
    Friend WithEvents txTextpassage As New TextBox With {.Multiline = True, .ReadOnly = True, .ScrollBars = ScrollBars.Vertical, .Dock = DockStyle.Fill, .Font = New Drawing.Font("Microsoft Sans Serif", 9.75!)}
    ''' <summary>
    ''' The client area is 520 by 420, and the form opens centred over its parent.
    ''' </summary>
    Public Sub New()
        Me.Text = "Text"
        Me.ClientSize = New Drawing.Size(520, 420)
        Me.StartPosition = FormStartPosition.CenterParent
        Me.Controls.Add(txTextpassage)
    End Sub
End Class
