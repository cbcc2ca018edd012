Imports ADODB

Partial Public Class frmBerichtW
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Fills GridFW with one column per month of the year in udDTPWeitere, stores the monthly and
    ''' yearly extraneous-water shares in tblFW and redraws Chart2 to Chart5. The grid is addressed
    ''' as Cells(column, row). Columns 1–12 are the months, column 13 holds the sums and column 0
    ''' the row captions. Rows 0 and 1 are headers and rows 2–10 the quantities.
    ''' </summary>
    Sub Fremdwasser()
        ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
        '                                                                            '
        '                   BERECHNUNG FREMDWASSERANTEIL                             '
        ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''

        Dim MessungsTage(32) As String
        ' Each per-day array has 33 slots, index 0 to 32. Only offsets 0 to 30 are reached,
        ' because the offset is the day's OLE serial minus that of the 1st of the month.
        Dim MonatsPZuflussOhneFW(32) As String
        Dim FWWerte(32) As String
        Dim MessDatum(32) As String
        ' GrWert2 has 13 slots, but only indexes 0 to 11 are written, one per month. A month that
        ' never reaches the grid-writing step leaves its slot unset, and that slot is still copied
        ' into its FW* field on save.
        Dim GrWert2(12) As String
        ' FWSpalte and GrWert have six slots and are filled only at indexes 0 to 4, from the
        ' five-year lookup. Index 5 is read by the Chart3 loop but is never assigned here.
        Dim FWSpalte(5) As String
        Dim GrWert(5) As String

        ' Zeile is the day offset within the month: 0 for the 1st, 30 for the 31st. It indexes the
        ' four per-day arrays.
        Dim Zeile As Integer
        ' Datum1 and Datum2 hold the whole-day OLE serials of the first and last day of the month
        ' being processed. They bound each data query and turn Datumwert into an array offset.
        Dim Datum1, Datum2 As Integer
        Dim Datum3, Datum4 As Date
        ' RcDatum1 runs through the months 1 to 12 and is also the grid column being filled.
        ' RcDatum2 is the selected year as an integer.
        Dim RcDatum1, RcDatum2 As Integer
        Dim Tmp1, Tmp2 As Integer
        Dim Spte As Integer
        ' nZFM is reused as the loop counter for days, months, grid rows and years in turn. Its
        ' meaning depends on the loop it is in.
        Dim nZFM As Integer
        Dim Monat As Integer
        ' monatsPro is the number of days in the current month and bounds both day loops.
        Dim monatsPro As Integer
        Dim MonatsGesMesGes As Integer
        ' NachtZulaufVerwendGesaZahl counts the dry-weather days with a numeric daily inflow,
        ' which is the divisor of the monthly mean. It is reset to 0 for every month.
        Dim NachtZulaufVerwendGesaZahl As Integer
        Dim GrenzwertFW As Integer
        ' SchaetzwertVorhanden is a 0/1 flag that chooses between the flow-weighted and the
        ' plain-mean yearly share.
        Dim SchaetzwertVorhanden As Integer
        Dim WerteVorhanden As Integer
        Dim Variante As Integer

        ' NachtZulaufImh holds the night extraneous inflow in l/s after the deduction.
        ' NachtZulaufIndustr doubles as the sum and then the mean of the dry-weather daily inflow
        ' in the monthly-mean mode.
        Dim NachtZulaufImh, NachtZulaufIndustr, NachtZulaufMessen, minWDurchfluss As Double
        ' FWProzentWert holds the day's extraneous water in m3/d, and TagesFWAbfluss holds the
        ' inflow left after it is taken out. The two sums collect FW and inflow per month during
        ' the day loop, and over the year from the grid afterwards.
        Dim FWProzentWert, TagesFWAbfluss, SumTagesFWAbfluss, GesamtMonFW, SumTagesFW, GesamMonatsDurch As Double

        ' These strings carry numbers as text. NachtZulaufEW is the lowest night inflow so far,
        ' MinFWAnteil the last evaluated share and MonatsDurchfluss the deduction in l/s. Each is
        ' converted with CDbl where it is compared or used in arithmetic.
        Dim GWIni, GWVorhanden, MonatsDurchfluss, MinFWAnteil, NachtZulaufMessenFW, FWAnteil As String
        Dim Wert, Wert2, Wert3, Wert4, Wert5, Wert6, Wert7, Wert8, Wert9, Wert10, Wert11, Wert12 As String
        ' Wert8, Wert9 and Wert10 keep the selected year's limit, inhabitant deduction and
        ' industry deduction as text, so they can be shown in the grid and saved back unchanged.
        Dim GrenzwertVorjahr, NachtZulaufEW, Jahr, Nim, MonatsFW As String
        Dim FW, FWKatName, FWDBNr As String
        Dim WetterSchlüssel, WetterSchlüsselKatName, WetterSchlüsselDBNr As String
        Dim DurchflussParameter, MonatsDurchflussKatName, MonatsDurchflussDBNr As String
        Dim TagesFWText, TagesZuflussText As String

        'Allgemeine Werte auf "Label" eintragen
        If Sprache = "e" Then Label19.Text = "Extraneous water content " & udDTPWeitere.Value & ", average in the year = " Else Label19.Text = "Fremdwasseranteil " & udDTPWeitere.Value & " im Jahresmittel = "

        SchaetzwertVorhanden = 0
        Nim = "0"
        MonatsFW = "0"
        Wert4 = ""
        ' These per-run starting values are reset again for each month inside the month loop, so
        ' only their first use depends on this line.
        GrenzwertFW = 0 : minWDurchfluss = 0 : NachtZulaufVerwendGesaZahl = 0 : monatsPro = 0 : NachtZulaufMessen = "0" : NachtZulaufIndustr = 0 : WerteVorhanden = 0
        Wert12 = ""
        Wert5 = ""
        Wert6 = ""
        GWVorhanden = "False"
        NachtZulaufImh = 0
        MinFWAnteil = ""
        MonatsDurchfluss = "0"
        FWProzentWert = 0

        ' The panel is made visible and docked to fill its container before the grid is rebuilt
        ' inside it.
        PanelWeitere.Visible = True : PanelWeitere.Dock = DockStyle.Fill
        ' Clearing rows and columns first means a repeated call starts from empty cells. The new
        ' grid has columns 0 to 13 and rows 0 to 10, which are the indexes used by every Cells
        ' access below.
        GridFW.Rows.Clear() : GridFW.Cols.Clear() : GridFW.AddCols(14) : GridFW.AddRows(11)
        ' Fixed header rows and the caption column take the BackColorFixed and ForeColorFixed
        ' colours set below.
        GridFW.Rows(0).Fixed = True : GridFW.Rows(1).Fixed = True : GridFW.Cols(0).Fixed = True : GridFW.Show()

        ' FW_NurTW restricts the evaluation to dry-weather days. FW_TagMittelVerwenden replaces
        ' the daily inflow with the monthly dry-weather mean. Both are read as text.
        rsKAAdo = dbOpenRsTBL(Cn, "tblKA", CursorTypeEnum.adOpenDynamic, LockTypeEnum.adLockOptimistic, CursorLocationEnum.adUseClient)
        ' The cursor is moved to the first record so that Find scans the whole table for each
        ' setting.
        rsKAAdo.MoveFirst()
        rsKAAdo.Find("Grunddaten = '" & "FW_NurTW" & "' ")
        ' The value is kept as text. The branch tests below compare it with the exact strings
        ' "True" and "False".
        GWIni = rsKAAdo.Fields("GdWerte").Value

        rsKAAdo.MoveFirst()
        rsKAAdo.Find("Grunddaten = 'FW_TagMittelVerwenden' ")
        ' The same text value also decides the caption of row 7 and which inflow the day loop
        ' uses.
        GWVorhanden = rsKAAdo.Fields("GdWerte").Value

        ' The settings recordset is closed before tblFW is opened. Nothing else reads from it in
        ' this method.
        rsKAAdo.Close()
        rsKAAdo = Nothing

        ' Both header rows get the same bold font and grey-on-white colouring.
        GridFW.Rows(0).Font = New Font("Microsoft Sans Serif", 9, FontStyle.Bold) : GridFW.Rows(0).BackColorFixed = Color.Gray : GridFW.Rows(0).ForeColorFixed = Color.White
        GridFW.Rows(1).Font = New Font("Microsoft Sans Serif", 9, FontStyle.Bold) : GridFW.Rows(1).BackColorFixed = Color.Gray : GridFW.Rows(1).ForeColorFixed = Color.White

        GridFW.Cols(0).StringAlignHorz = dalneVia.eContentAlign.Center
        GridFW.Cols(0).Font = New Font("Microsoft Sans Serif", 9, FontStyle.Regular) : GridFW.Cols(0).BackColorFixed = Color.Gray : GridFW.Cols(0).ForeColorFixed = Color.White

        If Sprache = "e" Then
            ' Row 5, the FW inflow in l/s, and row 9, the share in %, are emphasised with a bold
            ' khaki caption and a border. Row 10's caption names the previous year, computed as
            ' the selected year minus one.
            GridFW.Cells(0, 0).Value = "Measurement No.:" : GridFW.Cells(0, 1).Value = "Monthly measurement of:" : GridFW.Cells(0, 2).Value = "Measured minimal night inflow (l/s)" : GridFW.Cells(0, 3).Value = "Minus of the estimated Night-inflow of Inhabitants (0,5-1 l/s)" : GridFW.Cells(0, 4).Value = "Minus of the estimated Night-inflow of Industry (l/s)" : GridFW.Cells(0, 5).Value = "Extraneous water inflow (l/s)" : GridFW.Rows(5).CellBorderList.Add(New dalneVia.GridCellBorder(dalneVia.eCellBorderSide.Right, Color.Black, 1, dalneVia.eDashStyle.Solid)) : GridFW.Cells(0, 5).Font = New Font("Microsoft Sans Serif", 9, FontStyle.Bold) : GridFW.Cells(0, 5).ForeColorFixed = Color.Khaki : GridFW.Cells(0, 6).Value = "Daily extraneous water inflow (m3/d)"
            ' The row 7 caption names the monthly mean when FW_TagMittelVerwenden is set.
            If GWVorhanden = "False" Then GridFW.Cells(0, 7).Value = "Daily wastewater inflow incl. extraneous water (m3/d)" Else GridFW.Cells(0, 7).Value = "Monthly average inflow at DW incl. extr. water"
            ' The left border on column 13 separates the Sum column from the twelve month columns.
            GridFW.Cells(0, 8).Value = "Daily wastewater inflow without extr. water (m3/d)" : GridFW.Cells(0, 9).Value = "Extraneous water content (%)" : GridFW.Rows(9).CellBorderList.Add(New dalneVia.GridCellBorder(dalneVia.eCellBorderSide.Bottom, Color.Black, 1, dalneVia.eDashStyle.Solid)) : GridFW.Cells(0, 9).Font = New Font("Microsoft Sans Serif", 9, FontStyle.Bold) : GridFW.Cells(0, 9).ForeColorFixed = Color.Khaki : GridFW.Cells(0, 10).Value = "Extraneous water content (%) from previous year " & udDTPWeitere.Value - 1 : GridFW.Cols(13).CellBorderList.Add(New dalneVia.GridCellBorder(dalneVia.eCellBorderSide.Left, Color.Black, 1, dalneVia.eDashStyle.Solid))
        Else
            ' The German captions follow the same row layout as the English ones. Row 3's caption
            ' contains a line break, which is why that row is made taller below.
            GridFW.Cells(0, 0).Value = "Messung Nr.:" : GridFW.Cells(0, 1).Value = "Monatsmessung vom :" : GridFW.Cells(0, 2).Value = "gemessener geringster Nachtzufluss (l/s)" : GridFW.Cells(0, 3).Value = "abzgl. geschätzter Nachtzufluss der angeschl. Einw. (0,3 - 0,5 l/s)" & vbNewLine & "Bei großen Kanalnetzen bis 1 (l/s)" : GridFW.Cells(0, 4).Value = "abzgl. geschätzter Nachtzufluss der Industrie (l/s)" : GridFW.Cells(0, 5).Value = "Fremdwasserzufluss (l/s)" : GridFW.Rows(5).CellBorderList.Add(New dalneVia.GridCellBorder(dalneVia.eCellBorderSide.Right, Color.Black, 1, dalneVia.eDashStyle.Solid)) : GridFW.Cells(0, 5).Font = New Font("Microsoft Sans Serif", 9, FontStyle.Bold) : GridFW.Cells(0, 5).ForeColorFixed = Color.Khaki : GridFW.Cells(0, 6).Value = "Tagesfremdwasserzufluss (m3/d)"
            If GWVorhanden = "False" Then GridFW.Cells(0, 7).Value = "Tagesabwasserzufluss einschl. Fremdwasser (m3/d)" Else GridFW.Cells(0, 7).Value = "Monatsdurchfluss-Mittelwert bei TW einschl. FW"
            GridFW.Cells(0, 8).Value = "Tagesabwasserzufluss ohne Fremdwasser (m3/d)" : GridFW.Cells(0, 9).Value = "Fremdwasseranteil (%)" : GridFW.Rows(9).CellBorderList.Add(New dalneVia.GridCellBorder(dalneVia.eCellBorderSide.Bottom, Color.Black, 1, dalneVia.eDashStyle.Solid)) : GridFW.Cells(0, 9).Font = New Font("Microsoft Sans Serif", 9, FontStyle.Bold) : GridFW.Cells(0, 9).ForeColorFixed = Color.Khaki : GridFW.Cells(0, 10).Value = "Fremdwasseranteil (%) vom Vorjahr " & udDTPWeitere.Value - 1 : GridFW.Cols(13).CellBorderList.Add(New dalneVia.GridCellBorder(dalneVia.eCellBorderSide.Left, Color.Black, 1, dalneVia.eDashStyle.Solid))
        End If

        ' The two header rows use a fixed height of 21, and data rows are set to 32 in the next
        ' loop.
        GridFW.Rows(0).Height = 21
        GridFW.Rows(1).Height = 21

        ' Row 3 is taller because its German caption spans two lines.
        For Spte = 2 To 10
            GridFW.Rows(Spte).Height = 32
            If Spte = 3 Then GridFW.Rows(Spte).Height = 48
        Next
        ' Tmp1 is still 0 here, so this sets the caption column, whose width is rescaled at the
        ' end.
        GridFW.Cols(Tmp1).Width = 49

        ' Rows 0 and 1 of columns 1 to 12 get the month number and abbreviation. Row 1 is
        ' overwritten later with the dd.MM date of the night chosen for that month.
        For Tmp1 = 1 To GridFW.Cols.Count - 1
            If Tmp1 <= 12 Then GridFW.Cells(Tmp1, 0).Value = Tmp1
            ' The date is built as day.month.year, so CDate relies on a culture that reads that
            ' order. "MMM" yields the month abbreviation of the current culture.
            If Tmp1 <= 12 Then GridFW.Cells(Tmp1, 1).Value = Format(CDate("1." & Tmp1 & "." & udDTPWeitere.Value), "MMM")
            ' The Sum caption is set in English for both languages.
            If Tmp1 = 13 Then GridFW.Cells(Tmp1, 1).Value = "Sum"
        Next

        ' The role mappings start empty, so a role missing from tblBt leaves its KatName empty and
        ' its table is not queried.
        WetterSchlüssel = ""
        WetterSchlüsselKatName = ""
        WetterSchlüsselDBNr = ""
        DurchflussParameter = ""
        MonatsDurchflussKatName = ""
        MonatsDurchflussDBNr = ""
        FW = ""
        FWKatName = ""
        FWDBNr = ""
        ' This first tblFW recordset only reads the previous year's limit and is closed straight
        ' after.
        rsFDAdo = dbOpenRsTBL(Cn, "tblFW", CursorTypeEnum.adOpenDynamic, LockTypeEnum.adLockOptimistic, CursorLocationEnum.adUseClient)
        ' Wert7 carries the selected year as text for the fwJahr searches.
        Wert7 = udDTPWeitere.Value.ToString
        ' The previous year's limit colours row 10; 25 is used when that year has no row.
        rsFDAdo.Find("fwJahr = '" & (CInt(Wert7) - 1).ToString & "' ")
        If rsFDAdo.EOF = False Then
            ' Concatenating "" turns a Null field into an empty string, which the row-10 colouring
            ' later replaces with 25.
            GrenzwertVorjahr = rsFDAdo.Fields("fwMax").Value & ""
            ' Saved values use decimal commas, so English mode turns them into points before they
            ' are parsed.
            If Sprache = "e" Then GrenzwertVorjahr = Replace(GrenzwertVorjahr, ",", ".")
        Else
            GrenzwertVorjahr = "25"
        End If
        rsFDAdo.Close()
        rsFDAdo = Nothing

        ' A freshly opened client-side recordset is positioned on its first record, so this Find
        ' covers the whole table without a MoveFirst.
        rsFDAdo = dbOpenRsTBL(Cn, "tblFW", CursorTypeEnum.adOpenDynamic, LockTypeEnum.adLockOptimistic, CursorLocationEnum.adUseClient)
        Wert7 = udDTPWeitere.Value.ToString
        ' Settings of the selected year: fwMax is the limit, and fwEW and fwIn are the estimated
        ' night inflows of inhabitants and industry in l/s. Empty fields fall back to 25, 0 and 0
        ' below. rsFDAdo stays open until the shares for Chart3 have been read.
        rsFDAdo.Find("fwJahr = '" & Wert7 & "' ")
        If rsFDAdo.EOF = False Then
            ' Null fields become empty strings here, which the fallback lines below then replace.
            Wert8 = rsFDAdo.Fields("fwMax").Value & ""
            Wert9 = rsFDAdo.Fields("fwEW").Value & ""
            Wert10 = rsFDAdo.Fields("fwIn").Value & ""
            ' In a single-line If, every colon-separated statement after Then belongs to the
            ' condition, so all three replacements happen only in English mode.
            If Sprache = "e" Then Wert8 = Replace(Wert8, ",", ".") : Wert9 = Replace(Wert9, ",", ".") : Wert10 = Replace(Wert10, ",", ".")
        Else
            ' When the year has no row, these defaults are used for the calculation and are also
            ' written into the new row on save.
            Wert8 = "25" : Wert9 = "0" : Wert10 = "0"
        End If
        ' A row that exists but has empty fields gets the same defaults as a missing row.
        If Wert8 = "" Then Wert8 = "25"
        If Wert9 = "" Then Wert9 = "0"
        If Wert10 = "" Then Wert10 = "0"

        ' Night inflow credited to inhabitants and industry, subtracted from every measured night
        ' minimum; for example fwEW 0.4 + fwIn 1.2 = 1.6 l/s.
        MonatsDurchfluss = (CDbl(Wert9) + CDbl(Wert10)).ToString

        ' Pre-fills row 9 with the manual monthly estimates of the selected year; months computed
        ' below overwrite them.
        If rsFDAdo.EOF = False Then
            ' The twelve Ifs map the month number to the fixed SchW field of that month; exactly
            ' one matches on each pass.
            For nZFM = 1 To 12
                ' A Null estimate becomes an empty cell, which later counts as non-numeric in the
                ' yearly mean and the charts.
                If nZFM = 1 Then GridFW.Cells(nZFM, 9).Value = rsFDAdo.Fields("SchWJan").Value & ""
                If nZFM = 2 Then GridFW.Cells(nZFM, 9).Value = rsFDAdo.Fields("SchWFeb").Value & ""
                If nZFM = 3 Then GridFW.Cells(nZFM, 9).Value = rsFDAdo.Fields("SchWMär").Value & ""
                If nZFM = 4 Then GridFW.Cells(nZFM, 9).Value = rsFDAdo.Fields("SchWApr").Value & ""
                If nZFM = 5 Then GridFW.Cells(nZFM, 9).Value = rsFDAdo.Fields("SchWMai").Value & ""
                If nZFM = 6 Then GridFW.Cells(nZFM, 9).Value = rsFDAdo.Fields("SchWJun").Value & ""
                If nZFM = 7 Then GridFW.Cells(nZFM, 9).Value = rsFDAdo.Fields("SchWJul").Value & ""
                If nZFM = 8 Then GridFW.Cells(nZFM, 9).Value = rsFDAdo.Fields("SchWAug").Value & ""
                If nZFM = 9 Then GridFW.Cells(nZFM, 9).Value = rsFDAdo.Fields("SchWSep").Value & ""
                If nZFM = 10 Then GridFW.Cells(nZFM, 9).Value = rsFDAdo.Fields("SchWOkt").Value & ""
                If nZFM = 11 Then GridFW.Cells(nZFM, 9).Value = rsFDAdo.Fields("SchWNov").Value & ""
                If nZFM = 12 Then GridFW.Cells(nZFM, 9).Value = rsFDAdo.Fields("SchWDez").Value & ""
            Next
        End If

        ' tblBt maps each role to a table (KatID) and a column (DBNr). A role without a mapping is
        ' not queried in any month.
        rsBtAdo = dbOpenRsTBL(Cn, "tblBt", CursorTypeEnum.adOpenDynamic, LockTypeEnum.adLockOptimistic, CursorLocationEnum.adUseClient)

        ' Each Find starts from the first record. Parameter, KatID and DBNr are read only when the
        ' role is found, otherwise the empty values set above stay.
        rsBtAdo.MoveFirst() : rsBtAdo.Find("Parameterzuweisung = '" & "Wetterschlüssel" & "'")
        If rsBtAdo.EOF = False Then
            WetterSchlüssel = rsBtAdo.Fields("Parameter").Value & ""
            WetterSchlüsselKatName = rsBtAdo.Fields("KatID").Value & ""
            WetterSchlüsselDBNr = rsBtAdo.Fields("DBNr").Value & ""
        End If
        ' KatID is used as the table name and DBNr as the column name in the monthly inflow query.
        rsBtAdo.MoveFirst() : rsBtAdo.Find("Parameterzuweisung = '" & "Tagesabwasserdurchfluss_m3/d" & "' ")
        If rsBtAdo.EOF = False Then
            DurchflussParameter = rsBtAdo.Fields("Parameter").Value & ""
            MonatsDurchflussKatName = rsBtAdo.Fields("KatID").Value & ""
            MonatsDurchflussDBNr = rsBtAdo.Fields("DBNr").Value & ""
        End If
        ' The FW mapping gives the table and column holding the measured night minimum in l/s.
        rsBtAdo.MoveFirst() : rsBtAdo.Find("Parameterzuweisung = '" & "Fremdwasserzufluss_l/s" & "' ")
        If rsBtAdo.EOF = False Then
            FW = rsBtAdo.Fields("Parameter").Value & ""
            FWKatName = rsBtAdo.Fields("KatID").Value & ""
            FWDBNr = rsBtAdo.Fields("DBNr").Value & ""
        End If
        ' The mappings are copied into local strings, so the tblBt recordset can be closed before
        ' the month loop.
        rsBtAdo.Close()
        rsBtAdo = Nothing

        ' The two sums are also reset at the start of each month. RcDatum2 takes the year from the
        ' up-down control.
        SumTagesFWAbfluss = 0 : GesamtMonFW = 0 : RcDatum2 = Convert.ToInt32(udDTPWeitere.Value)

        ' Each pass fills the grid column equal to the month number.
        For RcDatum1 = 1 To 12
            monatsPro = DaysInMonth(DateSerial(RcDatum2, RcDatum1, 1))
            ' Per-month reset. 1e9 and 1000 are start values for the lowest night inflow and the
            ' lowest share, which the first valid day is compared against.
            NachtZulaufEW = "1000000000" : WerteVorhanden = 0 : MinFWAnteil = "1000" : NachtZulaufVerwendGesaZahl = 0 : NachtZulaufIndustr = 0 : SumTagesFWAbfluss = 0 : GesamtMonFW = 0
            ' Clearing all 33 slots sets them to Nothing, so a day missing from a table compares
            ' equal to "" and fails the value tests of the day loop.
            Array.Clear(MessungsTage, 0, 33) : Array.Clear(MonatsPZuflussOhneFW, 0, 33) : Array.Clear(FWWerte, 0, 33) : Array.Clear(MessDatum, 0, 33)

            ' Tmp2 is a copy of the month number and is used for both the first-day and the
            ' last-day DateSerial.
            Tmp2 = RcDatum1
            Datum3 = DateSerial(RcDatum2, Tmp2, 1)
            ' Day 0 of the following month is the last day of this month. For December, month 13
            ' rolls into the next year and still yields the 31st.
            Datum4 = DateSerial(RcDatum2, Tmp2 + 1, 0)
            MonatsGesMesGes = DaysInMonth(Datum3)
            ' Datumwert is compared with these whole-day OLE Automation serials. Both bounds are
            ' inclusive, so each query covers the full month.
            Datum1 = CInt(Datum3.ToOADate)
            ' For example, the first and last days of a 30-day month give serials 29 apart, so
            ' Zeile runs from 0 to 29.
            Datum2 = CInt(Datum4.ToOADate)
            ' Without a weather mapping, MessungsTage stays empty and no day counts as dry. Only
            ' the all-measurements branch can then fill the month.
            If WetterSchlüsselKatName <> "" Then
                ' The table name comes from tblBt and the serial bounds are quoted as text. ORDER
                ' BY returns the days in date order, though the array slot depends only on
                ' Datumwert.
                rsDatenAdo = dbOpenRs(Cn, "SELECT * FROM " & WetterSchlüsselKatName & " WHERE Datumwert >= '" & Datum1 & "' and Datumwert <= '" & Datum2 & "'  ORDER BY Datumwert", CursorTypeEnum.adOpenDynamic, LockTypeEnum.adLockOptimistic, CursorLocationEnum.adUseClient)
                ' A month without weather rows is skipped whole: its column keeps only the
                ' estimate loaded from SchW*, and GrWert2 stays unset for it.
                If rsDatenAdo.EOF = True Then GoTo nächsterMonat
                ' Zeile and Wert11 start fresh for this table; each row then sets Zeile from its
                ' own date.
                Zeile = 0
                Wert11 = ""

                rsDatenAdo.MoveFirst()
                Do While rsDatenAdo.EOF = False
                    ' A row dated on the 1st gives offset 0. CInt rounds a serial that carries a
                    ' time fraction to the nearest whole day.
                    Zeile = CInt(rsDatenAdo.Fields("Datumwert").Value) - Datum1
                    Wert11 = ""
                    ' The weather code is read from the column named by the mapping and stored as
                    ' text.
                    Wert11 = (rsDatenAdo.Fields(WetterSchlüsselDBNr).Value & "")
                    If Sprache = "e" Then Wert11 = Replace(Wert11, ",", ".")
                    ' Weather codes 1 and 2 count as dry weather throughout this method.
                    If (Wert11 = "1" Or Wert11 = "2") Then
                        ' WerteVorhanden counts the month's dry-weather days. It is reset to 0 for
                        ' every month.
                        WerteVorhanden = WerteVorhanden + 1
                    End If

                    ' The arrays are indexed by day of month, 0 for the 1st, so the weather, inflow
                    ' and FW series line up by date; a day missing from a table stays empty.
                    MessungsTage(Zeile) = Wert11

                    ' Zeile + 1 is overwritten at the top of the next pass, so the date, not the
                    ' row count, places each value.
                    rsDatenAdo.MoveNext()
                    Zeile = Zeile + 1
                Loop
                rsDatenAdo.Close()
                rsDatenAdo = Nothing
            End If
            ' The daily inflow is read the same way and stored by day offset.
            If MonatsDurchflussKatName <> "" Then
                rsDatenAdo = dbOpenRs(Cn, "SELECT * FROM " & MonatsDurchflussKatName & " WHERE Datumwert >= '" & Datum1 & "' and Datumwert <= '" & Datum2 & "'  ORDER BY Datumwert", CursorTypeEnum.adOpenDynamic, LockTypeEnum.adLockOptimistic, CursorLocationEnum.adUseClient)
                ' Likewise, a month without daily inflow rows is skipped whole.
                If rsDatenAdo.EOF = True Then GoTo nächsterMonat
                ' Zeile and Wert11 are reset before the inflow rows are read.
                Zeile = 0
                Wert11 = ""

                rsDatenAdo.MoveFirst()
                Do While rsDatenAdo.EOF = False
                    Zeile = CInt(rsDatenAdo.Fields("Datumwert").Value) - Datum1
                    Wert11 = ""
                    Wert11 = (rsDatenAdo.Fields(MonatsDurchflussDBNr).Value & "")
                    If Sprache = "e" Then Wert11 = Replace(Wert11, ",", ".")

                    ' The mapped daily inflow in m3/d is stored as text and is used as the
                    ' denominator of the share.
                    MonatsPZuflussOhneFW(Zeile) = Wert11

                    rsDatenAdo.MoveNext()
                    Zeile = Zeile + 1
                Loop
                rsDatenAdo.Close()
                rsDatenAdo = Nothing
            End If
            ' The FW table is read without the empty-month jump. An empty result leaves FWWerte
            ' empty, so no day in the month passes the value tests.
            If FWKatName <> "" Then
                rsDatenAdo = dbOpenRs(Cn, "SELECT * FROM " & FWKatName & " WHERE Datumwert >= '" & Datum1 & "' and Datumwert <= '" & Datum2 & "'  ORDER BY Datumwert", CursorTypeEnum.adOpenDynamic, LockTypeEnum.adLockOptimistic, CursorLocationEnum.adUseClient)

                Zeile = 0
                Wert11 = ""
                ' MoveFirst is called only when there are rows, and the Do loop does nothing when
                ' the recordset is empty.
                If rsDatenAdo.EOF = False Then rsDatenAdo.MoveFirst()
                Do While rsDatenAdo.EOF = False
                    Zeile = CInt(rsDatenAdo.Fields("Datumwert").Value) - Datum1
                    Wert11 = ""
                    ' The night minimum in l/s is taken from the mapped column.
                    Wert11 = (rsDatenAdo.Fields(FWDBNr).Value & "")
                    If Sprache = "e" Then Wert11 = Replace(Wert11, ",", ".")
                    FWWerte(Zeile) = Wert11

                    ' Datum from the FW table gives the day shown in row 1 for the selected night.
                    MessDatum(Zeile) = Format(CDate(rsDatenAdo.Fields("Datum").Value & ""), "dd.MM")
                    rsDatenAdo.MoveNext()
                    Zeile = Zeile + 1
                Loop
                rsDatenAdo.Close()
                rsDatenAdo = Nothing
            End If

            ' Monthly mean mode. NachtZulaufIndustr becomes the mean daily inflow over dry-weather
            ' days with a numeric value, and stays 0 if there is none. It stands in for the daily
            ' inflow in the second branch below.
            If GWVorhanden = "True" Then
                'nur Trockenwetter
                For nZFM = 0 To (monatsPro - 1)
                    Wert = MessungsTage(nZFM)
                    Wert2 = MonatsPZuflussOhneFW(nZFM)
                    Wert3 = FWWerte(nZFM)
                    If Sprache = "e" Then Wert = Replace(Wert, ",", ".")
                    If Sprache = "e" Then Wert2 = Replace(Wert2, ",", ".")
                    If Sprache = "e" Then Wert3 = Replace(Wert3, ",", ".")
                    ' A day counts only if it is dry and its inflow is numeric. For example, dry
                    ' days with 1,100 and 1,300 m3/d give a mean of 1,200.
                    If (Wert = "1" Or Wert = "2") And IsNumeric(Wert2) Then
                        ' NachtZulaufIndustr collects the sum here and is replaced by the mean
                        ' below.
                        NachtZulaufIndustr = NachtZulaufIndustr + CDbl(Wert2)
                        NachtZulaufVerwendGesaZahl = NachtZulaufVerwendGesaZahl + 1
                    End If
                Next
                ' With no qualifying day the division is skipped and the mean stays 0.
                If NachtZulaufVerwendGesaZahl > 0 Then
                    If Sprache = "e" Then
                        NachtZulaufIndustr = Format(NachtZulaufIndustr / NachtZulaufVerwendGesaZahl, "0,0")
                    Else
                        ' Format rounds the mean to one decimal as text, and the assignment
                        ' converts that text back to Double under the current culture.
                        NachtZulaufIndustr = Format(NachtZulaufIndustr / NachtZulaufVerwendGesaZahl, "0.0")
                    End If
                End If
            End If
            ' The working strings are cleared before the evaluating pass reuses them.
            Wert2 = "" : Wert = "" : Wert3 = ""

            ' Days are visited in calendar order, which decides the winner on ties.
            For nZFM = 0 To (monatsPro - 1)
                Wert = MessungsTage(nZFM)
                Wert2 = MonatsPZuflussOhneFW(nZFM)
                Wert3 = FWWerte(nZFM)
                If Sprache = "e" Then Wert = Replace(Wert, ",", ".")
                If Sprache = "e" Then Wert2 = Replace(Wert2, ",", ".")
                If Sprache = "e" Then Wert3 = Replace(Wert3, ",", ".")

                ''''''''''''''''''
                ''' Nur Trockenwetter mit Tageswerten
                '''''''''''''''''''
                Wert3 = Wert3 & ""
                ' Dry-weather days with daily inflow values. Both settings are compared as the
                ' exact strings "True" and "False". If FW_NurTW is neither and
                ' FW_TagMittelVerwenden is not "True", no branch matches and the month stays
                ' empty.
                If GWIni = "True" And GWVorhanden = "False" And Wert3 <> "" And Wert2 <> "" And (Wert = "1" Or Wert = "2") Then
                    ' The message is rewritten on every qualifying day; the text is the same each
                    ' time.
                    If Sprache = "e" Then
                        rtbInfobox.Text = "For Extr.Water determination, only DW- measurements are used."
                        ToolStripStatusLabel1.Text = "In the line, 'extraneous water content (%)', you can enter an estimate value."
                    Else
                        rtbInfobox.Text = "Zur FW-Bestimmung werden nur TW-Messungen herangezogen."
                        ToolStripStatusLabel1.Text = "In die Zeile 'Fremdwasseranteil(%)' können Sie einen Schätzwert eintragen."
                    End If

                    ' Only a night as low as or lower than the lowest seen so far this month is
                    ' evaluated. NachtZulaufEW starts at 1e9 so the first valid day qualifies, and
                    ' on ties the later day wins.
                    If CDbl(NachtZulaufEW) >= CDbl(Wert3) Then
                        ' NachtZulaufEW now holds the new lowest night inflow as text for the next
                        ' day's comparison.
                        NachtZulaufEW = Wert3
                        ' Subtracting two strings converts both to Double. The result is rounded
                        ' to three decimals as text and converted back into NachtZulaufImh.
                        NachtZulaufImh = Format(Wert3 - MonatsDurchfluss, "0.000")

                        ' 86.4 converts l/s to m3/d (86,400 s per day, 1,000 l per m3). Example: a
                        ' night minimum of 5.0 l/s less 0.4 + 1.2 = 1.6 l/s leaves 3.4 l/s, which
                        ' is 293.76 m3/d. Against 1,200 m3/d of daily inflow that is 24.48 %, and
                        ' 906.24 m3/d remain without extraneous water.
                        FWProzentWert = NachtZulaufImh * 86.4
                        ' SumTagesFWAbfluss adds the FW of every day that reaches this step,
                        ' including days skipped further down.
                        SumTagesFWAbfluss = SumTagesFWAbfluss + FWProzentWert
                        ' TagesFWAbfluss is the daily inflow minus the FW in m3/d, shown in row 8.
                        TagesFWAbfluss = CDbl(Wert2) - FWProzentWert
                        ' GesamtMonFW accumulates the inflow of the same days, for the running
                        ' total in column 13.
                        GesamtMonFW = GesamtMonFW + CDbl(Wert2)
                        ' Share in % of the daily inflow. Format rounds it to two decimals, and
                        ' that string is what gets compared, shown and saved.
                        NachtZulaufMessenFW = Format(FWProzentWert / CDbl(Wert2) * 100, "0.00") 'Fremdwasseranteil in %

                        ' Either way MinFWAnteil takes the new percentage. If it did not fall, the
                        ' day is skipped before the grid is written, but its flows have already
                        ' been added to the sums above.
                        If CDbl(NachtZulaufMessenFW) < CDbl(MinFWAnteil) Then MinFWAnteil = NachtZulaufMessenFW Else MinFWAnteil = NachtZulaufMessenFW : GoTo NächsterTag

                        ' The column changes only when the share fell. For example, after 24.48 %,
                        ' a night of 4.5 l/s with 1,250 m3/d gives (4.5 − 1.6) × 86.4 = 250.56
                        ' m3/d and 20.04 %, and that day replaces the column. A night of 4.8 l/s
                        ' with 900 m3/d gives 30.72 % and is not written.
                        GridFW.Cells(RcDatum1, 1).Value = MessDatum(nZFM)
                        ' Row 2 shows the night minimum exactly as read. Rows 3 and 4 show the
                        ' deductions as set for the year.
                        GridFW.Cells(RcDatum1, 2).Value = Wert3
                        GridFW.Cells(RcDatum1, 3).Value = Wert9
                        GridFW.Cells(RcDatum1, 4).Value = Wert10
                        ' This branch shows the net FW inflow with two decimals, while the other
                        ' two branches use three.
                        GridFW.Cells(RcDatum1, 5).Value = Format(NachtZulaufImh, "0.00")
                        GridFW.Cells(RcDatum1, 6).Value = Format(FWProzentWert, "0.0")
                        ' The daily inflow is rounded to whole m3/d for display only; the
                        ' calculations used the unrounded value.
                        GridFW.Cells(RcDatum1, 7).Value = Format(CDbl(Wert2), "0")
                        GridFW.Cells(RcDatum1, 8).Value = Format(TagesFWAbfluss, "0.0")
                        ' Row 9 overwrites any SchW estimate that was pre-filled for this month.
                        GridFW.Cells(RcDatum1, 9).Value = Format(CDbl(MinFWAnteil), "0.00")

                        ' These running sums are replaced after the loop by the totals of rows 6
                        ' and 7 over all month columns.
                        GridFW.Cells(13, 6).Value = Format(SumTagesFWAbfluss, "0.0")
                        GridFW.Cells(13, 7).Value = Format(GesamtMonFW, "0")
                        ' GrWert2 carries the month's share to the FW* fields saved after the
                        ' loop, at index month minus one.
                        GrWert2(RcDatum1 - 1) = MinFWAnteil
                    End If
                    'Nur Trockenwetter mit Monatsmittelwert
                ElseIf GWVorhanden = "True" And Wert3 <> "" And (Wert = "1" Or Wert = "2") Then

                    ' The dry-weather message is shared with the daily-value branch.
                    If Sprache = "e" Then
                        rtbInfobox.Text = "For Extr.Water determination, only DW- measurements are used."
                        ToolStripStatusLabel1.Text = "In the line, 'extraneous water content (%)', you can enter an estimate value."
                    Else
                        rtbInfobox.Text = "Zur FW-Bestimmung werden nur TW-Messungen herangezogen."
                        ToolStripStatusLabel1.Text = "In die Zeile 'Fremdwasseranteil(%)' können Sie einen Schätzwert eintragen."
                    End If

                    ' Every dry day of the month now uses the same inflow. A lower night always
                    ' gives a lower share, while a tie gives the same share, so the tied day is
                    ' skipped and the earlier day stays in the grid.
                    Wert2 = NachtZulaufIndustr.ToString

                    ' The night test starts from the 1e9 reset, so the month's first valid dry day
                    ' always qualifies.
                    If CDbl(NachtZulaufEW) >= CDbl(Wert3) Then
                        NachtZulaufEW = Wert3
                        ' The result is rounded to three decimals, as in the daily-value branch.
                        NachtZulaufImh = Format(Wert3 - MonatsDurchfluss, "0.000")
                        FWProzentWert = NachtZulaufImh * 86.4
                        SumTagesFWAbfluss = SumTagesFWAbfluss + FWProzentWert
                        TagesFWAbfluss = CDbl(Wert2) - FWProzentWert
                        GesamtMonFW = GesamtMonFW + CDbl(Wert2)
                        NachtZulaufMessenFW = Format(FWProzentWert / CDbl(Wert2) * 100, "0.00")
                        If CDbl(NachtZulaufMessenFW) < CDbl(MinFWAnteil) Then MinFWAnteil = NachtZulaufMessenFW Else MinFWAnteil = NachtZulaufMessenFW : GoTo NächsterTag

                        GridFW.Cells(RcDatum1, 1).Value = MessDatum(nZFM)
                        GridFW.Cells(RcDatum1, 2).Value = Wert3
                        GridFW.Cells(RcDatum1, 3).Value = Wert9
                        GridFW.Cells(RcDatum1, 4).Value = Wert10
                        ' The net FW inflow is shown with three decimals in this branch.
                        GridFW.Cells(RcDatum1, 5).Value = Format(NachtZulaufImh, "0.000")
                        GridFW.Cells(RcDatum1, 6).Value = Format(FWProzentWert, "0.0")
                        ' GWVorhanden is always "True" in this branch, so row 7 shows the monthly
                        ' mean.
                        If GWVorhanden = "False" Then GridFW.Cells(RcDatum1, 7).Value = Wert2 Else GridFW.Cells(RcDatum1, 7).Value = NachtZulaufIndustr
                        GridFW.Cells(RcDatum1, 8).Value = Format(TagesFWAbfluss, "0.0")
                        ' MinFWAnteil is already text rounded to two decimals by Format, so it is
                        ' written without formatting again.
                        GridFW.Cells(RcDatum1, 9).Value = MinFWAnteil

                        GridFW.Cells(13, 6).Value = Format(SumTagesFWAbfluss, "0.0")
                        GridFW.Cells(13, 7).Value = Format(GesamtMonFW, "0")
                        ' The share saved for the month is the one last written to the grid.
                        GrWert2(RcDatum1 - 1) = MinFWAnteil
                    End If
                    'Alle Messungen
                ElseIf GWIni = "False" And Wert3 <> "" And Wert2 <> "" Then
                    ' This branch uses every day with both values, dry or wet, and sets only the
                    ' info box text.
                    If Sprache = "e" Then
                        rtbInfobox.Text = "For Extr.W determination are used ALL measurements (DW + RW)"
                    Else
                        rtbInfobox.Text = "Zur FW-Bestimmung wurden ALLE Messungen (TW+RW) verwendet."
                    End If
                    If CDbl(NachtZulaufEW) >= CDbl(Wert3) Then
                        If CDbl(NachtZulaufEW) >= CDbl(Wert3) Then
                            NachtZulaufEW = Wert3

                            ' The net FW inflow is not rounded before it is converted to m3/d in
                            ' this branch.
                            NachtZulaufImh = Wert3 - MonatsDurchfluss
                            FWProzentWert = NachtZulaufImh * 86.4
                            SumTagesFWAbfluss = SumTagesFWAbfluss + FWProzentWert
                            TagesFWAbfluss = CDbl(Wert2) - FWProzentWert
                            GesamtMonFW = GesamtMonFW + CDbl(Wert2)
                            NachtZulaufMessenFW = Format(FWProzentWert / CDbl(Wert2) * 100, "0.00")

                            ' As in the other branches, a share that did not fall ends the day
                            ' here.
                            If CDbl(NachtZulaufMessenFW) < CDbl(MinFWAnteil) Then MinFWAnteil = NachtZulaufMessenFW Else MinFWAnteil = NachtZulaufMessenFW : GoTo NächsterTag

                            GridFW.Cells(RcDatum1, 1).Value = MessDatum(nZFM)
                            GridFW.Cells(RcDatum1, 2).Value = Wert3
                            GridFW.Cells(RcDatum1, 3).Value = Wert9
                            GridFW.Cells(RcDatum1, 4).Value = Wert10
                            GridFW.Cells(RcDatum1, 5).Value = Format(NachtZulaufImh, "0.000")
                            GridFW.Cells(RcDatum1, 6).Value = Format(FWProzentWert, "0.0")
                            ' Row 7 receives the inflow text as read, without rounding.
                            If Variante = 0 Then GridFW.Cells(RcDatum1, 7).Value = Wert2 Else GridFW.Cells(RcDatum1, 7).Value = Wert2
                            GridFW.Cells(RcDatum1, 8).Value = Format(TagesFWAbfluss, "0.0")
                            GridFW.Cells(RcDatum1, 9).Value = MinFWAnteil

                            GridFW.Cells(13, 6).Value = Format(SumTagesFWAbfluss, "0.0")
                            GridFW.Cells(13, 7).Value = Format(GesamtMonFW, "0")

                            ' The month's saved share follows the last day written to the grid.
                            GrWert2(RcDatum1 - 1) = MinFWAnteil
                        End If
                    End If
                End If
' The GoTo jumps land here, which moves straight on to the next day.
NächsterTag:
            Next
' The empty-table jumps land here, skipping the FW query and both day loops for that month.
nächsterMonat:
        Next

        ' The yearly sums are rebuilt from the grid rather than from the per-month running totals.
        SumTagesFW = 0
        GesamMonatsDurch = 0
        ' Yearly totals come from the selected day of each month: row 6 is the daily FW and row 7
        ' the daily inflow, both in m3/d. Months without a numeric value are left out. English
        ' mode turns decimal commas into points before IsNumeric.
        For Monat = 0 To 11
            If Sprache = "e" Then
                TagesFWText = Replace(GridFW.Cells(Monat + 1, 6).Value, ",", ".")
                TagesZuflussText = Replace(GridFW.Cells(Monat + 1, 7).Value, ",", ".")

                If IsNumeric(TagesFWText) Then SumTagesFW = SumTagesFW + CDbl(TagesFWText)
                If IsNumeric(TagesZuflussText) Then GesamMonatsDurch = GesamMonatsDurch + CDbl(TagesZuflussText)

            Else
                TagesFWText = (GridFW.Cells(Monat + 1, 6).Value)
                TagesZuflussText = (GridFW.Cells(Monat + 1, 7).Value)

                If IsNumeric(TagesFWText) Then SumTagesFW = SumTagesFW + CDbl(TagesFWText)
                If IsNumeric(TagesZuflussText) Then GesamMonatsDurch = GesamMonatsDurch + CDbl(TagesZuflussText)
            End If
        Next

        ' The Sum column now shows the yearly totals of rows 6 and 7.
        GridFW.Cells(13, 6).Value = Format(SumTagesFW, "0.0")
        GridFW.Cells(13, 7).Value = Format(GesamMonatsDurch, "0")

        ' NachtZulaufMessenFW is reused as the running sum of row 9, kept as text. Tmp1 counts the
        ' months that have a numeric share.
        NachtZulaufMessenFW = "0" : Tmp1 = 0
        For nZFM = 1 To 12
            Wert11 = GridFW.Cells(nZFM, 9).Value
            ' The count is increased only for numeric cells, because in a single-line If both
            ' statements after Then belong to the condition.
            If IsNumeric(Wert11) Then NachtZulaufMessenFW = CStr(CDbl(NachtZulaufMessenFW) + CDbl(Wert11)) : Tmp1 = Tmp1 + 1

            ' ADO Find searches forward from the current record, so the cursor is moved back to
            ' the first record before each search.
            If rsFDAdo.EOF = False Then rsFDAdo.MoveFirst()
            ' The same year is searched on every pass; only the field read below changes with
            ' nZFM.
            Wert7 = udDTPWeitere.Value.ToString
            rsFDAdo.Find("fwJahr = '" & Wert7 & "' ")
            If rsFDAdo.EOF = False Then
                ' Wert12 is reset only when the row exists. If the year has no row, it keeps its
                ' empty starting value and no estimate is flagged.
                Wert12 = ""
                If nZFM = 1 Then Wert12 = rsFDAdo.Fields("SchWJan").Value & ""
                If nZFM = 2 Then Wert12 = rsFDAdo.Fields("SchWFeb").Value & ""
                If nZFM = 3 Then Wert12 = rsFDAdo.Fields("SchWMär").Value & ""
                If nZFM = 4 Then Wert12 = rsFDAdo.Fields("SchWApr").Value & ""
                If nZFM = 5 Then Wert12 = rsFDAdo.Fields("SchWMai").Value & ""
                If nZFM = 6 Then Wert12 = rsFDAdo.Fields("SchWJun").Value & ""
                If nZFM = 7 Then Wert12 = rsFDAdo.Fields("SchWJul").Value & ""
                If nZFM = 8 Then Wert12 = rsFDAdo.Fields("SchWAug").Value & ""
                If nZFM = 9 Then Wert12 = rsFDAdo.Fields("SchWSep").Value & ""
                If nZFM = 10 Then Wert12 = rsFDAdo.Fields("SchWOkt").Value & ""
                If nZFM = 11 Then Wert12 = rsFDAdo.Fields("SchWNov").Value & ""
                If nZFM = 12 Then Wert12 = rsFDAdo.Fields("SchWDez").Value & ""
            End If
            ' SchaetzwertVorhanden becomes 1 as soon as any month of the selected year has a manual estimate in
            ' SchW*. That switches the yearly share below to the plain monthly average.
            If Wert12 <> "" Then SchaetzwertVorhanden = 1
        Next

        ' Without estimates the yearly share is weighted by flow. For example, 3,000 m3/d of
        ' summed FW against 12,000 m3/d of summed inflow gives 25.00 %.
        If SchaetzwertVorhanden = 0 Then
            ' The saved fwAnteil is this two-decimal text.
            FWAnteil = Format(SumTagesFW / GesamMonatsDurch * 100, "0.00").ToString
            ' Label19 was reset at the top of the method, so the share is appended only once per
            ' run.
            Label20.Text = FWAnteil
            Label19.Text = Label19.Text & " " & Label20.Text & " %"
        Else
            ' With estimates the share is the unweighted mean of row 9 over months with a value.
            ' Row 9 holds the computed share where a month had data and the loaded estimate
            ' otherwise; for example 20, 25 and 30 give 25.00. Only the label update is guarded
            ' against Tmp1 = 0.
            FWAnteil = Format(CDbl(NachtZulaufMessenFW) / Tmp1, "0.00").ToString
            ' The average is still saved to fwAnteil when no month had a value.
            If Tmp1 > 0 Then
                Label20.Text = FWAnteil
                Label19.Text = Label19.Text & " " & Label20.Text & " %"
            End If
        End If

        ' Writes the year's row back, updating it if fwJahr exists and adding it otherwise. Values
        ' are stored with decimal commas in both languages; the reads turn commas into points for
        ' English.
        If rsFDAdo.EOF = False Then rsFDAdo.MoveFirst()
        ' The Find starts from the first record so that the year's row is located wherever the
        ' cursor was left.
        Wert7 = udDTPWeitere.Value.ToString
        rsFDAdo.Find("fwJahr = '" & Wert7 & "' ")
        If rsFDAdo.EOF = False Then
            ' Writing fwJahr again keeps the same key on an existing row.
            rsFDAdo.Fields("fwJahr").Value = Wert7
            ' Points are turned back into commas so the stored values use the same decimal mark in
            ' both languages.
            rsFDAdo.Fields("fwMax").Value = Replace(Wert8, ".", ",")
            rsFDAdo.Fields("fwEW").Value = Replace(Wert9, ".", ",")
            rsFDAdo.Fields("fwIn").Value = Replace(Wert10, ".", ",")
            rsFDAdo.Fields("fwAnteil").Value = Replace(FWAnteil, ".", ",")
            ' Index 0 is January and index 11 is December, matching the grid columns 1 to 12.
            rsFDAdo.Fields("FWJan").Value = Replace(GrWert2(0), ".", ",")
            rsFDAdo.Fields("FWFeb").Value = Replace(GrWert2(1), ".", ",")
            rsFDAdo.Fields("FWMär").Value = Replace(GrWert2(2), ".", ",")
            rsFDAdo.Fields("FWApr").Value = Replace(GrWert2(3), ".", ",")
            rsFDAdo.Fields("FWMai").Value = Replace(GrWert2(4), ".", ",")
            rsFDAdo.Fields("FWJun").Value = Replace(GrWert2(5), ".", ",")
            rsFDAdo.Fields("FWJul").Value = Replace(GrWert2(6), ".", ",")
            rsFDAdo.Fields("FWAug").Value = Replace(GrWert2(7), ".", ",")
            rsFDAdo.Fields("FWSep").Value = Replace(GrWert2(8), ".", ",")
            rsFDAdo.Fields("FWOkt").Value = Replace(GrWert2(9), ".", ",")
            rsFDAdo.Fields("FWNov").Value = Replace(GrWert2(10), ".", ",")
            rsFDAdo.Fields("FWDez").Value = Replace(GrWert2(11), ".", ",")
            ' Update commits the edited row to tblFW.
            rsFDAdo.Update()
        Else
            ' AddNew creates the year's row when it is missing, carrying the defaults of 25, 0 and
            ' 0 if the year had no settings.
            rsFDAdo.AddNew()
            rsFDAdo.Fields("fwJahr").Value = Wert7
            rsFDAdo.Fields("fwMax").Value = Replace(Wert8, ".", ",")
            rsFDAdo.Fields("fwEW").Value = Replace(Wert9, ".", ",")
            rsFDAdo.Fields("fwIn").Value = Replace(Wert10, ".", ",")
            rsFDAdo.Fields("fwAnteil").Value = Replace(FWAnteil, ".", ",")
            rsFDAdo.Fields("FWJan").Value = Replace(GrWert2(0), ".", ",")
            rsFDAdo.Fields("FWFeb").Value = Replace(GrWert2(1), ".", ",")
            rsFDAdo.Fields("FWMär").Value = Replace(GrWert2(2), ".", ",")
            rsFDAdo.Fields("FWApr").Value = Replace(GrWert2(3), ".", ",")
            rsFDAdo.Fields("FWMai").Value = Replace(GrWert2(4), ".", ",")
            rsFDAdo.Fields("FWJun").Value = Replace(GrWert2(5), ".", ",")
            rsFDAdo.Fields("FWJul").Value = Replace(GrWert2(6), ".", ",")
            rsFDAdo.Fields("FWAug").Value = Replace(GrWert2(7), ".", ",")
            rsFDAdo.Fields("FWSep").Value = Replace(GrWert2(8), ".", ",")
            rsFDAdo.Fields("FWOkt").Value = Replace(GrWert2(9), ".", ",")
            rsFDAdo.Fields("FWNov").Value = Replace(GrWert2(10), ".", ",")
            rsFDAdo.Fields("FWDez").Value = Replace(GrWert2(11), ".", ",")
            rsFDAdo.Update()
        End If

        ' The previous year's saved monthly shares fill row 10 for comparison.
        If rsFDAdo.EOF = False Then rsFDAdo.MoveFirst()
        ' The previous year is searched from the first record of the same recordset.
        Wert7 = udDTPWeitere.Value.ToString
        Wert7 = (CInt(Wert7) - 1).ToString
        rsFDAdo.Find("fwJahr = '" & Wert7 & "' ")
        If rsFDAdo.EOF = False Then

            If Sprache = "e" Then
                ' English mode shows the stored comma values with points, so IsNumeric and CDbl
                ' accept them later.
                GridFW.Cells(1, 10).Value = Replace((rsFDAdo.Fields("fwJan").Value & ""), ",", ".")
                GridFW.Cells(2, 10).Value = Replace((rsFDAdo.Fields("fwFeb").Value & ""), ",", ".")
                GridFW.Cells(3, 10).Value = Replace((rsFDAdo.Fields("fwMär").Value & ""), ",", ".")
                GridFW.Cells(4, 10).Value = Replace((rsFDAdo.Fields("fwApr").Value & ""), ",", ".")
                GridFW.Cells(5, 10).Value = Replace((rsFDAdo.Fields("fwMai").Value & ""), ",", ".")
                GridFW.Cells(6, 10).Value = Replace((rsFDAdo.Fields("fwJun").Value & ""), ",", ".")
                GridFW.Cells(7, 10).Value = Replace((rsFDAdo.Fields("fwJul").Value & ""), ",", ".")
                GridFW.Cells(8, 10).Value = Replace((rsFDAdo.Fields("fwAug").Value & ""), ",", ".")
                GridFW.Cells(9, 10).Value = Replace((rsFDAdo.Fields("fwSep").Value & ""), ",", ".")
                GridFW.Cells(10, 10).Value = Replace((rsFDAdo.Fields("fwOkt").Value & ""), ",", ".")
                GridFW.Cells(11, 10).Value = Replace((rsFDAdo.Fields("fwNov").Value & ""), ",", ".")
                GridFW.Cells(12, 10).Value = Replace((rsFDAdo.Fields("fwDez").Value & ""), ",", ".")
            Else
                ' German mode shows the stored values as they are.
                GridFW.Cells(1, 10).Value = rsFDAdo.Fields("fwJan").Value
                GridFW.Cells(2, 10).Value = rsFDAdo.Fields("fwFeb").Value & ""
                GridFW.Cells(3, 10).Value = rsFDAdo.Fields("fwMär").Value & ""
                GridFW.Cells(4, 10).Value = rsFDAdo.Fields("fwApr").Value & ""
                GridFW.Cells(5, 10).Value = rsFDAdo.Fields("fwMai").Value & ""
                GridFW.Cells(6, 10).Value = rsFDAdo.Fields("fwJun").Value & ""
                GridFW.Cells(7, 10).Value = rsFDAdo.Fields("fwJul").Value & ""
                GridFW.Cells(8, 10).Value = rsFDAdo.Fields("fwAug").Value & ""
                GridFW.Cells(9, 10).Value = rsFDAdo.Fields("fwSep").Value & ""
                GridFW.Cells(10, 10).Value = rsFDAdo.Fields("fwOkt").Value & ""
                GridFW.Cells(11, 10).Value = rsFDAdo.Fields("fwNov").Value & ""
                GridFW.Cells(12, 10).Value = rsFDAdo.Fields("fwDez").Value & ""
            End If
        End If

        ' Collects the shares of the selected year and the four before it for Chart3, with index 0
        ' for the selected year. This runs after the save, so the selected year shows the share
        ' just computed. "n. def." marks a year without a share and leaves its slot blank.
        For nZFM = 0 To 4
            ' MoveFirst runs only on a non-empty recordset; after the save it holds at least the
            ' selected year's row.
            If Not (rsFDAdo.BOF And rsFDAdo.EOF) Then rsFDAdo.MoveFirst()
            ' Index 0 is the selected year and index 4 the year four before it.
            Wert7 = udDTPWeitere.Value.ToString : Wert7 = (CInt(Wert7) - nZFM).ToString : rsFDAdo.Find("fwJahr = '" & Wert7 & "' ")
            If rsFDAdo.EOF = False Then
                ' The share is compared as text with the literal "n. def.".
                Wert11 = rsFDAdo.Fields("fwAnteil").Value & ""
                If Wert11 <> "n. def." Then
                    If Sprache = "e" Then
                        FWSpalte(nZFM) = Replace((rsFDAdo.Fields("fwAnteil").Value & ""), ",", ".")
                        ' GrWert keeps the year as text. Chart3 uses it for the axis label and for
                        ' the age cut-off.
                        GrWert(nZFM) = Replace((rsFDAdo.Fields("fwJahr").Value & ""), ",", ".")
                    Else
                        FWSpalte(nZFM) = (rsFDAdo.Fields("fwAnteil").Value & "")
                        GrWert(nZFM) = (rsFDAdo.Fields("fwJahr").Value & "")
                    End If
                Else
                    ' A year without a row leaves both slots unassigned.
                    FWSpalte(nZFM) = "" : GrWert(nZFM) = ""

                End If

            End If
        Next
        ' tblFW is closed only after the save and all reads are done.
        rsFDAdo.Close()
        rsFDAdo = Nothing

        Wert11 = ""
        For Monat = 0 To 11
            SumTagesFW = SumTagesFW + CDbl(GridFW.Cells(Monat + 1, 6).Value) : GesamMonatsDurch = GesamMonatsDurch + CDbl(GridFW.Cells(Monat + 1, 7).Value)

            ' Negative quantities are shown as 0 in red. This runs after the yearly share and the
            ' save, so those used the unclamped values.
            For nZFM = 2 To 10
                ' Only numeric cells are touched, so empty months keep their blank cells.
                If IsNumeric(GridFW.Cells(Monat + 1, nZFM).Value) Then
                    If CDbl(GridFW.Cells(Monat + 1, nZFM).Value) < 0 Then
                        ' Rows 9 and 10 are clamped before the charts read them, so the charts
                        ' show 0 for negative shares.
                        GridFW.Cells(Monat + 1, nZFM).Value = "0" : GridFW.Cells(Monat + 1, nZFM).ForeColorCell = Color.Red
                    Else
                        GridFW.Cells(Monat + 1, nZFM).ForeColorCell = Color.Black
                    End If
                End If
            Next

            ' Row 9 turns red above the selected year's limit (fwMax, default 25). Row 10 is
            ' checked against the previous year's limit instead.
            If IsNumeric(GridFW.Cells(Monat + 1, 9).Value) Then
                ' The share is compared with Wert8, the selected year's limit.
                If CDbl(GridFW.Cells(Monat + 1, 9).Value) > CDbl(Wert8) Or CDbl(GridFW.Cells(Monat + 1, 9).Value) < 0 Then
                    GridFW.Cells(Monat + 1, 9).ForeColorCell = Color.Red
                Else
                    GridFW.Cells(Monat + 1, 9).ForeColorCell = Color.Black
                End If
            End If

            If IsNumeric(GridFW.Cells(Monat + 1, 10).Value) Then
                ' An empty previous-year limit also falls back to 25.
                If GrenzwertVorjahr = "" Then GrenzwertVorjahr = "25"

                ' The previous-year share is compared with that year's limit.
                If CDbl(GridFW.Cells(Monat + 1, 10).Value) > CDbl(GrenzwertVorjahr) Or CDbl(GridFW.Cells(Monat + 1, 10).Value) < 0 Then
                    GridFW.Cells(Monat + 1, 10).ForeColorCell = Color.Red
                Else
                    GridFW.Cells(Monat + 1, 10).ForeColorCell = Color.Black
                End If
            End If
        Next

        ' The caption column is scaled to 55 % of its width and the data columns to 110 %. For
        ' example, 200 becomes 110 and 100 becomes 110.
        For Tmp1 = 0 To (GridFW.Cols.Count - 1)
            If Tmp1 = 0 Then
                GridFW.Cols(Tmp1).AutoWidth = dalneVia.eWidthType.AutoWidth : GridFW.Cols(Tmp1).AutoWidth = dalneVia.eWidthType.None : GridFW.Cols(Tmp1).Width = CInt(GridFW.Cols(Tmp1).Width * 0.55)
            Else
                GridFW.Cols(Tmp1).AutoWidth = dalneVia.eWidthType.AutoWidth : GridFW.Cols(Tmp1).AutoWidth = dalneVia.eWidthType.None : GridFW.Cols(Tmp1).Width = CInt(GridFW.Cols(Tmp1).Width * 1.1)
                ' Numbers in the month and Sum columns are right-aligned.
                GridFW.Cols(Tmp1).StringAlignHorz = dalneVia.eContentAlign.Far
            End If
        Next

        ' Clearing areas, series, titles and legends lets repeated calls redraw the chart from
        ' scratch.
        Chart2.ChartAreas.Clear()
        Chart2.Series.Clear()
        Chart2.Titles.Clear()
        Chart2.Legends.Clear()

        ' Series 0 is the limit line and series 1 the monthly shares of the selected year.
        Chart2.ChartAreas.Add("1") : Chart2.Series.Add("1") : Chart2.Series.Add("2")

        Wert7 = udDTPWeitere.Value.ToString : Jahr = (CInt(Wert7) - 1).ToString : Chart2.Titles.Add("1")
        ' The title names the selected year.
        If Sprache = "e" Then Chart2.Titles(0).Text = "Individual measurements of the Year " & Wert7 Else Chart2.Titles(0).Text = "Einzelmessungen des Jahres " & Wert7

        ' Typ picks the style of series 1: 1 spline, 2 area, 3 column, 4 line. Only the column
        ' style widens the axis.
        If Typ = 3 Then
            ' For columns the axis is widened by one on each side so the bars at 1 and 12 are
            ' drawn whole.
            Chart2.ChartAreas(0).AxisX.Minimum = 0 : Chart2.ChartAreas(0).AxisX.Maximum = 13
            ' CustomLabels.Add(from, to, text) centres the text between the bounds, so (0, 2) sits
            ' under x = 1. The formatted dates give the culture's names for the months whose
            ' spelling differs between the two languages; the year only picks the month.
            Chart2.ChartAreas(0).AxisX.CustomLabels.Add(0, 2, "Jan")
            Chart2.ChartAreas(0).AxisX.CustomLabels.Add(1, 3, "Feb")
            Chart2.ChartAreas(0).AxisX.CustomLabels.Add(2, 4, Format(CDate("1.3.2014"), "MMM"))
            Chart2.ChartAreas(0).AxisX.CustomLabels.Add(3, 5, "Apr")
            Chart2.ChartAreas(0).AxisX.CustomLabels.Add(4, 6, Format(CDate("1.5.2014"), "MMM"))
            Chart2.ChartAreas(0).AxisX.CustomLabels.Add(5, 7, "Jun")
            Chart2.ChartAreas(0).AxisX.CustomLabels.Add(6, 8, "Jul")
            Chart2.ChartAreas(0).AxisX.CustomLabels.Add(7, 9, "Aug")
            Chart2.ChartAreas(0).AxisX.CustomLabels.Add(8, 10, "Sep")
            Chart2.ChartAreas(0).AxisX.CustomLabels.Add(9, 11, Format(CDate("1.10.2014"), "MMM"))
            Chart2.ChartAreas(0).AxisX.CustomLabels.Add(10, 12, "Nov")
            Chart2.ChartAreas(0).AxisX.CustomLabels.Add(11, 13, Format(CDate("1.12.2014"), "MMM"))

        ElseIf Typ = 2 Then
            ' The area style keeps the axis at 1 to 12, the same as the line styles.
            Chart2.ChartAreas(0).AxisX.Minimum = 1 : Chart2.ChartAreas(0).AxisX.Maximum = 12
            Chart2.ChartAreas(0).AxisX.CustomLabels.Add(0, 2, "Jan")
            Chart2.ChartAreas(0).AxisX.CustomLabels.Add(1, 3, "Feb")
            Chart2.ChartAreas(0).AxisX.CustomLabels.Add(2, 4, Format(CDate("1.3.2014"), "MMM"))
            Chart2.ChartAreas(0).AxisX.CustomLabels.Add(3, 5, "Apr")
            Chart2.ChartAreas(0).AxisX.CustomLabels.Add(4, 6, Format(CDate("1.5.2014"), "MMM"))
            Chart2.ChartAreas(0).AxisX.CustomLabels.Add(5, 7, "Jun")
            Chart2.ChartAreas(0).AxisX.CustomLabels.Add(6, 8, "Jul")
            Chart2.ChartAreas(0).AxisX.CustomLabels.Add(7, 9, "Aug")
            Chart2.ChartAreas(0).AxisX.CustomLabels.Add(8, 10, "Sep")
            Chart2.ChartAreas(0).AxisX.CustomLabels.Add(9, 11, Format(CDate("1.10.2014"), "MMM"))
            Chart2.ChartAreas(0).AxisX.CustomLabels.Add(10, 12, "Nov")
            Chart2.ChartAreas(0).AxisX.CustomLabels.Add(11, 13, Format(CDate("1.12.2014"), "MMM"))

        Else
            Chart2.ChartAreas(0).AxisX.Minimum = 1 : Chart2.ChartAreas(0).AxisX.Maximum = 12
            Chart2.ChartAreas(0).AxisX.CustomLabels.Add(0, 2, "Jan")
            Chart2.ChartAreas(0).AxisX.CustomLabels.Add(1, 3, "Feb")
            Chart2.ChartAreas(0).AxisX.CustomLabels.Add(2, 4, Format(CDate("1.3.2014"), "MMM"))
            Chart2.ChartAreas(0).AxisX.CustomLabels.Add(3, 5, "Apr")
            Chart2.ChartAreas(0).AxisX.CustomLabels.Add(4, 6, Format(CDate("1.5.2014"), "MMM"))
            Chart2.ChartAreas(0).AxisX.CustomLabels.Add(5, 7, "Jun")
            Chart2.ChartAreas(0).AxisX.CustomLabels.Add(6, 8, "Jul")
            Chart2.ChartAreas(0).AxisX.CustomLabels.Add(7, 9, "Aug")
            Chart2.ChartAreas(0).AxisX.CustomLabels.Add(8, 10, "Sep")
            Chart2.ChartAreas(0).AxisX.CustomLabels.Add(9, 11, Format(CDate("1.10.2014"), "MMM"))
            Chart2.ChartAreas(0).AxisX.CustomLabels.Add(10, 12, "Nov")
            Chart2.ChartAreas(0).AxisX.CustomLabels.Add(11, 13, Format(CDate("1.12.2014"), "MMM"))

        End If

        ' The limit legend reads Grenzwert in both languages here; only Chart5 switches it by
        ' language. The Y axis is gridded in steps of 5 %.
        Chart2.Series(0).LegendText = "Grenzwert" : Chart2.Series(0).Color = Color.Red : Chart2.Series(0).BorderWidth = 2 : Chart2.ChartAreas(0).AxisY.Interval = 5
        ' Every Typ draws the limit as a spline.
        If Typ = 1 Then
            Chart2.Series(0).ChartType = DataVisualization.Charting.SeriesChartType.Spline
        ElseIf Typ = 2 Then
            Chart2.Series(0).ChartType = DataVisualization.Charting.SeriesChartType.Spline
        ElseIf Typ = 3 Then
            Chart2.Series(0).ChartType = DataVisualization.Charting.SeriesChartType.Spline
        ElseIf Typ = 4 Then
            Chart2.Series(0).ChartType = DataVisualization.Charting.SeriesChartType.Spline
        End If

        ' The share series is labelled with the selected year.
        Chart2.Series(1).LegendText = Wert7
        Chart2.Series(1).Color = Color.DodgerBlue
        Chart2.Series(1).BorderWidth = 4

        If Typ = 1 Then
            Chart2.Series(1).ChartType = DataVisualization.Charting.SeriesChartType.Spline
        ElseIf Typ = 2 Then
            Chart2.Series(1).ChartType = DataVisualization.Charting.SeriesChartType.Area
            Chart2.Series(1).BorderWidth = 4
        ElseIf Typ = 3 Then
            ' For the column style the vertical X grid lines are turned off.
            Chart2.Series(1).ChartType = DataVisualization.Charting.SeriesChartType.Column
            Chart2.ChartAreas(0).AxisX.MajorGrid.Enabled = False
        ElseIf Typ = 4 Then
            Chart2.Series(1).ChartType = DataVisualization.Charting.SeriesChartType.Line
        End If

        ' x is the month number, 1 to 12.
        For nZFM = 1 To 12
            Wert11 = TextBox65.Text
            ' The limit from TextBox65 is drawn as a flat line at the same value for every month,
            ' and not at all if it is not numeric.
            If IsNumeric(Wert11) Then Chart2.Series(0).Points.AddXY(nZFM, CDbl(Wert11))
            Wert11 = ""
            ' Row 9 already holds the clamped share, or the estimate for months without data.
            Wert11 = GridFW.Cells(nZFM, 9).Value
            If IsNumeric(Wert11) Then Chart2.Series(1).Points.AddXY(nZFM, CDbl(Wert11))
        Next

        ' Chart4 is rebuilt the same way for the previous year.
        Chart4.ChartAreas.Clear() : Chart4.Series.Clear() : Chart4.Titles.Clear() : Chart4.Legends.Clear() : Chart4.ChartAreas.Add("1") : Chart4.Series.Add("1") : Chart4.Series.Add("2")
        ' Jahr is the previous year, used in the title below.
        Wert7 = udDTPWeitere.Value.ToString : Jahr = (CInt(Wert7) - 1).ToString : Chart4.Titles.Add("1")

        ' The title names the previous year.
        If Sprache = "e" Then Chart4.Titles(0).Text = "Individual measurements of the previous year " & Jahr Else Chart4.Titles(0).Text = "Einzelmessungen des Vorjahres " & Jahr

        If Typ = 3 Then
            Chart4.ChartAreas(0).AxisX.Minimum = 0 : Chart4.ChartAreas(0).AxisX.Maximum = 13
            Chart4.ChartAreas(0).AxisX.CustomLabels.Add(0, 2, "Jan")
            Chart4.ChartAreas(0).AxisX.CustomLabels.Add(1, 3, "Feb")
            Chart4.ChartAreas(0).AxisX.CustomLabels.Add(2, 4, Format(CDate("1.3.2014"), "MMM"))
            Chart4.ChartAreas(0).AxisX.CustomLabels.Add(3, 5, "Apr")
            Chart4.ChartAreas(0).AxisX.CustomLabels.Add(4, 6, Format(CDate("1.5.2014"), "MMM"))
            Chart4.ChartAreas(0).AxisX.CustomLabels.Add(5, 7, "Jun")
            Chart4.ChartAreas(0).AxisX.CustomLabels.Add(6, 8, "Jul")
            Chart4.ChartAreas(0).AxisX.CustomLabels.Add(7, 9, "Aug")
            Chart4.ChartAreas(0).AxisX.CustomLabels.Add(8, 10, "Sep")
            Chart4.ChartAreas(0).AxisX.CustomLabels.Add(9, 11, Format(CDate("1.10.2014"), "MMM"))
            Chart4.ChartAreas(0).AxisX.CustomLabels.Add(10, 12, "Nov")
            Chart4.ChartAreas(0).AxisX.CustomLabels.Add(11, 13, Format(CDate("1.12.2014"), "MMM"))

        ElseIf Typ = 2 Then
            Chart4.ChartAreas(0).AxisX.Minimum = 1 : Chart4.ChartAreas(0).AxisX.Maximum = 12
            Chart4.ChartAreas(0).AxisX.CustomLabels.Add(0, 2, "Jan")
            Chart4.ChartAreas(0).AxisX.CustomLabels.Add(1, 3, "Feb")
            Chart4.ChartAreas(0).AxisX.CustomLabels.Add(2, 4, Format(CDate("1.3.2014"), "MMM"))
            Chart4.ChartAreas(0).AxisX.CustomLabels.Add(3, 5, "Apr")
            Chart4.ChartAreas(0).AxisX.CustomLabels.Add(4, 6, Format(CDate("1.5.2014"), "MMM"))
            Chart4.ChartAreas(0).AxisX.CustomLabels.Add(5, 7, "Jun")
            Chart4.ChartAreas(0).AxisX.CustomLabels.Add(6, 8, "Jul")
            Chart4.ChartAreas(0).AxisX.CustomLabels.Add(7, 9, "Aug")
            Chart4.ChartAreas(0).AxisX.CustomLabels.Add(8, 10, "Sep")
            Chart4.ChartAreas(0).AxisX.CustomLabels.Add(9, 11, Format(CDate("1.10.2014"), "MMM"))
            Chart4.ChartAreas(0).AxisX.CustomLabels.Add(10, 12, "Nov")
            Chart4.ChartAreas(0).AxisX.CustomLabels.Add(11, 13, Format(CDate("1.12.2014"), "MMM"))
        Else
            Chart4.ChartAreas(0).AxisX.Minimum = 1 : Chart4.ChartAreas(0).AxisX.Maximum = 12
            Chart4.ChartAreas(0).AxisX.CustomLabels.Add(0, 2, "Jan")
            Chart4.ChartAreas(0).AxisX.CustomLabels.Add(1, 3, "Feb")
            Chart4.ChartAreas(0).AxisX.CustomLabels.Add(2, 4, Format(CDate("1.3.2014"), "MMM"))
            Chart4.ChartAreas(0).AxisX.CustomLabels.Add(3, 5, "Apr")
            Chart4.ChartAreas(0).AxisX.CustomLabels.Add(4, 6, Format(CDate("1.5.2014"), "MMM"))
            Chart4.ChartAreas(0).AxisX.CustomLabels.Add(5, 7, "Jun")
            Chart4.ChartAreas(0).AxisX.CustomLabels.Add(6, 8, "Jul")
            Chart4.ChartAreas(0).AxisX.CustomLabels.Add(7, 9, "Aug")
            Chart4.ChartAreas(0).AxisX.CustomLabels.Add(8, 10, "Sep")
            Chart4.ChartAreas(0).AxisX.CustomLabels.Add(9, 11, Format(CDate("1.10.2014"), "MMM"))
            Chart4.ChartAreas(0).AxisX.CustomLabels.Add(10, 12, "Nov")
            Chart4.ChartAreas(0).AxisX.CustomLabels.Add(11, 13, Format(CDate("1.12.2014"), "MMM"))
        End If
        ' As in Chart2, the limit legend reads Grenzwert in both languages.
        Chart4.Series(0).LegendText = "Grenzwert" : Chart4.Series(0).Color = Color.Red : Chart4.Series(0).BorderWidth = 2 : Chart4.ChartAreas(0).AxisY.Interval = 5
        If Typ = 1 Then
            Chart4.Series(0).ChartType = DataVisualization.Charting.SeriesChartType.Spline
        ElseIf Typ = 2 Then
            Chart4.Series(0).ChartType = DataVisualization.Charting.SeriesChartType.Spline
        ElseIf Typ = 3 Then
            Chart4.Series(0).ChartType = DataVisualization.Charting.SeriesChartType.Spline
        ElseIf Typ = 4 Then
            Chart4.Series(0).ChartType = DataVisualization.Charting.SeriesChartType.Spline
        End If
        Chart4.Series(1).LegendText = Wert7
        ' The previous-year shares are drawn in lime green.
        Chart4.Series(1).Color = Color.LimeGreen
        Chart4.Series(1).BorderWidth = 4

        If Typ = 1 Then
            Chart4.Series(1).ChartType = DataVisualization.Charting.SeriesChartType.Spline
        ElseIf Typ = 2 Then
            Chart4.Series(1).ChartType = DataVisualization.Charting.SeriesChartType.Area
            Chart4.Series(1).BorderWidth = 4
        ElseIf Typ = 3 Then
            Chart4.Series(1).ChartType = DataVisualization.Charting.SeriesChartType.Column
            Chart4.ChartAreas(0).AxisX.MajorGrid.Enabled = False

        ElseIf Typ = 4 Then
            Chart4.Series(1).ChartType = DataVisualization.Charting.SeriesChartType.Line

        End If

        ' TextBox65 provides the limit line again, one point per month.
        For nZFM = 1 To 12
            Wert11 = TextBox65.Text
            If IsNumeric(Wert11) Then Chart4.Series(0).Points.AddXY(nZFM, CDbl(Wert11))
            Wert11 = ""
            ' Row 10 holds the previous year's monthly shares.
            Wert11 = GridFW.Cells(nZFM, 10).Value & ""
            If IsNumeric(Wert11) Then Chart4.Series(1).Points.AddXY(nZFM, CDbl(Wert11))
        Next

        ' Chart5 puts the two years side by side on a single 24-month axis.
        Chart5.ChartAreas.Clear() : Chart5.Series.Clear() : Chart5.Titles.Clear() : Chart5.Legends.Clear() : Chart5.ChartAreas.Add("1") : Chart5.Series.Add("1") : Chart5.Series.Add("2")
        Wert7 = udDTPWeitere.Value.ToString : Jahr = (CInt(Wert7) - 1).ToString : Chart5.Titles.Add("1")
        ' The padding spaces push the two captions over the left and right halves of the axis.
        If Sprache = "e" Then Chart5.Titles(0).Text = ("     Masurements from previous year (" & Jahr & ")                            Measurements from current year (" & Wert7 & ")") Else Chart5.Titles(0).Text = ("                      Messungen Vorjahr (" & Jahr & ")                                      Messungen aktuelles Jahr (" & Wert7 & ")")
        ' The title uses a smaller bold font, and the Y axis is gridded in steps of 5 %.
        Chart5.Titles(0).Alignment = ContentAlignment.TopCenter : Chart5.Titles(0).Font = New Font("Microsoft Sans Serif", 8, FontStyle.Bold) : Chart5.ChartAreas(0).AxisY.Interval = 5 : Chart5.ChartAreas(0).AxisY.MajorGrid.Enabled = True
        ' A major grid line every 12 marks the boundary between the two years.
        Chart5.ChartAreas(0).AxisX.MajorGrid.Enabled = True : Chart5.ChartAreas(0).AxisX.MinorGrid.Enabled = True : Chart5.ChartAreas(0).AxisX.MajorGrid.Interval = 12 : Chart5.ChartAreas(0).AxisX.MajorGrid.LineWidth = 2 : Chart5.ChartAreas(0).AxisX.MinorGrid.Interval = 1
        ' The column style widens the axis to 0 to 25 so the bars at 1 and 24 are drawn whole.
        If Typ = 3 Then
            Chart5.ChartAreas(0).AxisX.Minimum = 0 : Chart5.ChartAreas(0).AxisX.Maximum = 25
        Else
            Chart5.ChartAreas(0).AxisX.Minimum = 1 : Chart5.ChartAreas(0).AxisX.Maximum = 24
        End If

        ' The first twelve labels are centred under x = 1 to 12, the previous year.
        Chart5.ChartAreas(0).AxisX.CustomLabels.Add(0, 2, "Jan")
        Chart5.ChartAreas(0).AxisX.CustomLabels.Add(1, 3, "Feb")
        Chart5.ChartAreas(0).AxisX.CustomLabels.Add(2, 4, Format(CDate("1.3.2014"), "MMM"))
        Chart5.ChartAreas(0).AxisX.CustomLabels.Add(3, 5, "Apr")
        Chart5.ChartAreas(0).AxisX.CustomLabels.Add(4, 6, Format(CDate("1.5.2014"), "MMM"))
        Chart5.ChartAreas(0).AxisX.CustomLabels.Add(5, 7, "Jun")
        Chart5.ChartAreas(0).AxisX.CustomLabels.Add(6, 8, "Jul")
        Chart5.ChartAreas(0).AxisX.CustomLabels.Add(7, 9, "Aug")
        Chart5.ChartAreas(0).AxisX.CustomLabels.Add(8, 10, "Sep")
        Chart5.ChartAreas(0).AxisX.CustomLabels.Add(9, 11, Format(CDate("1.10.2014"), "MMM"))
        Chart5.ChartAreas(0).AxisX.CustomLabels.Add(10, 12, "Nov")
        Chart5.ChartAreas(0).AxisX.CustomLabels.Add(11, 13, Format(CDate("1.12.2014"), "MMM"))

        Chart5.ChartAreas(0).AxisX.MinorGrid.Interval = 1
        ' The second twelve labels are centred under x = 13 to 24, the selected year.
        Chart5.ChartAreas(0).AxisX.CustomLabels.Add(12, 14, "Jan")
        Chart5.ChartAreas(0).AxisX.CustomLabels.Add(13, 15, "Feb")
        Chart5.ChartAreas(0).AxisX.CustomLabels.Add(14, 16, Format(CDate("1.3.2014"), "MMM"))
        Chart5.ChartAreas(0).AxisX.CustomLabels.Add(15, 17, "Apr")
        Chart5.ChartAreas(0).AxisX.CustomLabels.Add(16, 18, Format(CDate("1.5.2014"), "MMM"))
        Chart5.ChartAreas(0).AxisX.CustomLabels.Add(17, 19, "Jun")
        Chart5.ChartAreas(0).AxisX.CustomLabels.Add(18, 20, "Jul")
        Chart5.ChartAreas(0).AxisX.CustomLabels.Add(19, 21, "Aug")
        Chart5.ChartAreas(0).AxisX.CustomLabels.Add(20, 22, "Sep")
        Chart5.ChartAreas(0).AxisX.CustomLabels.Add(21, 23, Format(CDate("1.10.2014"), "MMM"))
        Chart5.ChartAreas(0).AxisX.CustomLabels.Add(22, 24, "Nov")
        Chart5.ChartAreas(0).AxisX.CustomLabels.Add(23, 25, Format(CDate("1.12.2014"), "MMM"))

        ' Only this chart's limit legend is localised.
        If Sprache = "e" Then Chart5.Series(0).LegendText = "Limit" Else Chart5.Series(0).LegendText = "Grenzwert"
        Chart5.Series(0).Color = Color.Red : Chart5.Series(0).BorderWidth = 2
        If Typ = 1 Then
            Chart5.Series(0).ChartType = DataVisualization.Charting.SeriesChartType.Spline
        ElseIf Typ = 2 Then
            Chart5.Series(0).ChartType = DataVisualization.Charting.SeriesChartType.Spline
        ElseIf Typ = 3 Then
            Chart5.Series(0).ChartType = DataVisualization.Charting.SeriesChartType.Spline
        ElseIf Typ = 4 Then
            Chart5.Series(0).ChartType = DataVisualization.Charting.SeriesChartType.Spline
        End If
        Chart5.Series(1).LegendText = Wert7
        Chart5.Series(1).Color = Color.DodgerBlue : Chart5.Series(1).BorderWidth = 4
        If Typ = 1 Then
            Chart5.Series(1).ChartType = DataVisualization.Charting.SeriesChartType.Spline

        ElseIf Typ = 2 Then
            ' Chart5 uses a spline area where the other two charts use a plain area.
            Chart5.Series(1).ChartType = DataVisualization.Charting.SeriesChartType.SplineArea
            Chart5.Series(1).BorderWidth = 4
        ElseIf Typ = 3 Then
            Chart5.Series(1).ChartType = DataVisualization.Charting.SeriesChartType.Column
            Chart5.ChartAreas(0).AxisX.MajorGrid.Enabled = False

        ElseIf Typ = 4 Then
            Chart5.Series(1).ChartType = DataVisualization.Charting.SeriesChartType.Line

        End If

        ' x 1–12 plot the previous year from row 10, x 13–24 the selected year from row 9.
        For nZFM = 1 To 24
            Wert11 = TextBox65.Text

            If IsNumeric(Wert11) Then Chart5.Series(0).Points.AddXY(nZFM, CDbl(Wert11))
            Wert11 = ""
            ' Months 1 to 12 read row 10 directly, and months 13 to 24 map back to columns 1 to 12
            ' of row 9.
            If nZFM <= 12 Then
                Wert11 = GridFW.Cells(nZFM, 10).Value & ""
            Else
                Wert11 = GridFW.Cells(nZFM - 12, 9).Value & ""
            End If
            ' A month without a numeric value leaves a gap in the series.
            If IsNumeric(Wert11) Then Chart5.Series(1).Points.AddXY(nZFM, CDbl(Wert11))
        Next

        ' Chart3 shows one bar per year from the five-year lookup.
        Chart3.ChartAreas.Clear() : Chart3.Series.Clear() : Chart3.Titles.Clear() : Chart3.Legends.Clear()

        ' The chart has one area and one series, and no legend is added.
        Chart3.Titles.Add("1") : Chart3.ChartAreas.Add("1") : Chart3.Series.Add("1")
        If Sprache = "e" Then Chart3.Titles(0).Text = "Extraneous water content, of recent years" Else Chart3.Titles(0).Text = "FW-Anteile der letzten Jahre"
        Chart3.Titles(0).Font = New Font("Microsoft Sans Serif", 8, FontStyle.Bold)

        ' The axis runs from 0 to 6 so that bars at x = 1 to 6 are drawn whole.
        Chart3.Series(0).ChartType = DataVisualization.Charting.SeriesChartType.Column
        Chart3.ChartAreas(0).AxisX.Minimum = 0 : Chart3.ChartAreas(0).AxisX.Maximum = 6
        ' The Y axis is marked every 25 %, and both grids are hidden.
        Chart3.ChartAreas(0).AxisY.Interval = 25 : Chart3.ChartAreas(0).AxisY.MajorGrid.Enabled = False : Chart3.ChartAreas(0).AxisX.MajorGrid.Enabled = False

        ' The years get older as nZFM grows, so once one year is past the age cut-off, every later
        ' one would be too.
        For nZFM = 0 To 5
            ' Wert11 is the year's share and Wert12 the year itself, both as text.
            Wert11 = FWSpalte(nZFM)
            Wert12 = GrWert(nZFM)
            If IsNumeric(Wert12) Then
                ' Stops at a year six or more years before the current calendar year, counted from
                ' today and not from the selected year.
                If Now.Year - CInt(Wert12) >= 6 Then Exit For
            End If
            ' The series colour is set on every pass; the result is the same each time.
            Chart3.Series(0).Color = Color.Goldenrod
            ' The Try covers adding the bar, the label and the point caption.
            Try
                ' A bar is drawn at x = nZFM + 1 only for a numeric share, so a missing year
                ' leaves a gap.
                If IsNumeric(Wert11) Then Chart3.Series(0).Points.AddXY(nZFM + 1, CDbl(Wert11))

                ' Label bounds nZFM to nZFM + 2 centre the year under the bar at nZFM + 1.
                If IsNumeric(Wert12) Then Chart3.ChartAreas(0).AxisX.CustomLabels.Add(0 + nZFM, 2 + nZFM, Wert12)
                ' Points(nZFM) is the bar just added only while every earlier year added one; any
                ' exception here is swallowed by the Catch.
                If IsNumeric(Wert11) Then Chart3.Series(0).Points(nZFM).Label = Format(CDbl(Wert11), "0.0") & "%"
            Catch ex As Exception

            End Try

            ' The axis labels are limited to 8 points when auto-fitted.
            Chart3.ChartAreas(0).AxisX.LabelAutoFitMaxFontSize = 8
        Next

    End Sub

End Class
