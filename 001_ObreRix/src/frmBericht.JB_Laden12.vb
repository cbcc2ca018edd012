' The 12-month and plant year report (JB_Laden12), the change log view, the grid
' context menu, the scroll pictures, the quarter summaries and frmBericht's own dbOpenRs.
Imports ADODB

Partial Public Class frmBericht

    ' frmBericht's own open, as frmBerichtW's: a failed open (a day table not made yet) gives back the unopened
    ' recordset and sets TB_FehlerDBNrFehltInTblFD, which TBLaden checks to make the table.
    Function dbOpenRs(ByVal oConn As ADODB.Connection, ByVal sSQL As String, Optional ByVal CursorType As ADODB.CursorTypeEnum = ADODB.CursorTypeEnum.adOpenDynamic, Optional ByVal LockType As ADODB.LockTypeEnum = ADODB.LockTypeEnum.adLockOptimistic, Optional ByVal CursorLocation As ADODB.CursorLocationEnum = ADODB.CursorLocationEnum.adUseClient) As ADODB.Recordset
        ' Any exception from modAllgemein.dbOpenRs is caught here. The flag is only ever set to
        ' True in this function and is never cleared, so a caller that tests it must reset it
        ' before the open it wants to check.
        Try
            Return modAllgemein.dbOpenRs(oConn, sSQL, CursorType, LockType, CursorLocation)
        Catch ex As Exception
            TB_FehlerDBNrFehltInTblFD = True
            ' The returned recordset has never been opened, so a caller has to check the flag
            ' before it reads EOF or any field.
            Return New ADODB.Recordset
        End Try
    End Function

    '--- year report over 12 months ---
    ' The year columns each parameter's tblBt flags choose (settings, "Jahresbericht"): label, flag, flag at dry weather.
    Private Shared ReadOnly JBSpalten As String(,) = {{"Summe", "CK28", "CK30"}, {"Min", "CK36", "CK37"}, {"i.M.", "CK26", "CK29"},
        {"Max", "CK27", "CK31"}, {"Mes- sungen", "CK23", "CK33"}, {"Über- schrei- tungen", "CK24", "CK34"},
        {"Fracht i.M.", "CK22", "CK32"}, {"Wirkungs grad", "CK25", "CK35"}}

    ' The day values of one data table field in the year (index = day of the year), Nothing where empty.
    Private Function JBTageswerte(ByVal Tabelle As String, ByVal Feld As String) As Double?()
        ' Start is the whole-day OLE Automation serial of January 1, the same kind of number
        ' DatumWert holds. The difference is therefore the zero-based day of the year: a row with
        ' DatumWert = Start + 31 lands in w(31), which is February 1.
        Dim Start As Integer = CInt(DateSerial(AktuJahr, 1, 1).ToOADate)
        ' Indices run from 0 to 366, which is enough for the 366 days of a leap year.
        Dim w(366) As Double?
        ' With an empty table or field name no query runs, and every day stays Nothing.
        If Tabelle = "" Or Feld = "" Then Return w
        ' The whole table is read. Days outside the year are dropped by the range check below
        ' rather than by the query.
        Dim rs = dbOpenRsTBL(Cn, Tabelle, ADODB.CursorTypeEnum.adOpenDynamic, ADODB.LockTypeEnum.adLockOptimistic, ADODB.CursorLocationEnum.adUseClient)
        Do While Not rs.EOF
            ' Val of an empty date gives 0. That makes d negative, so the row is skipped.
            Dim d As Integer = Val(rs.Fields("DatumWert").Value & "") - Start
            Dim s As String = rs.Fields(Feld).Value & ""
            ' In English mode a decimal comma becomes a point before the check, so "7,5" is parsed
            ' as "7.5" under the current culture.
            If Sprache = "e" Then s = Replace(s, ",", ".")
            ' Empty or non-numeric values stay Nothing and never count as measurements. If two
            ' rows share a date, the later row in the recordset wins.
            If d >= 0 And d <= 366 AndAlso IsNumeric(s) Then w(d) = CDbl(s)
            rs.MoveNext()
        Loop
        rs.Close()
        Return w
    End Function

    ' One statistic of the days in [von, bis] (all days, or dry-weather days only): Summe, Min, i.M., Max,
    ' Messungen, Überschreitungen over the limit, the mean load (value x flow / 1000) and the efficiency
    ' against the inflow parameter. Nothing where no value is there.
    Private Function JBKennwert(ByVal Art As String, ByVal w As Double?(), ByVal von As Integer, ByVal bis As Integer, ByVal TW As Boolean(),
                                ByVal NurTW As Boolean, ByVal Grenze As String, ByVal Q As Double?(), ByVal Zulauf As Double?()) As Double?
        ' Werte holds the values that count for the statistic. Zu holds the inflow values of those
        ' same days.
        Dim Werte As New List(Of Double), Zu As New List(Of Double)
        For d As Integer = von To bis
            ' With NurTW False, Not NurTW is True and every day with a value counts. Because And
            ' does not short-circuit, TW(d) is read either way, so TW must reach index bis.
            If w(d).HasValue And (Not NurTW Or TW(d)) Then
                If Art = "Fracht i.M." Then
                    ' A load day needs both a value and a flow. For example, a value of 20 and a
                    ' flow of 1500 give 20 × 1500 / 1000 = 30, shown in kg/d.
                    If Q(d).HasValue Then Werte.Add(w(d).Value * Q(d).Value / 1000)
                Else
                    Werte.Add(w(d).Value)
                    If Zulauf(d).HasValue Then Zu.Add(Zulauf(d).Value)
                End If
            End If
        Next
        ' When no day qualifies the result is Nothing, and the calling code leaves the grid cell
        ' empty.
        If Werte.Count = 0 Then Return Nothing
        Select Case Art
            Case "Summe" : Return Werte.Sum
            Case "Min" : Return Werte.Min
            Case "Max" : Return Werte.Max
            Case "Mes- sungen" : Return Werte.Count
            ' Only values strictly above the limit count. Values 3, 8 and 12 with a limit of 8
            ' give 1. A non-numeric or empty limit gives 0.
            Case "Über- schrei- tungen" : Return If(IsNumeric(Grenze), Werte.Where(Function(x) x > CDbl(Grenze)).Count, 0)
            ' An outflow mean of 10 against an inflow mean of 200 gives (1 − 10/200) × 100 = 95.
            ' The CType keeps the If typed as Double?, so the no-inflow case yields Nothing
            ' instead of 0.
            Case "Wirkungs grad" : Return If(Zu.Count = 0 OrElse Zu.Average = 0, CType(Nothing, Double?), (1 - Werte.Average / Zu.Average) * 100)
            ' This branch covers "i.M.", and also "Fracht i.M.", whose Werte already hold the
            ' daily loads.
            Case Else : Return Werte.Average
        End Select
    End Function

    ' GridJB: row 1 the parameter, row 2 the column, row 3 the unit, rows 4-15 the months, row 16 the year
    ' value, row 17 the mean of the months; with RB12KAJB also the plant pages Grid3-6 and the remarks.
    Sub JB_Laden12()
        ' AktuJahr must be set before any JBTageswerte call, because the day index is counted from
        ' its January 1.
        AktuJahr = CInt(udJahr.Value)
        ' MonthNames has 13 entries, and the last one is empty. Only the first 12 are used.
        Dim Monate As String() = Globalization.CultureInfo.GetCultureInfo(Land).DateTimeFormat.MonthNames
        ' The difference between two January 1 serials gives 365, or 366 in a leap year.
        Dim Tage As Integer = CInt(DateSerial(AktuJahr + 1, 1, 1).ToOADate - DateSerial(AktuJahr, 1, 1).ToOADate)
        Dim rsFD = dbOpenRsTBL(Cn, "tblFD", ADODB.CursorTypeEnum.adOpenDynamic, ADODB.LockTypeEnum.adLockOptimistic, ADODB.CursorLocationEnum.adUseClient)
        Dim rsBt = dbOpenRsTBL(Cn, "tblBt", ADODB.CursorTypeEnum.adOpenDynamic, ADODB.LockTypeEnum.adLockOptimistic, ADODB.CursorLocationEnum.adUseClient)
        ' dry-weather days (Wetterschlüssel 1 or 2) and the daily flow, as JB_Laden365 takes them
        Dim TW(366) As Boolean, Q(366) As Double?, Leer(366) As Double?
        ' A freshly opened recordset stands on its first row, so this Find searches the whole
        ' table.
        rsBt.Find("Parameterzuweisung = 'Wetterschlüssel' ")
        If Not rsBt.EOF Then
            Dim wk = JBTageswerte(rsBt.Fields("KatID").Value & "", rsBt.Fields("DBNr").Value & "")
            ' Days with no weather code, or with any other code, count as wet weather.
            For d As Integer = 0 To 366 : TW(d) = wk(d).HasValue AndAlso (wk(d).Value = 1 Or wk(d).Value = 2) : Next
        End If
        ' Find searches forward from the current row, and a failed search leaves the recordset at
        ' EOF. Moving to the first row first lets the next Find cover the whole table.
        rsBt.MoveFirst()
        rsBt.Find("Parameterzuweisung = 'Tagesabwasserdurchfluss_m3/d' ")
        ' Without a flow parameter Q stays all Nothing, so every "Fracht i.M." cell stays empty.
        If Not rsBt.EOF Then Q = JBTageswerte(rsBt.Fields("KatID").Value & "", rsBt.Fields("DBNr").Value & "")

        GridJB.Font = New Font("Microsoft Sans Serif", frmMain.SchriftGr, FontStyle.Regular)
        GridJB.AddCols(1)
        ' Rows 0 to 17 are created: four header rows, twelve months, the year row and the mean
        ' row.
        GridJB.AddRows(18)
        For r As Integer = 0 To 3 : GridJB.Rows(r).Fixed = True : Next
        GridJB.Cols(0).Fixed = True
        GridJB.Cells(0, 0).Value = AktuJahr
        GridJB.Cells(0, 1).Value = ListBoxJahr.SelectedItem & ""
        For m As Integer = 1 To 12 : GridJB.Cells(0, m + 3).Value = Monate(m - 1) : Next
        GridJB.Cells(0, 16).Value = If(Sprache = "e", "Year", "Jahr")
        GridJB.Cells(0, 17).Value = "i.M."
        GridJB.Rows(16).BackColorCell = Color.Gainsboro
        GridJB.Rows(2).Height = 48

        ' Each template row for a year report ("J") whose name matches the selected report adds
        ' its columns, in the order of tblFD.
        Do While Not rsFD.EOF
            If rsFD.Fields("FDBericht").Value & "" = "J" And rsFD.Fields("FDVorlagenName").Value & "" = ListBoxJahr.SelectedItem & "" Then
                rsBt.MoveFirst()
                ' Each search restarts at the first row, because Find runs forward from the
                ' current position.
                rsBt.Find("DBNr = '" & rsFD.Fields("FDDBNr").Value & "' ")
                If Not rsBt.EOF Then JB12Parameter(rsBt, Tage, TW, Q, Leer)
            End If
            rsFD.MoveNext()
        Loop
        rsFD.Close()
        rsBt.Close()
        GridJB.Cols(0).AutoWidth = dalneVia.eWidthType.AutoWidth
        GridJB.Cols(0).AutoWidth = dalneVia.eWidthType.None
        ' The plant pages come last because JB12KA_Seiten reads the "Summe TW" and "Mes- sungen
        ' TW" columns built above.
        If frmMain.DSF = "JB12KA" Then JB12KA_Seiten()
    End Sub

    ' The columns of one parameter (its flags, or the mean alone where none is set).
    Private Sub JB12Parameter(ByVal rsBt As ADODB.Recordset, ByVal Tage As Integer, ByVal TW As Boolean(), ByVal Q As Double?(), ByVal Leer As Double?())
        Dim w = JBTageswerte(rsBt.Fields("KatID").Value & "", rsBt.Fields("DBNr").Value & "")
        ' Leer is never written, so one all-Nothing array can serve every parameter that has no
        ' inflow parameter. Its efficiency then comes out as Nothing.
        Dim Zulauf = Leer
        Dim Zu As String = rsBt.Fields("WirkungsgradParameter").Value & ""
        If Zu <> "" Then
            ' A separate tblBt recordset is used here, so the position of the caller's rsBt is not
            ' moved.
            Dim rz = dbOpenRsTBL(Cn, "tblBt", ADODB.CursorTypeEnum.adOpenDynamic, ADODB.LockTypeEnum.adLockOptimistic, ADODB.CursorLocationEnum.adUseClient)
            ' The parameter name is a text literal in the Find criteria, so single quotes in it
            ' are doubled.
            rz.Find("Parameter = '" & Replace(Zu, "'", "''") & "' ")
            If Not rz.EOF Then Zulauf = JBTageswerte(rz.Fields("KatID").Value & "", rz.Fields("DBNr").Value & "")
            rz.Close()
        End If
        Dim Format0 As String
        Dim Spalten As New List(Of Integer())
        ' For each of the eight statistics, t = 1 reads the all-days flag and t = 2 the
        ' dry-weather flag. Columns appear in JBSpalten order, with the all-days column before the
        ' dry-weather one.
        For s As Integer = 0 To JBSpalten.GetUpperBound(0)
            For t As Integer = 1 To 2
                If rsBt.Fields(JBSpalten(s, t)).Value & "" = "1" Then Spalten.Add({s, t})
            Next
        Next
        ' {2, 1} is "i.M." over all days.
        If Spalten.Count = 0 Then Spalten.Add({2, 1})
        For Each sp In Spalten
            ' The new column's index is taken before AddCols, so x points at the column about to
            ' be added.
            Dim x As Integer = GridJB.Cols.Count
            GridJB.AddCols(1)
            Dim Art As String = JBSpalten(sp(0), 0), NurTW As Boolean = (sp(1) = 2)
            Dim Grenze As String = rsBt.Fields(If(NurTW, "eGrenzwertMaxTW", "eGrenzwertMax")).Value & ""
            ' Counts are shown as whole numbers. Other statistics get eKommaStellen decimals, so 2
            ' gives "0.00".
            If Art = "Mes- sungen" Or Art = "Über- schrei- tungen" Then Format0 = "0" Else Format0 = "0." & New String("0"c, Val(rsBt.Fields("eKommaStellen").Value & ""))
            GridJB.Cells(x, 1).Value = rsBt.Fields("Parameter").Value & ""
            ' The " TW" suffix is the text JB12KA_Seiten matches to find the dry-weather sum and
            ' count.
            GridJB.Cells(x, 2).Value = Art & If(NurTW, " TW", "")
            GridJB.Cells(x, 3).Value = If(Art = "Fracht i.M.", "kg/d", If(Art = "Wirkungs grad", "%", rsBt.Fields("eEinheit").Value & ""))
            If NurTW Then GridJB.Cols(x).BackColorCell = TWFarbe
            Dim Monatswerte As New List(Of Double)
            For m As Integer = 1 To 12
                ' von is the zero-based index of the month's first day. March in a leap year has
                ' DayOfYear 61, so it spans days 60 to 90.
                Dim von As Integer = DateSerial(AktuJahr, m, 1).DayOfYear - 1
                Dim v = JBKennwert(Art, w, von, von + DaysInMonth(DateSerial(AktuJahr, m, 1)) - 1, TW, NurTW, Grenze, Q, Zulauf)
                ' Both statements after Then belong to the single-line If, so months without a
                ' value add nothing to Monatswerte.
                If v.HasValue Then GridJB.Cells(x, m + 3).Value = Format(v.Value, Format0) : Monatswerte.Add(v.Value)
            Next
            ' The year value is taken from the days directly. A year mean therefore weights each
            ' day, while row 17 weights each month equally.
            Dim j = JBKennwert(Art, w, 0, Tage - 1, TW, NurTW, Grenze, Q, Zulauf)
            If j.HasValue Then GridJB.Cells(x, 16).Value = Format(j.Value, Format0)
            If Monatswerte.Count > 0 Then GridJB.Cells(x, 17).Value = Format(Monatswerte.Average, Format0) ' the months that hold a value
        Next
    End Sub

    ' The plant pages: comparison figures (Grid3), the AQS and own measurements (Grid5, kept in tblJahr
    ' "zzAQSBericht" by TextEditBoxGrid5_KeyDown), O2/N stage (Grid6), degradation/loads (Grid4), remarks.
    Private Sub JB12KA_Seiten()
        Grid3.AddCols(4) : Grid3.AddRows(13)
        Grid4.AddCols(6) : Grid4.AddRows(5)
        Grid6.AddCols(6) : Grid6.AddRows(5)
        Grid5.AddCols(8) : Grid5.AddRows(13)
        Grid3.Rows(0).Fixed = True : Grid5.Rows(0).Fixed = True : Grid5.Cols(0).Fixed = True
        Dim rsKA = dbOpenRsTBL(Cn, "tblKA", ADODB.CursorTypeEnum.adOpenDynamic, ADODB.LockTypeEnum.adLockOptimistic, ADODB.CursorLocationEnum.adUseClient)
        ' An empty tblKA (BOF and EOF both true) gives "". Each call returns to the first row
        ' before Find, and a missing key also gives "".
        Dim Grunddaten = Function(k As String) As String
                             If rsKA.EOF And rsKA.BOF Then Return ""
                             rsKA.MoveFirst()
                             rsKA.Find("Grunddaten = '" & k & "' ")
                             Return If(rsKA.EOF, "", rsKA.Fields("GdWerte").Value & "")
                         End Function
        Grid3.Cells(0, 0).Value = If(Sprache = "e", "Comparison figures", "Vergleichszahlen") : Grid3.Cells(2, 0).Value = AktuJahr
        Grid3.Cells(0, 1).Value = If(Sprache = "e", "Annual amount of wastewater [m3/a]", "Jahresschmutzwassermenge [m3/a]")
        Grid3.Cells(0, 2).Value = If(Sprache = "e", "Rated size [PE]", "Ausbaugröße [EW]") : Grid3.Cells(2, 2).Value = Grunddaten("AusbauEW")
        Grid3.Cells(0, 3).Value = If(Sprache = "e", "Real connected inhabitants", "angeschlossene reale Einwohner (EZ)") : Grid3.Cells(2, 3).Value = Grunddaten("RealeEW")
        Grid3.Cells(0, 4).Value = If(Sprache = "e", "BOD5 / COD load [PE]", "BSB5/CSB Belastung [EW]") : Grid3.Cols(0).Width = 260
        ' settings "JSM aus der verkauften Trinkwassermenge": the sold drinking water of the year stands for the JSM
        Dim VerkauftesTW As Boolean = {"True", "Wahr", "1"}.Contains(Grunddaten("cbVerkaufteTrinkwassermenge"))
        Dim Trinkwasser As String = Grunddaten("FWTW_TrinkwasserverbrauchJahr")
        gbVerkaufteTrinkwassermenge.Visible = VerkauftesTW
        ' Grunddaten reads rsKA, so it cannot be called after this Close.
        rsKA.Close()
        ' the annual amount of wastewater: the dry-weather sum of the daily flow over its dry-weather days, times the days
        For x As Integer = 1 To GridJB.Cols.Count - 1
            If GridJB.Cells(x, 2).Value & "" = "Summe TW" Then
                For y As Integer = 1 To GridJB.Cols.Count - 1
                    ' Only the count column of the same parameter with a count above zero is used.
                    ' For example, 300000 m3 over 250 dry days gives 300000 / 250 × 365 = 438000.
                    ' If several columns match, the last one wins.
                    If GridJB.Cells(y, 1).Value & "" = GridJB.Cells(x, 1).Value & "" And GridJB.Cells(y, 2).Value & "" = "Mes- sungen TW" AndAlso Val(GridJB.Cells(y, 16).Value & "") > 0 Then
                        Grid3.Cells(2, 1).Value = Format(CDbl(GridJB.Cells(x, 16).Value) / Val(GridJB.Cells(y, 16).Value & "") * 365, "0")
                    End If
                Next
            End If
        Next
        ' With the setting on, the sold drinking water replaces the computed amount.
        If VerkauftesTW Then Grid3.Cells(2, 1).Value = Trinkwasser
        Dim Stoffe As String() = {"Datum", "BSB5", "CSB", "Pges", "NH4-N", "NO3-N", "NO2-N"}
        ' Zuweisung is aligned with Stoffe by index. "Datum" has no parameter.
        Dim Zuweisung As String() = {"", "Ablauf_BSB5", "Ablauf_CSB", "Ablauf_Pges", "Ablauf_NH4-N", "Ablauf_NO3-N", "Ablauf_NO2-N"}
        Dim rsBt = dbOpenRsTBL(Cn, "tblBt", ADODB.CursorTypeEnum.adOpenDynamic, ADODB.LockTypeEnum.adLockOptimistic, ADODB.CursorLocationEnum.adUseClient)
        Dim rsJ = dbOpenRsTBL(Cn, "tblJahr", ADODB.CursorTypeEnum.adOpenDynamic, ADODB.LockTypeEnum.adLockOptimistic, ADODB.CursorLocationEnum.adUseClient)
        For n As Integer = 1 To 6
            ' Row 2n−1 holds DIN sample n and row 2n the own measurement n, so sample 3 sits in
            ' rows 5 and 6. Column 1 holds their dates.
            Grid5.Cells(0, 2 * n - 1).Value = "DIN " & n
            Grid5.Cells(0, 2 * n).Value = "Eigen " & n
        Next
        For s As Integer = 1 To 7
            Grid5.Cells(s, 0).Value = Stoffe(s - 1)
            ' Column 1 only gets its header here; its dates are filled from the substance rows
            ' below.
            If s = 1 Then Continue For
            rsBt.MoveFirst()
            rsBt.Find("Parameterzuweisung = '" & Zuweisung(s - 1) & "' ")
            ' Without an assigned parameter, or with an empty tblJahr, the substance column stays
            ' empty.
            If rsBt.EOF Or rsJ.BOF Then Continue For
            rsJ.MoveFirst()
            Do While Not rsJ.EOF
                If rsJ.Fields("jJahr").Value & "" = CStr(AktuJahr) And rsJ.Fields("jBericht").Value & "" = "zzAQSBericht" And rsJ.Fields("Parameter").Value & "" = rsBt.Fields("Parameter").Value & "" Then
                    For n As Integer = 1 To 6
                        Try ' the AQS fields come with the database repair (settings)
                            Grid5.Cells(s, 2 * n - 1).Value = rsJ.Fields("jAQS_DIN" & n).Value & ""
                            Grid5.Cells(s, 2 * n).Value = rsJ.Fields("jAQS_Eigen" & n).Value & ""
                            ' Every matching substance writes the date rows again, so the last
                            ' match in tblJahr decides them.
                            Grid5.Cells(1, 2 * n - 1).Value = rsJ.Fields("jAQS_DIN" & n & "_Datum").Value & ""
                            Grid5.Cells(1, 2 * n).Value = rsJ.Fields("jAQS_Eigen" & n & "_Datum").Value & ""
                        Catch ex As Exception
                        End Try
                    Next
                End If
                rsJ.MoveNext()
            Loop
        Next
        ' the remarks of this year report (RichTextBox1_Validating writes them)
        If Not rsJ.BOF Then rsJ.MoveFirst()
        Do While Not rsJ.EOF
            If rsJ.Fields("jJahr").Value & "" = CStr(AktuJahr) And rsJ.Fields("jBericht").Value & "" = ListBoxJahr.SelectedItem & "" And rsJ.Fields("Parameter").Value & "" = "jjjBemerkungen" Then
                Dim t As String = rsJ.Fields("jBemerkungen").Value & ""
                ' Text that starts as RTF is loaded with its formatting. Anything else is loaded
                ' as plain text.
                If t.StartsWith("{\rtf") Then RichTextBox1.Rtf = t Else RichTextBox1.Text = t
            End If
            rsJ.MoveNext()
        Loop
        rsJ.Close()
        rsBt.Close()
    End Sub

    ' The sold drinking water of the year (InputBox as Button1_Click), kept as the plant's yearly drinking water
    ' consumption that the extraneous water report reads too (frmBerichtW, FWTW_TrinkwasserverbrauchJahr).
    Private Sub btVerkaufteTrinkwassermenge_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btVerkaufteTrinkwassermenge.Click
        ' The box opens with the value Grid3 shows now.
        Dim Txt As String = InputBox(If(Sprache = "e", "Sold drinking water of the year " & AktuJahr & " [m3/a]:", "Verkaufte Trinkwassermenge des Jahres " & AktuJahr & " [m3/a]:"), , Grid3.Cells(2, 1).Value & "")
        ' Cancel also returns "", so it changes nothing.
        If Txt = "" Then Exit Sub
        If Not IsNumeric(Txt) Then
            MsgBox(If(Sprache = "e", "Please enter only numbers.", "Bitte nur Zahlen eingeben."), MsgBoxStyle.Information, If(Sprache = "e", "Note", "Hinweis"))
            Exit Sub
        End If
        Dim rs = dbOpenRsTBL(Cn, "tblKA", ADODB.CursorTypeEnum.adOpenDynamic, ADODB.LockTypeEnum.adLockOptimistic, ADODB.CursorLocationEnum.adUseClient)
        ' MoveFirst runs only when the table has rows. Find then searches the whole table.
        If Not rs.EOF Then rs.MoveFirst()
        rs.Find("Grunddaten = 'FWTW_TrinkwasserverbrauchJahr' ")
        ' Both statements after Then run only when the key is missing, so a new master data row is
        ' created for it.
        If rs.EOF Then rs.AddNew() : rs.Fields("Grunddaten").Value = "FWTW_TrinkwasserverbrauchJahr"
        rs.Fields("GdWerte").Value = Txt
        rs.Update()
        rs.Close()
        ' The grid shows the typed text at once, without a reload.
        Grid3.Cells(2, 1).Value = Txt
    End Sub

    '--- quarter and year summaries of the month report (QuartalMonat, read by TBMBJB_Zusammenfassung) ---
    Private Sub LabelQuartal_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Label98.Click, Label105.Click, Label107.Click, Label108.Click, Label106.Click
        ' The label's position in the array plus one gives the value: Label98 gives 1, Label105 2,
        ' Label107 3, Label108 4 and Label106 5.
        QuartalMonat = Array.IndexOf(New Label() {Label98, Label105, Label107, Label108, Label106}, sender) + 1
        RB3MB.Checked = True
        ' The month view option is set before MB_LadenSteuerung runs.
        MB_LadenSteuerung()
    End Sub

    '--- scroll pictures: one window of the grid at a time ---
    Private Sub GridFenster(ByVal g As dalneVia.Grid, ByVal Richtung As String)
        ' A hidden grid, or one with fewer than two rows or columns, is left as it is.
        If Not g.Visible Or g.Rows.Count < 2 Or g.Cols.Count < 2 Then Exit Sub
        Try
            Select Case Richtung
                ' Making the bottom row the top row moves down by one window. The other directions
                ' work the same way.
                Case "unten" : g.TopRow = g.BottomRow
                Case "oben" : g.BottomRow = g.TopRow
                Case "rechts" : g.LeftCol = g.RightCol
                Case "links" : g.RightCol = g.LeftCol
            End Select
        Catch ex As Exception ' at the grid's end
        End Try
    End Sub
    Private Sub PictureBoxScroll_MouseDown(ByVal sender As Object, ByVal e As MouseEventArgs) Handles PictureBox5.MouseDown, PictureBox6.MouseDown, PictureBox7.MouseDown, PictureBox8.MouseDown,
            PictureBox9.MouseDown, PictureBox10.MouseDown, PictureBox11.MouseDown, PictureBox12.MouseDown, PictureBox13.MouseDown, PictureBox14.MouseDown, PictureBox15.MouseDown, PictureBox16.MouseDown
        Dim Bilder As PictureBox() = {PictureBox5, PictureBox6, PictureBox7, PictureBox8, PictureBox9, PictureBox10, PictureBox11, PictureBox12, PictureBox13, PictureBox14, PictureBox15, PictureBox16}
        ' Richtungen is parallel to Bilder, so a picture's index in Bilder gives its direction.
        Dim Richtungen As String() = {"unten", "links", "rechts", "oben", "oben", "unten", "rechts", "links", "rechts", "links", "oben", "unten"}
        Dim i As Integer = Array.IndexOf(Bilder, sender)
        ' The first four pictures always scroll Grid1. The next four scroll GridJB when it is
        ' shown, and the last four scroll GridTB when it is shown. Otherwise Grid1 is used.
        Dim g As dalneVia.Grid = If(i < 4, Grid1, If(i < 8, If(GridJB.Visible, GridJB, Grid1), If(GridTB.Visible, GridTB, Grid1)))
        GridFenster(g, Richtungen(i))
    End Sub

    '--- day report grid ---
    ' A column's new width goes into its template row (tblFD.FDVorlagenNr), which TBLaden reads back as the width.
    Private Sub GridTB_AfterColumnSize(ByVal sender As Object, ByVal e As dalneVia.AfterColumnSizeEventArgs) Handles GridTB.AfterColumnSize
        ' Column 0 holds the labels, and with no report selected there is no template to write to.
        If e.Column < 1 Or ListBoxTag.SelectedIndex < 0 Then Exit Sub
        Dim rs = dbOpenRsTBL(Cn, "tblFD", ADODB.CursorTypeEnum.adOpenDynamic, ADODB.LockTypeEnum.adLockOptimistic, ADODB.CursorLocationEnum.adUseClient)
        Do While Not rs.EOF
            ' Template rows are matched by report type "T", the selected report and the parameter
            ' name in row 2 of the column.
            If rs.Fields("FDBericht").Value & "" = "T" And rs.Fields("FDVorlagenName").Value & "" = ListBoxTag.SelectedItem & "" And rs.Fields("FDParameter").Value & "" = GridTB.Cells(e.Column, 2).Value & "" Then
                ' The width is stored as text.
                rs.Fields("FDVorlagenNr").Value = CStr(GridTB.Cols(e.Column).Width)
                rs.Update()
            End If
            rs.MoveNext()
        Loop
        rs.Close()
    End Sub

    ' A click elsewhere ends an open entry (as Grid5_MouseDown).
    Private Sub GridTB_MouseDown(ByVal sender As Object, ByVal e As MouseEventArgs) Handles GridTB.MouseDown
        Try
            ' Any error from EndEdit is ignored. The edit control is detached either way.
            GridTB.EndEdit()
        Catch ex As Exception
        End Try
        GridTB.ControlEditInfo.Control = Nothing
    End Sub

    ' The parameter of the column in focus, as on a click.
    Private Sub GridJB_KeyUp(ByVal sender As Object, ByVal e As KeyEventArgs) Handles GridJB.KeyUp
        ' FocusCell.X is passed as the column and FocusCell.Y as the row. No mouse button is
        ' given.
        Grid1_CellClick(GridJB, New dalneVia.CellClickEventArgs(MouseButtons.None, GridJB.FocusCell.X, GridJB.FocusCell.Y))
    End Sub

    ' The Labdüs interface is out of service since version 24 (settings, frmErstellen's Labdüs group).
    Private Sub llLabdues_LinkClicked(ByVal sender As Object, ByVal e As LinkLabelLinkClickedEventArgs) Handles llLabdues.LinkClicked
        MsgBox("Labdüs !!! Außer Betrieb ab Version 24", MsgBoxStyle.Information, "Labdüs")
    End Sub

    '--- change log ---
    ' The month strip's last button (no text of its own) opens the change log of the shown month.
    Private Sub ToolStripButton1_Click(ByVal sender As Object, ByVal e As EventArgs) Handles ToolStripButton1.Click
        frmBerichtReset()
        ' udMonat.Value is used as the year. With no month set (below 1), the current month is
        ' taken.
        dtpAenderungen.Value = DateSerial(CInt(udMonat.Value), If(AktuMonat < 1, Now.Month, AktuMonat), 1)
        cbBerichte.Items.Clear()
        ' The empty first entry stands for all reports, because AenderungenLaden applies no report
        ' filter when cbBerichte.Text is empty.
        cbBerichte.Items.Add("")
        For Each b In ListBoxMonat.Items : cbBerichte.Items.Add(b) : Next
        cbBerichte.SelectedItem = ListBoxMonat.SelectedItem & ""
        panAenderungen.Dock = DockStyle.Fill
        panAenderungen.Visible = True
        panAenderungen.BringToFront()
        AenderungenLaden()
    End Sub

    ' The rows of tblÄnderungen in the month of dtpAenderungen (of the report in cbBerichte, or all).
    Sub AenderungenLaden()
        frmMain.DSF = "Änderungen"
        Dim g = GridAenderungen
        g.Rows.Clear() : g.Cols.Clear()
        ' The eleven columns follow Kopf. Column 8 (ID) is hidden but kept, because butA_Speichern
        ' finds the database row through it.
        g.AddCols(11)
        g.AddRows(1)
        g.Rows(0).Fixed = True
        Dim Kopf As String() = {"Datum", "Parameter", "Alter Wert", "Neuer Wert", "Vorgang", "Person", "Geändert am", "DBNr", "ID", "Bericht", "Bemerkung"}
        For c As Integer = 0 To 10 : g.Cells(c, 0).Value = Kopf(c) : Next
        g.Cols(8).Visible = False
        ' Von and Bis are day serials of the month's first and last day. For February 2024, Bis =
        ' Von + 28.
        Dim Von As Integer = CInt(DateSerial(dtpAenderungen.Value.Year, dtpAenderungen.Value.Month, 1).ToOADate)
        Dim Bis As Integer = Von + DaysInMonth(dtpAenderungen.Value) - 1
        Dim rs = dbOpenRsTBL(Cn, "tblÄnderungen", ADODB.CursorTypeEnum.adOpenDynamic, ADODB.LockTypeEnum.adLockOptimistic, ADODB.CursorLocationEnum.adUseClient)
        Do While Not rs.EOF
            Dim d As Integer = Val(rs.Fields("cDatumWert").Value & "")
            If d >= Von And d <= Bis And (cbBerichte.Text = "" Or rs.Fields("cBerichtName").Value & "" = cbBerichte.Text) Then
                Dim r As Integer = g.Rows.Count
                g.AddRows(1)
                ' The change time is a serial with a day fraction. 0 or an empty value gives an
                ' empty cell.
                Dim Zeit As Double = Val(rs.Fields("dblAnderungszeitpunkt").Value & "")
                Dim Werte As Object() = {Format(Date.FromOADate(d), "dd.MM.yyyy"), rs.Fields("cParameter").Value, rs.Fields("cAlterWert").Value, rs.Fields("cNeuerWert").Value,
                    rs.Fields("cVorgang").Value, rs.Fields("cPerson").Value, If(Zeit > 0, Format(Date.FromOADate(Zeit), "dd.MM.yyyy HH:mm"), ""), rs.Fields("cDBNr").Value,
                    rs.Fields("ID").Value, rs.Fields("cBerichtName").Value, rs.Fields("cBemerkung").Value}
                ' Appending "" turns DBNull fields into empty text.
                For c As Integer = 0 To 10 : g.Cells(c, r).Value = Werte(c) & "" : Next
            End If
            rs.MoveNext()
        Loop
        rs.Close()
        g.Visible = True
    End Sub

    ''' <summary>
    ''' The list reloads after a key or mouse change on the date picker, and after a report is
    ''' chosen in cbBerichte.
    ''' </summary>
    Private Sub dtpAenderungen_Changed(ByVal sender As Object, ByVal e As EventArgs) Handles dtpAenderungen.KeyUp, dtpAenderungen.MouseUp, cbBerichte.SelectionChangeCommitted
        AenderungenLaden()
    End Sub

    ' The remark of the change row in focus.
    Private Sub butA_Speichern_Click(ByVal sender As Object, ByVal e As EventArgs) Handles butA_Speichern.Click
        ' A locked or read-only session changes nothing.
        If frmMain.BTBgesperrt Or frmMain.ZugangNurLesen Then Exit Sub
        Dim r As Integer = GridAenderungen.FocusCell.Y
        ' Row 0 is the header, so only data rows can take a remark.
        If r < 1 Or r >= GridAenderungen.Rows.Count Then Exit Sub
        Dim rs = dbOpenRsTBL(Cn, "tblÄnderungen", ADODB.CursorTypeEnum.adOpenDynamic, ADODB.LockTypeEnum.adLockOptimistic, ADODB.CursorLocationEnum.adUseClient)
        ' Find starts on the first row of the freshly opened recordset and matches the hidden ID.
        rs.Find("ID = '" & GridAenderungen.Cells(8, r).Value & "' ")
        If Not rs.EOF Then
            rs.Fields("cBemerkung").Value = txAenderungBem.Text
            rs.Update()
            ' Column 10 is updated directly, so the list does not need a reload.
            GridAenderungen.Cells(10, r).Value = txAenderungBem.Text
        End If
        rs.Close()
    End Sub

    '--- context menu of the report grids ---
    ' The grid the menu was opened on, else the one on show.
    Private Function BerichtGrid() As dalneVia.Grid
        ' The grid the menu was opened on wins. Otherwise the first visible grid is used, in the
        ' order GridAenderungen, GridJB, GridTB, Grid1, and Grid1 when none is visible.
        If TypeOf ContextMenuStrip1.SourceControl Is dalneVia.Grid Then Return ContextMenuStrip1.SourceControl
        For Each g In {GridAenderungen, GridJB, GridTB, Grid1}
            If g.Visible Then Return g
        Next
        Return Grid1
    End Function

    Private Sub ContextMenuStrip1_Click(ByVal sender As Object, ByVal e As EventArgs) Handles ContextMenuStrip1.Click
        Dim g = BerichtGrid()
        Dim Punkt As Point = g.FocusCell
        ' The item under the pointer is the one reported as Selected when the menu is clicked.
        If ContextMenuStrip1.Items("MBkopieren").Selected Or ContextMenuStrip1.Items("MBAuswahlKopieren").Selected Then
            ContextMenuStrip1.Visible = False
            Dim Kopie As New System.Text.StringBuilder
            If ContextMenuStrip1.Items("MBkopieren").Selected Then
                For k As Integer = 0 To g.Rows.Count - 1
                    For c As Integer = 0 To g.Cols.Count - 1
                        ' Cells are separated by tabs, and each row ends with a carriage return.
                        Kopie.Append(g.Cells(c, k).Value & If(c < g.Cols.Count - 1, Chr(9), Chr(13)))
                    Next
                Next
            Else
                Dim Zeile As Integer = -1
                For Each z As dalneVia.GridCell In g.Selection.Cells
                    ' The selected cells come in the order Selection.Cells gives them. A carriage
                    ' return is added whenever the row changes from the previous cell, and a tab
                    ' otherwise.
                    If Zeile >= 0 Then Kopie.Append(If(z.Row.Row <> Zeile, Chr(13), Chr(9)))
                    Kopie.Append(z.Value & "")
                    Zeile = z.Row.Row
                Next
            End If
            ' The clipboard is cleared even when there is nothing to copy.
            Clipboard.Clear()
            If Kopie.Length > 0 Then Clipboard.SetText(Kopie.ToString)
        ElseIf ContextMenuStrip1.Items("ExportXML").Selected Or ContextMenuStrip1.Items("ExportCSV").Selected Then
            ContextMenuStrip1.Visible = False
            Dim XML As Boolean = ContextMenuStrip1.Items("ExportXML").Selected
            Dim Pfad As String = frmMain.ArchivPfad & ""
            With SaveFileDialog1
                .Filter = If(XML, "Export (XML-Datei)|*.xml", "Export (CSV-Datei)|*.csv")
                .InitialDirectory = If(Pfad = "", My.Application.Info.DirectoryPath, Pfad & frmMain.ArchivAnlagenName)
                .Title = If(XML, "Export als XML - Datei", "Export als CSV - Datei")
                ' A cancelled dialog or an empty file name ends the export.
                If .ShowDialog() <> DialogResult.OK Or .FileName = "" Then Exit Sub
                If Not IO.Directory.Exists(IO.Path.GetDirectoryName(.FileName)) Then ' answered as the settings answer a missing output folder
                    Beep()
                    MsgBox(If(Sprache = "e", "The output folder was not found." & vbCrLf & "Operation is canceled", "Der Ausgabeordner wurde nicht gefunden." & vbCrLf & "Vorgang wird abgebrochen"))
                    Exit Sub
                End If
            End With
            If XML Then
                Dim ds As New DataSet
                Dim dt As DataTable = ds.Tables.Add("MB_Export")
                ' The columns are named by their index and typed as text.
                For c As Integer = 0 To g.Cols.Count - 1 : dt.Columns.Add(c, GetType(String)) : Next
                For k As Integer = 0 To g.Rows.Count - 1
                    Dim dr As DataRow = dt.NewRow
                    For c As Integer = 0 To g.Cols.Count - 1 : dr(c) = g.Cells(c, k).Value & "" : Next
                    dt.Rows.Add(dr)
                Next
                ds.WriteXml(SaveFileDialog1.FileName)
            Else
                Using w As New System.IO.StreamWriter(SaveFileDialog1.FileName, False, System.Text.Encoding.UTF8)
                    For k As Integer = 0 To g.Rows.Count - 1
                        Dim Zeile As String = ""
                        ' Every cell, including the last one, is followed by ";". Cell text is
                        ' written without quoting.
                        For c As Integer = 0 To g.Cols.Count - 1 : Zeile &= g.Cells(c, k).Value & ";" : Next
                        w.WriteLine(Zeile)
                    Next
                End Using
            End If
        ElseIf ContextMenuStrip1.Items("AuswahlLöschen").Selected Then
            ContextMenuStrip1.Visible = False
            ' Deleting works only on Grid1 in the single month report, through the Delete key
            ' handling of Grid1_KeyDown.
            If g Is Grid1 And BtnFlag = "Monat" And RB1MB.Checked Then Grid1_KeyDown(Grid1, New KeyEventArgs(Keys.Delete))
        ElseIf ContextMenuStrip1.Items("ToolStripZeileKennzeichnen").Selected Then
            ContextMenuStrip1.Visible = False
            ' Header rows 0 to 3 are never marked. A marked row switches back to white.
            If Punkt.Y > 3 Then g.Rows(Punkt.Y).BackColorCell = If(g.Rows(Punkt.Y).BackColorCell = Color.LightSkyBlue, Color.White, Color.LightSkyBlue)
        ElseIf ContextMenuStrip1.Items("tsmKurveAusSpalte").Selected Or ContextMenuStrip1.Items("tsmSpalteAusSpalte").Selected Then
            ContextMenuStrip1.Visible = False
            ' the column's values below the four header rows: the days of the month or year, or the 12 months
            Dim Anzahl As Integer = If(g Is GridJB, 12, If(BtnFlag = "Jahr", gJahresTage, If(BtnFlag = "Monat", DaysInMonth(DateSerial(AktuJahr, Math.Max(AktuMonat, 1), 1)), g.Rows.Count - 4)))
            ' A data column must be in focus, and the grid must hold the four header rows plus all
            ' values.
            If Punkt.X < 1 Or g.Rows.Count < 4 + Anzahl Then Exit Sub
            ' The array is cleared so that values from an earlier, longer curve are not left
            ' behind.
            Array.Clear(ArrKurvenDaten, 0, ArrKurvenDaten.Length)
            For i As Integer = 0 To Anzahl - 1
                ' Column 0 supplies the labels (dates or month names) from row 4 on.
                ArrKurvenDaten(0, i) = g.Cells(0, i + 4).Value & ""
                ArrKurvenDaten(1, i) = g.Cells(Punkt.X, i + 4).Value & ""
            Next
            ' The curve form is closed first and then shown again with the new values.
            frmKurve.Close()
            ' For GridJB the title joins the parameter in row 1 and the statistic in row 2. Other
            ' grids take the parameter from row 2.
            frmKurve.kurvParameter = g.Cells(Punkt.X, If(g Is GridJB, 1, 2)).Value & If(g Is GridJB, " - " & g.Cells(Punkt.X, 2).Value, "")
            frmKurve.kurvEinheit = g.Cells(Punkt.X, 3).Value & ""
            frmKurve.kurvSpalteStattLinie = ContextMenuStrip1.Items("tsmSpalteAusSpalte").Selected
            frmKurve.kurvMaxTage = Anzahl
            frmKurve.Show()
        End If
    End Sub

End Class
