Imports ADODB

' frmModule: the maintenances done (tblWartung) and the water works' filter log (tblFilter, names in tblFilterSetup,
' units in the INI).
' A done maintenance in tblWartung: Parameter, DBNr, Wert = task 1-3, TagText = component/work, TagTextMemo = remarks,
' Res200 = fitter, Res20 = day (OLE day number, as the Waka start dates), BeiTage = days of the interval run,
' BeiBh = hour counter, Störung = kind (interval / service maintenance).
Partial Public Class frmModule

    ''' <summary>Button23 stores the maintenance of the chosen GridWaka task and restarts its interval on the
    ''' maintenance date; Button24 (service maintenance) stores it and leaves the interval running.</summary>
    Private Sub Button23_Click(sender As Object, e As EventArgs) Handles Button23.Click, Button24.Click
        ' FocusCell.Y is the focused row. Row 0 is the header, and a row with an empty column 1
        ' (the task number) has nothing to save, so either case ends the click before anything is
        ' written.
        Dim y As Integer = GridWaka.FocusCell.Y
        If y < 1 OrElse GridWaka.Cells(1, y).Value & "" = "" Then Exit Sub
        Dim Nr As String = GridWaka.Cells(1, y).Value & ""
        Dim DBNr As String = GridWaka.Cells(10, y).Value & ""
        ' Int drops the time part of the OLE date, so Tag is a whole day number. For example, a
        ' date whose OLE value is 45000.6 is stored as 45000.
        Dim Tag As Long = CLng(Int(DTPWartungsDatum.Value.ToOADate))
        ' Column 9 holds this task's interval start day. BeiTage is Tag minus that start: a start
        ' of 45000 and a maintenance on 45030 gives 30. A start that is not numeric leaves BeiTage
        ' empty.
        Dim Start As String = GridWaka.Cells(9, y).Value & ""
        Dim rs As ADODB.Recordset = dbOpenRsTBL(Cn, "tblWartung", CursorTypeEnum.adOpenDynamic, LockTypeEnum.adLockOptimistic, CursorLocationEnum.adUseClient)
        rs.AddNew()
        rs.Fields("Parameter").Value = GridWaka.Cells(2, y).Value & ""
        rs.Fields("DBNr").Value = DBNr
        rs.Fields("Wert").Value = Nr
        rs.Fields("TagText").Value = TextBox5.Text
        rs.Fields("TagTextMemo").Value = TextBox6.Text
        rs.Fields("Res200").Value = ComboMonteur.Text
        rs.Fields("Res20").Value = CStr(Tag)
        rs.Fields("BeiTage").Value = If(IsNumeric(Start), CStr(Tag - CLng(Start)), "")
        rs.Fields("BeiBh").Value = txWakaAktuBh.Text
        ' The kind text depends on the button and on the language flag Sprache at saving time.
        ' GemachteWartungen shows it exactly as stored.
        rs.Fields("Störung").Value = If(sender Is Button24, If(Sprache = "e", "Service", "Servicewartung"), If(Sprache = "e", "Interval", "Intervallwartung"))
        rs.Update()
        rs.Close()
        ' Only Button23 restarts the interval. It looks up the tblBt row by DBNr and writes the
        ' maintenance day into the column Waka<Nr>StartDatum, where Nr is the task number 1-3 from
        ' column 1.
        If sender IsNot Button24 Then
            rs = dbOpenRsTBL(Cn, "tblBt", CursorTypeEnum.adOpenDynamic, LockTypeEnum.adLockOptimistic, CursorLocationEnum.adUseClient)
            ' Find is only run when the table has rows. EOF after Find means no row has this DBNr,
            ' and then no start date is written.
            If Not rs.EOF Then rs.Find("DBNr = '" & DBNr & "'")
            If Not rs.EOF Then
                rs.Fields("Waka" & Nr & "StartDatum").Value = CStr(Tag)
                rs.Update()
            End If
            rs.Close()
        End If
        ' Only the remarks are cleared; the work text in TextBox5 stays. WakaLaden runs after both
        ' recordsets are closed.
        TextBox6.Text = ""
        WakaLaden()
    End Sub

    ''' <summary>A click on a task row selects it as the arrow keys do, so Button23/24 save the row whose
    ''' work text WakaSelekt put into TextBox5.</summary>
    Private Sub GridWaka_CellClick(sender As Object, e As dalneVia.CellClickEventArgs) Handles GridWaka.CellClick
        WakaSelekt()
    End Sub

    ''' <summary>Lists the maintenances done in GridWaka2 (newest first), for the parameter of ComboBox6 (empty: all),
    ''' the year of DTPJahr when CheckBox4 is set, and the text of TextBox8. Column 9 holds the row's ID.</summary>
    Sub GemachteWartungen()
        ' The selection is saved before ComboBox6 is refilled so it can be chosen again at the
        ' end. If that parameter no longer occurs, IndexOf gives -1 and Math.Max falls back to
        ' index 0, the empty entry meaning all.
        Dim Wahl As String = ComboBox6.Text
        Label33.Text = If(Sprache = "e", "Year", "Jahr")
        Label34.Text = "Parameter"
        Label42.Text = If(Sprache = "e", "Search", "Suchen")
        ComboBox6.Items.Clear()
        ComboBox6.Items.Add("")
        GridWaka2.Cols.Clear()
        GridWaka2.Rows.Clear()
        ' Ten columns with row 0 fixed as the header. The width 0 of column 9 hides the ID that
        ' btnGemachteWartungDelete reads.
        GridWaka2.AddCols(10)
        GridWaka2.AddRows(1)
        GridWaka2.Rows(0).Fixed = True
        Dim Kopf() As String = If(Sprache = "e", {"Parameter", "Component - Maintenance work", "No.", "Date", "at days", "at h", "Remarks", "Fitter", "Kind", "ID"},
                                                 {"Parameter", "Bauteil - Wartungsarbeit", "Nr.", "Datum", "bei Tagen", "bei Bh", "Bemerkungen", "Monteur", "Art", "ID"})
        Dim Breite() As Integer = {180, 220, 35, 85, 70, 70, 250, 110, 120, 0}
        For c As Integer = 0 To 9
            GridWaka2.Cells(c, 0).Value = Kopf(c)
            GridWaka2.Cols(c).Width = Breite(c)
        Next
        ' Sorted by day descending and, within a day, by ID descending, so the latest saved entry
        ' of a day comes first.
        Dim rs As ADODB.Recordset = dbOpenRs(Cn, "SELECT * FROM tblWartung ORDER BY Res20 DESC, ID DESC", CursorTypeEnum.adOpenDynamic, LockTypeEnum.adLockOptimistic, CursorLocationEnum.adUseClient)
        Do While Not rs.EOF
            Dim p As String = rs.Fields("Parameter").Value & ""
            ' The parameter list is filled from every row before the filters are applied, so a
            ' parameter stays selectable even when the current filter hides its rows.
            If p <> "" AndAlso Not ComboBox6.Items.Contains(p) Then ComboBox6.Items.Add(p)
            ' A Res20 that is empty or not numeric gives 0. Such a row shows no date and is always
            ' dropped while the year filter is on.
            Dim Tag As Double = Val(rs.Fields("Res20").Value & "")
            Dim z() As String = {p, rs.Fields("TagText").Value & "", rs.Fields("Wert").Value & "", If(Tag > 0, Format(Date.FromOADate(Tag), "dd.MM.yyyy"), ""),
                                 rs.Fields("BeiTage").Value & "", rs.Fields("BeiBh").Value & "", rs.Fields("TagTextMemo").Value & "", rs.Fields("Res200").Value & "",
                                 rs.Fields("Störung").Value & "", rs.Fields("ID").Value & ""}
            ' A row is listed only if it passes all three tests: parameter, year and search text.
            ' The search runs over the first nine columns joined with spaces, ignoring case, so
            ' the hidden ID is never matched.
            If (Wahl = "" OrElse p = Wahl) AndAlso (Not CheckBox4.Checked OrElse (Tag > 0 AndAlso Date.FromOADate(Tag).Year = DTPJahr.Value.Year)) AndAlso
               (TextBox8.Text = "" OrElse String.Join(" ", z, 0, 9).IndexOf(TextBox8.Text, StringComparison.CurrentCultureIgnoreCase) >= 0) Then
                ' The row count before AddRows is the index of the row about to be added.
                Dim r As Integer = GridWaka2.Rows.Count
                GridWaka2.AddRows(1)
                For c As Integer = 0 To 9
                    GridWaka2.Cells(c, r).Value = z(c)
                Next
            End If
            rs.MoveNext()
        Loop
        rs.Close()
        GridWaka2.AddRows(1) ' the printout leaves out the last row
        ComboBox6.SelectedIndex = Math.Max(0, ComboBox6.Items.IndexOf(Wahl))
    End Sub

    Private Sub GemachteWartungen_Filter(sender As Object, e As EventArgs) Handles ComboBox6.SelectionChangeCommitted, CheckBox4.CheckedChanged, DTPJahr.ValueChanged, TextBox8.TextChanged, Button26.Click, Button27.Click
        ' Button26 selects index 0, the empty entry meaning all parameters, and then reloads like
        ' the other triggers.
        If sender Is Button26 Then ComboBox6.SelectedIndex = 0 ' "Alle"
        ' Button27 only empties TextBox8; its TextChanged event calls this handler again, which
        ' does the reload. If the box is already empty, no event fires and nothing reloads.
        If sender Is Button27 Then TextBox8.Text = "" : Exit Sub ' clears the search, TextChanged reloads
        ' Reloads only while the second tab of TabControl2 is selected and PanelWaka is visible.
        If TabControl2.SelectedIndex = 1 AndAlso PanelWaka.Visible Then GemachteWartungen()
    End Sub

    Private Sub btnGemachteWartungDelete_Click(sender As Object, e As EventArgs) Handles btnGemachteWartungDelete.Click
        ' The ID is read before the row test. In the header row column 9 holds the caption "ID",
        ' so it is the Y < 1 test that excludes it.
        Dim ID As String = GridWaka2.Cells(9, GridWaka2.FocusCell.Y).Value & ""
        If GridWaka2.FocusCell.Y < 1 OrElse ID = "" Then Exit Sub
        If MsgBox(If(Sprache = "e", "Delete the entry ?", "Eintrag löschen ?"), MsgBoxStyle.Question + MsgBoxStyle.YesNo) = MsgBoxResult.No Then Exit Sub
        Dim rs As ADODB.Recordset = dbOpenRsTBL(Cn, "tblWartung", CursorTypeEnum.adOpenDynamic, LockTypeEnum.adLockOptimistic, CursorLocationEnum.adUseClient)
        ' The ID is used as a numeric criterion. EOF after Find means the row no longer exists,
        ' and then nothing is deleted.
        If Not rs.EOF Then rs.Find("ID = " & CLng(ID))
        If Not rs.EOF Then rs.Delete(AffectEnum.adAffectCurrent)
        rs.Close()
        GemachteWartungen()
    End Sub

    ''' <summary>The faults tab: the parameters by category in TreeView1 and in ComboStörParameter (the internal category left out).</summary>
    Sub StörungBaumFüllen()
        ' The tree and the combo are rebuilt from scratch on every call.
        TreeView1.Nodes.Clear()
        ComboStörParameter.Items.Clear()
        ' Rows arrive in ParKatSort order. A category node is created the first time one of its
        ' parameters appears, keyed by the category name, so later parameters of that category
        ' join the same node even if they are not adjacent.
        Dim rs As ADODB.Recordset = dbOpenRs(Cn, "SELECT * FROM tblBt ORDER BY ParKatSort", CursorTypeEnum.adOpenDynamic, LockTypeEnum.adLockOptimistic, CursorLocationEnum.adUseClient)
        Do While Not rs.EOF
            Dim k As String = rs.Fields("Kategorien").Value & ""
            If k <> "Intern_Data" AndAlso rs.Fields("Parameter").Value & "" <> "" Then
                If Not TreeView1.Nodes.ContainsKey(k) Then TreeView1.Nodes.Add(k, k)
                TreeView1.Nodes(k).Nodes.Add(rs.Fields("Parameter").Value & "")
                ComboStörParameter.Items.Add(rs.Fields("Parameter").Value & "")
            End If
            rs.MoveNext()
        Loop
        rs.Close()
    End Sub

    ' ---- filters

    Private ReadOnly FilterEinheit() As String = {"FilterEinheitTruebung", "FilterEinheitLaufzeit", "FilterEinheitWiderstand"}

    ''' <summary>The filter tab: units, column widths, filter names, the entries and the evaluation.</summary>
    Sub FilterStart()
        Dim Einheit() As Label = {Label91, Label92, Label93}
        Dim Feld() As TextBox = {txFE_Trübung, txFE_Laufzeit, txFE_Widerstand}
        For i As Integer = 0 To 2
            ' iniR fills sb for key FilterEinheit(i), with the label's current text as third
            ' argument. The label and the setup field then both show sb.
            iniR("My.Settings", FilterEinheit(i), Einheit(i).Text, sb, sb.Capacity, INIDatei)
            Einheit(i).Text = sb.ToString
            Feld(i).Text = sb.ToString
        Next
        For Each lv As ListView In New ListView() {lvFilter, lvFilterA}
            For c As Integer = 0 To 6
                ' Widths are stored per list view under its name plus "Sp" plus the column index,
                ' for example lvFilterSp3. lvFilter_ColumnWidthChanging writes them; a value that
                ' is not numeric keeps the designer width.
                iniR("My.Settings", lv.Name & "Sp" & c, CStr(lv.Columns(c).Width), sb, sb.Capacity, INIDatei)
                If IsNumeric(sb.ToString) Then lv.Columns(c).Width = CInt(sb.ToString)
            Next
        Next
        Dim Namen() As ComboBox = {cbF_Filter, cbFA_Filter, cbFE_Filter}
        ' The chosen names are kept before clearing. After the refill each combo reselects its
        ' name, or the first entry if the name is gone; with no names in tblFilterSetup the combos
        ' stay empty.
        Dim Gewählt() As String = Namen.Select(Function(cb) cb.Text).ToArray()
        For Each cb As ComboBox In Namen
            cb.Items.Clear()
        Next
        Dim rs As ADODB.Recordset = dbOpenRs(Cn, "SELECT * FROM tblFilterSetup ORDER BY fFilter", CursorTypeEnum.adOpenDynamic, LockTypeEnum.adLockOptimistic, CursorLocationEnum.adUseClient)
        Do While Not rs.EOF
            For Each cb As ComboBox In Namen
                cb.Items.Add(rs.Fields("fFilter").Value & "")
            Next
            rs.MoveNext()
        Loop
        rs.Close()
        For i As Integer = 0 To 2
            If Namen(i).Items.Count > 0 Then Namen(i).SelectedIndex = Math.Max(0, Namen(i).Items.IndexOf(Gewählt(i)))
        Next
        ' From 0 to Double.MaxValue with an empty filter name, so lvFilter lists every entry of
        ' every filter.
        FilterListe(lvFilter, 0, Double.MaxValue, "")
        FilterAuswertung()
    End Sub

    ''' <summary>The entries of one filter (empty: all) from Von to Bis (OLE dates), newest first.</summary>
    Private Sub FilterListe(lv As ListView, Von As Double, Bis As Double, Filter As String)
        lv.Items.Clear()
        Dim rs As ADODB.Recordset = dbOpenRs(Cn, "SELECT * FROM tblFilter ORDER BY DatumWert DESC", CursorTypeEnum.adOpenDynamic, LockTypeEnum.adLockOptimistic, CursorLocationEnum.adUseClient)
        Do While Not rs.EOF
            ' DatumWert is stored as text with a comma decimal sign (see butF_Speichern). Val
            ' reads only a point, so "45000,5" becomes 45000.5, which is noon of that day.
            Dim d As Double = Val(Replace(rs.Fields("DatumWert").Value & "", ",", "."))
            ' The range is half-open: Von is included and Bis excluded. Callers therefore pass the
            ' first moment after the period as Bis.
            If d >= Von AndAlso d < Bis AndAlso (Filter = "" OrElse rs.Fields("fFilter").Value & "" = Filter) Then
                ' Sub-item 7 stays empty. Sub-item 8 (ID) and sub-item 9 (raw DatumWert) are read
                ' back by butF_Speichern, butF_Löschen and lvFilter_SelectedIndexChanged.
                lvwAddItem(lv, Format(Date.FromOADate(d), "dd.MM.yyyy  HH:mm"), rs.Fields("fFilter").Value & "", rs.Fields("fTruebung").Value & "", rs.Fields("fLaufzeit").Value & "",
                           rs.Fields("fWiderstand").Value & "", rs.Fields("fSpuelung").Value & "", rs.Fields("fBem").Value & "", "", rs.Fields("ID").Value & "", rs.Fields("DatumWert").Value & "")
            End If
            rs.MoveNext()
        Loop
        rs.Close()
    End Sub

    ''' <summary>The chosen filter's entries of the chosen year, month or period (lvFilterA) and their summary
    ''' (GridFilterA): count of entries and of rinses, mean, minimum and maximum of turbidity, run time and resistance.</summary>
    Sub FilterAuswertung()
        ' The default is the whole year: 1 January up to, but excluding, 1 January of the next
        ' year. The month mode works the same way for one month. The period mode adds one day to
        ' Bis so the end day counts in full: 3 to 5 March covers up to 6 March 00:00.
        Dim Von As Date = New Date(DTPFA_Jahr.Value.Year, 1, 1)
        Dim Bis As Date = Von.AddYears(1)
        If rbFA_Monat.Checked Then
            Von = New Date(DTPFilterA_Monat.Value.Year, DTPFilterA_Monat.Value.Month, 1)
            Bis = Von.AddMonths(1)
        ElseIf rbFA_Zeitraum.Checked Then
            Von = DTPFA_Von.Value.Date
            Bis = DTPFA_Bis.Value.Date.AddDays(1)
        End If
        ' An empty cbFA_Filter lists the entries of all filters.
        FilterListe(lvFilterA, Von.ToOADate, Bis.ToOADate, cbFA_Filter.Text)
        Dim Werte(2) As List(Of Double)
        Dim Spülungen(1) As Integer
        For i As Integer = 0 To 2
            Werte(i) = New List(Of Double)
        Next
        For Each it As ListViewItem In lvFilterA.Items
            For i As Integer = 0 To 2
                ' Only numeric values are collected, so empty fields do not pull the mean towards
                ' zero. The comma is replaced because Val reads only a point.
                If IsNumeric(Replace(it.SubItems(2 + i).Text, ",", ".")) Then Werte(i).Add(Val(Replace(it.SubItems(2 + i).Text, ",", ".")))
            Next
            ' Rinses are counted by comparing with the current radio button texts. An entry saved
            ' with a different text is not counted as either kind.
            If it.SubItems(5).Text = rbF_NormSpül.Text Then Spülungen(0) += 1
            If it.SubItems(5).Text = rbF_RekoSpül.Text Then Spülungen(1) += 1
        Next
        GridFilterA.Cols.Clear()
        GridFilterA.Rows.Clear()
        GridFilterA.AddCols(4)
        ' Column 0 holds the row labels and columns 1-3 the three values. Row 0 is the header,
        ' rows 1-3 hold mean, minimum and maximum, and row 4 holds the counts.
        GridFilterA.AddRows(5)
        For c As Integer = 0 To 3
            GridFilterA.Cols(c).Width = If(c = 0, 90, 150)
        Next
        Dim Zeile() As String = If(Sprache = "e", {"", "Mean", "Minimum", "Maximum", "Entries"}, {"", "Mittelwert", "Minimum", "Maximum", "Einträge"})
        For r As Integer = 0 To 4
            GridFilterA.Cells(0, r).Value = Zeile(r)
        Next
        Dim Einheit() As Label = {Label91, Label92, Label93}
        For i As Integer = 0 To 2
            GridFilterA.Cells(i + 1, 0).Value = lvFilterA.Columns(2 + i).Text & " [" & Einheit(i).Text & "]"
            ' With no numeric value the cells stay empty, since Average on an empty list would
            ' throw. The format "0.0#" turns 3.456 into 3.46 and 3 into 3.0.
            If Werte(i).Count > 0 Then
                GridFilterA.Cells(i + 1, 1).Value = Format(Werte(i).Average, "0.0#")
                GridFilterA.Cells(i + 1, 2).Value = Format(Werte(i).Min, "0.0#")
                GridFilterA.Cells(i + 1, 3).Value = Format(Werte(i).Max, "0.0#")
            End If
        Next
        ' The total counts every listed entry, including those with no numeric values.
        GridFilterA.Cells(1, 4).Value = CStr(lvFilterA.Items.Count)
        GridFilterA.Cells(2, 4).Value = rbF_NormSpül.Text & ": " & Spülungen(0)
        GridFilterA.Cells(3, 4).Value = rbF_RekoSpül.Text & ": " & Spülungen(1)
    End Sub

    Private Sub FilterAuswertung_Wahl(sender As Object, e As EventArgs) Handles cbFA_Filter.SelectedIndexChanged, rbFA_Jahr.MouseUp, rbFA_Monat.MouseUp, rbFA_Zeitraum.MouseUp,
                                                                             DTPFA_Jahr.ValueChanged, DTPFA_Von.ValueChanged, DTPFA_Bis.ValueChanged, DTPFilterA_Monat.ValueChanged
        ' Nothing is computed while PanelWWerk is hidden.
        If Not PanelWWerk.Visible Then Exit Sub
        ' Changing a picker switches to its mode. The radio buttons are handled on MouseUp, so
        ' setting Checked here does not call this handler a second time.
        If sender Is DTPFA_Jahr Then rbFA_Jahr.Checked = True
        If sender Is DTPFilterA_Monat Then rbFA_Monat.Checked = True
        If sender Is DTPFA_Von OrElse sender Is DTPFA_Bis Then rbFA_Zeitraum.Checked = True
        FilterAuswertung()
    End Sub

    ''' <summary>Speichern adds an entry, Ändern rewrites the one chosen in lvFilter.</summary>
    Private Sub butF_Speichern_Click(sender As Object, e As EventArgs) Handles butF_Speichern.Click, butF_Ändern.Click
        If cbF_Filter.Text = "" Then Exit Sub
        Dim rs As ADODB.Recordset = dbOpenRsTBL(Cn, "tblFilter", CursorTypeEnum.adOpenDynamic, LockTypeEnum.adLockOptimistic, CursorLocationEnum.adUseClient)
        If sender Is butF_Ändern Then
            ' Ändern needs a selected row and a non-empty table. The row is found by the ID in
            ' sub-item 8; if none matches, the recordset is closed without writing.
            If lvFilter.SelectedItems.Count = 0 OrElse rs.EOF Then rs.Close() : Exit Sub
            rs.Find("ID = " & CLng(Val(lvFilter.SelectedItems(0).SubItems(8).Text)))
            If rs.EOF Then rs.Close() : Exit Sub
        Else
            rs.AddNew()
        End If
        ' The OLE date is formatted with a point (invariant culture) and then stored with a comma:
        ' 45000.5 becomes "45000,5". FilterListe and lvFilter_SelectedIndexChanged turn it back
        ' into a number.
        rs.Fields("DatumWert").Value = Replace(DTPFilter.Value.ToOADate.ToString(Globalization.CultureInfo.InvariantCulture), ".", ",")
        rs.Fields("fFilter").Value = cbF_Filter.Text
        rs.Fields("fTruebung").Value = txF_Trübung.Text
        rs.Fields("fLaufzeit").Value = txF_Laufzeit.Text
        rs.Fields("fWiderstand").Value = txF_Widerstand.Text
        ' If neither the normal nor the reko rinse is checked, the text of rbF_KeineSpül is
        ' stored.
        rs.Fields("fSpuelung").Value = If(rbF_NormSpül.Checked, rbF_NormSpül.Text, If(rbF_RekoSpül.Checked, rbF_RekoSpül.Text, rbF_KeineSpül.Text))
        rs.Fields("fBem").Value = txF_Bem.Text
        rs.Update()
        rs.Close()
        FilterListe(lvFilter, 0, Double.MaxValue, "")
        FilterAuswertung()
    End Sub

    Private Sub butF_Löschen_Click(sender As Object, e As EventArgs) Handles butF_Löschen.Click
        If lvFilter.SelectedItems.Count = 0 Then Exit Sub
        If MsgBox(If(Sprache = "e", "Delete the entry ?", "Eintrag löschen ?"), MsgBoxStyle.Question + MsgBoxStyle.YesNo) = MsgBoxResult.No Then Exit Sub
        Dim rs As ADODB.Recordset = dbOpenRsTBL(Cn, "tblFilter", CursorTypeEnum.adOpenDynamic, LockTypeEnum.adLockOptimistic, CursorLocationEnum.adUseClient)
        ' Deletes the row whose ID is in sub-item 8. Both EOF tests make an empty table or a
        ' missing row end without deleting.
        If Not rs.EOF Then rs.Find("ID = " & CLng(Val(lvFilter.SelectedItems(0).SubItems(8).Text)))
        If Not rs.EOF Then rs.Delete(AffectEnum.adAffectCurrent)
        rs.Close()
        FilterListe(lvFilter, 0, Double.MaxValue, "")
        FilterAuswertung()
    End Sub

    Private Sub lvFilter_SelectedIndexChanged(sender As Object, e As EventArgs) Handles lvFilter.SelectedIndexChanged
        If lvFilter.SelectedItems.Count = 0 Then Exit Sub
        Dim it As ListViewItem = lvFilter.SelectedItems(0)
        ' The date comes from the raw sub-item 9 rather than from column 0, which is formatted
        ' only to the minute.
        DTPFilter.Value = Date.FromOADate(Val(Replace(it.SubItems(9).Text, ",", ".")))
        ' A name missing from the combo gives -1, which leaves no filter selected.
        cbF_Filter.SelectedIndex = cbF_Filter.Items.IndexOf(it.SubItems(1).Text)
        txF_Trübung.Text = it.SubItems(2).Text
        txF_Laufzeit.Text = it.SubItems(3).Text
        txF_Widerstand.Text = it.SubItems(4).Text
        rbF_NormSpül.Checked = (it.SubItems(5).Text = rbF_NormSpül.Text)
        rbF_RekoSpül.Checked = (it.SubItems(5).Text = rbF_RekoSpül.Text)
        ' Any rinse text other than the two known ones selects KeineSpül.
        rbF_KeineSpül.Checked = Not (rbF_NormSpül.Checked OrElse rbF_RekoSpül.Checked)
        txF_Bem.Text = it.SubItems(6).Text
    End Sub

    Private Sub lvFilter_ColumnWidthChanging(sender As Object, e As ColumnWidthChangingEventArgs) Handles lvFilter.ColumnWidthChanging, lvFilterA.ColumnWidthChanging
        ' Written at every step of the drag, under the key that FilterStart reads back.
        INI.iniW("My.Settings", CType(sender, ListView).Name & "Sp" & e.ColumnIndex, CStr(e.NewWidth), INIDatei)
    End Sub

    ''' <summary>Setup: a new filter name, delete a name, store the units.</summary>
    Private Sub butFE_Speichern_Click(sender As Object, e As EventArgs) Handles butFE_Speichern.Click
        ' An empty name or one already listed stores nothing. The trimmed name is stored, and the
        ' check also uses the trimmed form.
        If Trim(cbFE_Filter.Text) = "" OrElse cbFE_Filter.Items.Contains(Trim(cbFE_Filter.Text)) Then Exit Sub
        Dim rs As ADODB.Recordset = dbOpenRsTBL(Cn, "tblFilterSetup", CursorTypeEnum.adOpenDynamic, LockTypeEnum.adLockOptimistic, CursorLocationEnum.adUseClient)
        rs.AddNew()
        rs.Fields("fFilter").Value = Trim(cbFE_Filter.Text)
        rs.Update()
        rs.Close()
        FilterStart()
    End Sub

    Private Sub butFE_Löschen_Click(sender As Object, e As EventArgs) Handles butFE_Löschen.Click
        If cbFE_Filter.Text = "" Then Exit Sub
        If MsgBox(If(Sprache = "e", "Delete filter '", "Filter '") & cbFE_Filter.Text & If(Sprache = "e", "' ?", "' löschen ?"), MsgBoxStyle.Question + MsgBoxStyle.YesNo) = MsgBoxResult.No Then Exit Sub
        Dim rs As ADODB.Recordset = dbOpenRsTBL(Cn, "tblFilterSetup", CursorTypeEnum.adOpenDynamic, LockTypeEnum.adLockOptimistic, CursorLocationEnum.adUseClient)
        ' Single quotes are doubled so a name containing one still forms a valid criterion. Only
        ' the first matching setup row is deleted; entries in tblFilter with that name stay.
        If Not rs.EOF Then rs.Find("fFilter = '" & Replace(cbFE_Filter.Text, "'", "''") & "'")
        If Not rs.EOF Then rs.Delete(AffectEnum.adAffectCurrent)
        rs.Close()
        ' The text is cleared before FilterStart so the deleted name is not reselected; the combo
        ' then falls back to its first entry.
        cbFE_Filter.Text = ""
        FilterStart()
    End Sub

    Private Sub butFE_EinheitSpeichern_Click(sender As Object, e As EventArgs) Handles butFE_EinheitSpeichern.Click
        Dim Feld() As TextBox = {txFE_Trübung, txFE_Laufzeit, txFE_Widerstand}
        For i As Integer = 0 To 2
            ' The three units are written first; FilterStart then reads them back into Label91-93
            ' and the setup fields.
            INI.iniW("My.Settings", FilterEinheit(i), Feld(i).Text, INIDatei)
        Next
        FilterStart()
    End Sub

End Class
