' Fills Grid1 with a monthly report for the template chosen in ListBoxMonat. Each template
' parameter becomes a column, rows 4 onward hold one row per day of the month, and rows 35 to 44
' hold per-column sum, minimum, average, maximum and counts, first over all days and again over
' the days flagged by the weather key. MB_Laden first prunes template rows whose parameter is gone
' from tblBt and collects DBNr lists from tblOPC and the template. It then makes sure each catalog
' table has a row for every day before reading those rows back strictly in order. One tblBt
' recordset stays open through both passes and supplies each column's table, field, unit, limits,
' decimals and flags, while limit breaches colour cells red and are totalled into
' lbUberschreitungen.
Imports dalneVia

Partial Public Class frmBericht
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Exits without drawing anything unless BtnFlag is "Monat", and exits after a message when the
    ''' template query returns no rows. Grid cells are addressed as (column, row) throughout: column
    ''' 0 holds labels and each later column one template parameter.
    ''' </summary>
    Sub MB_Laden()
        Dim StartDate, EndDate As Date
        ' DatVon and DatBis are whole-day OLE Automation serials; the catalog tables are filtered
        ' and matched on them through their Datumwert field.
        Dim DatVon, DatBis, MonatTage, DatumCol As Integer
        Dim I, col, t As Integer
        Dim nSprungAnzahl As Integer
        Dim SelectedTableSQL As String
        Dim Parameter, Parameter1Zw, Wert, GenauigkeitsString, Datum As String
        Dim Markierung, Markierung1, Markierung2 As String
        Dim eKommaStellen, eTyp, eFormel, Max, Ueberm, OZW, ck9, ck19 As String
        Dim TWSum, TWMin, TWAvg, TWMax, TWNr As String
        Dim summeMB, minMB, avgMB, maxMB, summeTW, minTW, avgTW, maxTW As Double
        Dim nMB, nTW, ÜberMax, ÜberTW As Integer
        Dim ÜberschreitungGesamt As Integer = 0
        Dim FarbKat1 As Integer
        Dim CaptionSuchen, DSFM, DSF, DSR, DSRDB, KatFilter, Katalog As String
        Dim DBV, DBErkenn, AktuBerichtName1 As String
        Dim VorlageName2, VorlageName3 As String
        ' Werte holds the weather-key value of each day, indexed by the day's offset from DatVon,
        ' so the 1st is slot 0; the slots cover the longest month.
        Dim Werte(32) As String
        ' objArry collects DBNr values from tblOPC rows with EXDatenEin = '1', objErkenn the
        ' FDDBNr values of template rows with FDA = '1'; both are only matched against each
        ' column's DBNr later.
        Dim objArry As New ArrayList()
        Dim objErkenn As New ArrayList()
        Dim bs, Nr As Integer
        Dim WetterKatID, WetterDB, WetterEinheit As String
        Dim MethylenblauParameter As String
        Dim DSRWetter, DSWetter, DSMBSpalte As String
        Dim Cell As GridCell

        DBV = ""
        DBErkenn = ""

        ' The search text is read once; it decides below whether tblFD is narrowed by SQL or
        ' whether matching columns are only highlighted.
        CaptionSuchen = tbMBPARSuchen.Text
        nSprungAnzahl = 0

        frmMain.DSF = "Monatsbericht_Standard"

        VorlageName3 = ""
        VorlageName2 = ""
        DSF = ""
        ' The year comes from udMonat, the month from the shared AktuMonat, which falls back to
        ' the current month while it is still 0.
        AktuJahr = CInt(udMonat.Value)

        AktuMonat = AktuMonat
        If AktuMonat = 0 Then
            AktuMonat = Date.Now.Month
        End If

        ' Both language branches build the same dates. DateSerial with day 0 of the following
        ' month rolls back to the last day of the selected month; for month 12 it asks for day 0
        ' of month 13, which lands on the last day of December of the same year.
        If Sprache = "e" Then
            StartDate = CDate("01." & AktuMonat & "." & AktuJahr)
            EndDate = DateSerial(AktuJahr, AktuMonat + 1, 0)
        Else
            StartDate = CDate("01." & AktuMonat & "." & AktuJahr)
            EndDate = DateSerial(AktuJahr, AktuMonat + 1, 0)
        End If

        ' DatBis - DatVon equals MonatTage - 1, so the per-day loops below run once for each day
        ' of the month.
        MonatTage = DaysInMonth(StartDate)
        DatVon = CInt(StartDate.ToOADate)
        DatBis = CInt(EndDate.ToOADate)

        Try
            ' If nothing is selected but the list has entries, the first template is selected so
            ' the queries below have a name to filter on; any exception here is swallowed and
            ' loading goes on.
            DSFM = CStr(ListBoxMonat.SelectedItem & "")
            If DSFM = "" And ListBoxMonat.Items.Count > 0 Then
                ListBoxMonat.SelectedIndex = 0
                DSFM = CStr(ListBoxMonat.SelectedItem & "")
                Me.Refresh()
            End If
        Catch ex As Exception
        End Try

        ' AktuBerichtName is shared state; it receives the template name as selected after the
        ' fallback above.
        AktuBerichtName = CStr(ListBoxMonat.SelectedItem & "")

        rsBtAdo = dbOpenRsTBL(Cn, "tblBt", ADODB.CursorTypeEnum.adOpenDynamic, ADODB.LockTypeEnum.adLockOptimistic, ADODB.CursorLocationEnum.adUseClient)

        ' Katalog Index suchen und löschen
        rsBtAdo3 = dbOpenRs(Cn, "SELECT * FROM tblFD WHERE FDBericht = 'M' and FDVorlagenname = '" & ListBoxMonat.SelectedItem & "' order by FDIndex ", ADODB.CursorTypeEnum.adOpenDynamic, ADODB.LockTypeEnum.adLockOptimistic, ADODB.CursorLocationEnum.adUseClient)
        ' Deletes every 'M' row of this template whose FDParameter no longer has a matching
        ' Parameter in tblBt. This runs before the report query, so removed parameters never
        ' become columns.
        If rsBtAdo3.EOF = False Then
            rsBtAdo3.MoveFirst()
        End If
        Do Until rsBtAdo3.EOF
            Parameter = CStr(rsBtAdo3.Fields.Item("FDParameter").Value & "")
            DSRDB = CStr(rsBtAdo3.Fields.Item("FDDBNr").Value & "")
            ' Find searches forward from the current record, so the cursor goes back to the first
            ' record before each lookup; without this a parameter stored above the previous match
            ' would look missing and its template row would be deleted.
            rsBtAdo.MoveFirst()
            rsBtAdo.Find("Parameter = '" & Parameter & "' ")
            If rsBtAdo.EOF Then
                rsBtAdo3.Delete(ADODB.AffectEnum.adAffectCurrent)
                rsBtAdo3.Update()
            End If
            rsBtAdo3.MoveNext()
        Loop
        rsBtAdo3.Close()
        rsBtAdo3 = Nothing
        rsBtAdo.Close()
        rsBtAdo = Nothing

        '***************** Wenn OPC defekt ist
        Try
            ' Each DBNr listed here later gives its column a thick dashed right border on the unit
            ' cell. A failure part-way leaves the list partly filled and loading continues.
            rsBtAdo3 = dbOpenRs(Cn, "SELECT * FROM tblOPC WHERE EXDatenEin = '1'", ADODB.CursorTypeEnum.adOpenDynamic, ADODB.LockTypeEnum.adLockOptimistic, ADODB.CursorLocationEnum.adUseClient)
            If rsBtAdo3.EOF = False Then
                rsBtAdo3.MoveFirst()
            End If
            Do Until rsBtAdo3.EOF
                DSRDB = CStr(rsBtAdo3.Fields.Item("DBNr").Value & "")
                objArry.Add(DSRDB)
                rsBtAdo3.MoveNext()
            Loop
            rsBtAdo3.Close()
            rsBtAdo3 = Nothing
        Catch ex As Exception
        End Try
        '*****************
        ' DBNr auflisten von Reporttyp A
        Try
            ' These columns are highlighted further down only while FDFilterMark is True.
            rsFDAdoRep = dbOpenRs(Cn, "SELECT * FROM tblFD WHERE FDBericht = 'M' and FDVorlagenname = '" & ListBoxMonat.SelectedItem & "' and FDA = '1' order by FDIndex ", ADODB.CursorTypeEnum.adOpenDynamic, ADODB.LockTypeEnum.adLockOptimistic, ADODB.CursorLocationEnum.adUseClient)
            If rsFDAdoRep.EOF = False Then
                rsFDAdoRep.MoveFirst()
            End If
            Do Until rsFDAdoRep.EOF
                DSRDB = CStr(rsFDAdoRep.Fields.Item("FDDBNr").Value & "")
                objErkenn.Add(DSRDB)
                rsFDAdoRep.MoveNext()
            Loop
            rsFDAdoRep.Close()
            rsFDAdoRep = Nothing
        Catch ex As Exception
        End Try
        '*************************************************************************************

        '******************* Reportliste erstellen ***********************
        If BtnFlag = "Monat" Then

            ' Leere Suchtextbox
            If CaptionSuchen = "" Then
                ' Only the branch with a search text and FDFilterMark False narrows the query,
                ' matching the text anywhere in FDParameter or FDKategorie with single quotes
                ' doubled; every other branch loads the whole template in FDIndex order.
                rsFDAdo = dbOpenRs(Cn, "SELECT * FROM tblFD WHERE FDBericht = 'M' and FDVorlagenname = '" & ListBoxMonat.SelectedItem & "' order by FDIndex ", ADODB.CursorTypeEnum.adOpenDynamic, ADODB.LockTypeEnum.adLockOptimistic, ADODB.CursorLocationEnum.adUseClient)

            ElseIf CaptionSuchen <> "" And FDFilterMark = True Then
                rsFDAdo = dbOpenRs(Cn, "SELECT * FROM tblFD WHERE FDBericht = 'M' and FDVorlagenname = '" & ListBoxMonat.SelectedItem & "' order by FDIndex ", ADODB.CursorTypeEnum.adOpenDynamic, ADODB.LockTypeEnum.adLockOptimistic, ADODB.CursorLocationEnum.adUseClient)

            ElseIf CaptionSuchen <> "" And FDFilterMark = False Then
                rsFDAdo = dbOpenRs(Cn, "SELECT * FROM tblFD WHERE FDBericht = 'M' and FDVorlagenname = '" & ListBoxMonat.SelectedItem & "' and (FDParameter LIKE '%" & Replace(CaptionSuchen, "'", "''") & "%' or FDKategorie LIKE '%" & Replace(CaptionSuchen, "'", "''") & "%') order by FDIndex ", ADODB.CursorTypeEnum.adOpenDynamic, ADODB.LockTypeEnum.adLockOptimistic, ADODB.CursorLocationEnum.adUseClient)

            Else
                rsFDAdo = dbOpenRs(Cn, "SELECT * FROM tblFD WHERE FDBericht = 'M' and FDVorlagenname = '" & ListBoxMonat.SelectedItem & "' order by FDIndex ", ADODB.CursorTypeEnum.adOpenDynamic, ADODB.LockTypeEnum.adLockOptimistic, ADODB.CursorLocationEnum.adUseClient)

            End If
            ' BOF on a freshly opened recordset means no rows. The German text tells an empty
            ' search apart from a missing template; the English text does not.
            If rsFDAdo.BOF Then
                If Sprache = "e" Then
                    MsgBox("No selected month report", MsgBoxStyle.Exclamation, "Error")
                ElseIf CaptionSuchen <> "" Then
                    MsgBox("Kein Suchergebnis in diesem Bericht.", MsgBoxStyle.Information, "Suchergebnis")
                Else
                    MsgBox("Kein Monatsbericht ausgewählt", MsgBoxStyle.Exclamation, "Fehler")
                End If
                rsFDAdo.Close()
                rsFDAdo = Nothing
                Exit Sub
            End If

            rsFDAdo.MoveFirst()
            rsFDAdo.MoveLast()

            ' The row count sizes the grid as one column per template row plus the label column.
            ' Intern_Data rows are counted here but get no column later, so such templates leave
            ' empty trailing columns.
            nSprungAnzahl = rsFDAdo.RecordCount

        Else : Exit Sub
        End If

        '******************** Tabelle erstellen **********************
        rsDatenAdo = dbOpenRsTBL(Cn, "tblKA", ADODB.CursorTypeEnum.adOpenDynamic, ADODB.LockTypeEnum.adLockOptimistic, ADODB.CursorLocationEnum.adUseClient)
        If rsDatenAdo.EOF = False Then
            rsDatenAdo.MoveFirst()
        End If

        ' tblKA must contain the EingZumAnfang row, otherwise the field read fails. Any stored
        ' value other than "", "False" or "Falsch" is treated as "True".
        rsDatenAdo.Find("Grunddaten = 'EingZumAnfang'")
        EingZumAnfang = CStr(rsDatenAdo.Fields.Item("GdWerte").Value & "")
        If EingZumAnfang = "" Or EingZumAnfang = "False" Or EingZumAnfang = "Falsch" Then
            EingZumAnfang = "False"
        Else
            EingZumAnfang = "True"
        End If

        rsDatenAdo.Close()
        rsDatenAdo = Nothing

        DSRWetter = ""
        DSWetter = ""
        MethylenblauParameter = ""
        WetterKatID = ""
        WetterDB = ""
        DSMBSpalte = ""

        ' This tblBt recordset stays open to the end and serves every lookup below; each lookup
        ' starts from the first record because Find only searches forward.
        rsBtAdo = dbOpenRsTBL(Cn, "tblBt", ADODB.CursorTypeEnum.adOpenDynamic, ADODB.LockTypeEnum.adLockOptimistic, ADODB.CursorLocationEnum.adUseClient)

        ' Wetterkatalog aufrufen
        rsBtAdo.MoveFirst()
        ' The row assigned 'Wetterschlüssel' names the weather-key parameter; that parameter's own
        ' row then gives the catalog table (KatID) and the field (DBNr) holding one weather value
        ' per day.
        rsBtAdo.Find("Parameterzuweisung = 'Wetterschlüssel'")
        If rsBtAdo.EOF = False Then
            DSRWetter = CStr(rsBtAdo.Fields.Item("Parameter").Value & "")
        End If

        ' methyleinblaue aufrufen
        MethylenblauParameter = ""
        rsBtAdo.MoveFirst()
        ' MethylenblauParameter names the one parameter whose type 2 values are counted instead of
        ' summed in the day loop.
        rsBtAdo.Find("Parameterzuweisung = 'Methylenblau_Probe'")
        If rsBtAdo.EOF = False Then
            MethylenblauParameter = CStr(rsBtAdo.Fields.Item("Parameter").Value & "")
        End If

        ' KatalogID und BtDB von der Katalogid
        rsBtAdo.MoveFirst()
        rsBtAdo.Find("Parameter = '" & DSRWetter & "'", 0, ADODB.SearchDirectionEnum.adSearchForward)
        If rsBtAdo.EOF = False Then
            WetterKatID = CStr(rsBtAdo.Fields.Item("KatID").Value & "")
            WetterDB = CStr(rsBtAdo.Fields.Item("DBNr").Value & "")
        End If

        ' Rows 0 to 3 are headers, rows 4 to 34 take up to 31 days, and rows 35 to 44 the
        ' summaries, which is why 45 rows are added.
        Grid1.AddCols(nSprungAnzahl + 1)
        Grid1.AddRows(45)
        Grid1.EndEdit()
        Grid1.ControlEditInfo.Control = Nothing

        Grid1.Rows(0).Fixed = True
        Grid1.Rows(1).Fixed = True
        Grid1.Rows(2).Fixed = True
        Grid1.Rows(3).Fixed = True

        Grid1.Cols(0).Fixed = True

        ' Daten lesen
        DSR = ""
        ' This pass only makes sure each catalog table used by the template has a row for every
        ' day of the month. The data pass further down reads those rows one after another, one per
        ' grid row, so a missing day would shift every later value up by one row.
        KatFilter = ""
        rsFDAdo.MoveFirst()
        Do Until rsFDAdo.EOF
            DSF = CStr(rsFDAdo.Fields.Item("FDParameter").Value & "")
            DSRDB = CStr(rsFDAdo.Fields.Item("FDDBNr").Value & "")

            VorlageName2 = CStr(rsFDAdo.Fields.Item("FDKategorie").Value & "")
            If VorlageName2 = "Intern_Data" Then
            Else

                ' Katalog ID aufrufen
                rsBtAdo.MoveFirst()
                ' If the DBNr is not found, KatFilter keeps the previous table name, so this row
                ' counts as a repeat and is skipped.
                rsBtAdo.Find("DBNr = '" & DSRDB & "'")
                If rsBtAdo.EOF = False Then
                    KatFilter = CStr(rsBtAdo.Fields.Item("KatID").Value & "")
                End If

                ' DSR remembers the last table prepared, so only consecutive rows on the same
                ' table are skipped; a table that comes back later is checked again, which only
                ' ever adds days still missing.
                If DSR <> KatFilter Then
                    DSR = KatFilter
                Else
                    GoTo L_1000
                End If

                ' Kategoriefilter
                If rsDatenAdo IsNot Nothing Then
                    ' Closes the previous table before the variable is reused; on the first pass
                    ' it is Nothing because the tblKA recordset was released above.
                    rsDatenAdo.Close()
                End If
                rsDatenAdo = dbOpenRs(Cn, "SELECT Datum, Datumwert FROM " & KatFilter & " WHERE Datumwert >= '" & DatVon & "' and Datumwert <= '" & DatBis & "'  ORDER BY Datumwert", ADODB.CursorTypeEnum.adOpenDynamic, ADODB.LockTypeEnum.adLockOptimistic, ADODB.CursorLocationEnum.adUseClient)

                ' SelectedTableSQL walks the serials from DatVon to DatBis; the + 1 converts the
                ' String to a number and back. Example: a 30-day month gives DatumCol 29, so 30
                ' serials are checked.
                SelectedTableSQL = DatVon
                DatumCol = DatBis - DatVon
                For col = 0 To DatumCol
                    If rsDatenAdo.EOF = False Then
                        rsDatenAdo.MoveFirst()
                    End If
                    ' Each day is searched from the first record; a day not found is appended with
                    ' its serial in Datumwert and its formatted date in Datum.
                    rsDatenAdo.Find("Datumwert = '" & SelectedTableSQL & "' ")
                    If rsDatenAdo.EOF = True Then
                        rsDatenAdo.AddNew()
                        rsDatenAdo.Fields.Item("Datumwert").Value = SelectedTableSQL
                        Datum = Format(DateTime.FromOADate(SelectedTableSQL), "dd.MM.yyy")
                        rsDatenAdo.Fields.Item("Datum").Value = Datum
                        rsDatenAdo.Update()
                    End If
                    SelectedTableSQL = SelectedTableSQL + 1
                Next

            End If

L_1000:
            rsFDAdo.MoveNext()
        Loop
        If rsDatenAdo IsNot Nothing Then
            rsDatenAdo.Close()
        End If
        rsDatenAdo = Nothing

        '************************* Ladedatum in tabelle erstellen **********************************
        If WetterKatID <> "" Then
            ' Wert einlesen und in Tabelle 1 hinzufügen
            rsDatenAdo = dbOpenRs(Cn, "SELECT * FROM " & WetterKatID & " WHERE Datumwert >= '" & DatVon & "' and Datumwert <= '" & DatBis & "'  ORDER BY Datumwert", ADODB.CursorTypeEnum.adOpenDynamic, ADODB.LockTypeEnum.adLockOptimistic, ADODB.CursorLocationEnum.adUseClient)
            ' Each record's weather field lands in Werte at index Datumwert - DatVon. Days without
            ' a record leave their slot Nothing, which never equals "1" or "2", so the day loop
            ' treats them as unflagged.
            t = 0
            If rsDatenAdo.EOF = False Then
                rsDatenAdo.MoveFirst()
            End If
            Do Until rsDatenAdo.EOF
                Werte(CInt(rsDatenAdo.Fields.Item("Datumwert").Value) - DatVon) = CStr(rsDatenAdo.Fields.Item(WetterDB).Value & "")
                rsDatenAdo.MoveNext()
                t = t + 1
            Loop
            rsDatenAdo.Close()
            rsDatenAdo = Nothing

        End If

        '*************************************************************************** END

        I = 0

        ' Kopfdaten in Tabelle einbinden
        Grid1.Rows(0).StringAlignHorz = dalneVia.eContentAlign.Center
        Grid1.Rows(0).Font = New Font("Microsoft Sans Serif", 7, FontStyle.Regular)
        ' Column 0 carries the row labels: row 1 'Kategorie', row 2 the month name, row 3
        ' 'Dimension'; row 0 of each data column later takes its running number.
        Grid1.Cells(I, 1).Value = "Kategorie"

        Grid1.Rows(1).StringAlignHorz = dalneVia.eContentAlign.Center
        Grid1.Rows(1).Font = New Font("Microsoft Sans Serif", 9, FontStyle.Bold)
        Grid1.Rows(1).BackColorFixed = Color.Gray
        Grid1.Rows(1).ForeColorFixed = Color.White

        If Sprache = "e" Then
            ' Both branches give the full month name for day 1 of the month in the current
            ' culture's format.
            Grid1.Cells(I, 2).Value = Format(CDate("1." & AktuMonat & "." & AktuJahr), "MMMM")
        Else
            Grid1.Cells(I, 2).Value = Format(CDate("1." & AktuMonat & "." & AktuJahr), "MMMM")
        End If

        Grid1.Cells(I, 2).Font = New Font("Microsoft Sans Serif", 11, FontStyle.Bold)
        Grid1.Cells(I, 2).StringAlignHorz = dalneVia.eContentAlign.Center

        Grid1.Rows(2).StringAlignHorz = dalneVia.eContentAlign.Far
        Grid1.Rows(2).Font = New Font("Microsoft Sans Serif", 9, FontStyle.Regular)
        Grid1.Rows(2).BackColorFixed = Color.Gainsboro

        Grid1.Cells(I, 3).Value = "Dimension"

        Grid1.Rows(3).StringAlignHorz = dalneVia.eContentAlign.Center
        Grid1.Rows(3).StringAlignVert = dalneVia.eContentAlign.Center
        Grid1.Rows(3).Font = New Font("Microsoft Sans Serif", 8, FontStyle.Bold)
        Grid1.Rows(3).BackColorFixed = Color.Gray
        Grid1.Rows(3).ForeColorFixed = Color.White

        Grid1.Cols(0).Font = New Font("Microsoft Sans Serif", 8, FontStyle.Bold)
        Grid1.Cols(0).StringAlignHorz = dalneVia.eContentAlign.Near

        ' Datum eintragen
        For col = 1 To MonatTage
            ' Day d goes to row d + 3, so the 1st sits in row 4 and the 31st in row 34, just above
            ' the first summary row.
            Cell = Grid1.Cells(0, col + 3)
            If Sprache = "e" Then
                Cell.Value = Format(CDate(col & "." & AktuMonat & "." & AktuJahr), "dd.MM.yyyy   ddd")
            Else
                Cell.Value = Format(CDate(col & "." & AktuMonat & "." & AktuJahr), "dd.MM.yyyy   ddd")
            End If

            ' Spaltenformatierungen
            Dim Datum1 As New Date(AktuJahr, AktuMonat, col)
            ' Today's label is drawn white on gray. Sundays close the week with a bottom border on
            ' the whole row and an 'H' at the same index in HLineArr; weekdays get a Gainsboro
            ' label background, and Saturdays keep the default.
            Dim [WEnd] As DayOfWeek = Datum1.DayOfWeek
            If Datum1.Date = Now.Date Then
                Grid1.Cells(0, col + 3).BackColorFixed = Color.Gray
                Grid1.Cells(0, col + 3).ForeColorFixed = Color.White
            End If
            Select Case [WEnd]
                Case DayOfWeek.Sunday
                    Grid1.Rows(col + 3).CellBorderList.Add(New dalneVia.GridCellBorder(dalneVia.eCellBorderSide.Bottom, Color.Black, 1, dalneVia.eDashStyle.Solid))
                    HLineArr(col + 3) = "H"
                Case DayOfWeek.Saturday
                Case Else
                    Grid1.Rows(col + 3).BackColorFixed = Color.Gainsboro

            End Select


        Next

        ' Summierungszeitraum
        If Sprache = "e" Then
            ' Rows 35 to 39 summarise every day of a column, rows 40 to 44 only the days flagged
            ' in Werte; the two branches differ only by language.
            Grid1.Cells(I, 35).Value = "Sum"
            Grid1.Rows(35).BackColorCell = Color.Gainsboro
            Grid1.Cells(I, 36).Value = "Min-Value"
            Grid1.Rows(36).BackColorCell = Color.WhiteSmoke
            Grid1.Cells(I, 36).CellSpanId = 34
            Grid1.Cells(I, 37).Value = "Average"
            Grid1.Rows(37).BackColorCell = Color.WhiteSmoke
            Grid1.Cells(I, 38).Value = "Max-Value"
            Grid1.Rows(38).BackColorCell = Color.WhiteSmoke
            Grid1.Cells(I, 39).Value = "Numb./ Excee."
            Grid1.Rows(39).BackColorCell = Color.Gainsboro
            Grid1.Cells(I, 40).Value = "DW Sum"
            Grid1.Rows(40).BackColorCell = Color.PaleGoldenrod
            Grid1.Cells(I, 41).Value = "DW Min-Value"
            Grid1.Rows(41).BackColorCell = Color.LightGoldenrodYellow
            Grid1.Cells(I, 42).Value = "DW Average"
            Grid1.Rows(42).BackColorCell = Color.LightGoldenrodYellow
            Grid1.Cells(I, 43).Value = "DW Max-Value"
            Grid1.Rows(43).BackColorCell = Color.LightGoldenrodYellow
            Grid1.Cells(I, 44).Value = "DW Numb./ Excee."
            Grid1.Rows(44).BackColorCell = Color.PaleGoldenrod
        Else
            Grid1.Cells(I, 35).Value = "Summe"
            Grid1.Rows(35).BackColorCell = Color.Gainsboro
            Grid1.Cells(I, 36).Value = "Min-Wert"
            Grid1.Rows(36).BackColorCell = Color.WhiteSmoke
            Grid1.Cells(I, 37).Value = "Mittelwert"
            Grid1.Rows(37).BackColorCell = Color.WhiteSmoke
            Grid1.Cells(I, 38).Value = "Max-Wert"
            Grid1.Rows(38).BackColorCell = Color.WhiteSmoke
            Grid1.Cells(I, 39).Value = "Anzahl / Überschr."
            Grid1.Rows(39).BackColorCell = Color.Gainsboro
            Grid1.Cells(I, 40).Value = "TW Summe"
            Grid1.Rows(40).BackColorCell = Color.PaleGoldenrod
            Grid1.Cells(I, 41).Value = "TW Min-Wert"
            Grid1.Rows(41).BackColorCell = Color.LightGoldenrodYellow
            Grid1.Cells(I, 42).Value = "TW Mittelwert"
            Grid1.Rows(42).BackColorCell = Color.LightGoldenrodYellow
            Grid1.Cells(I, 43).Value = "TW Max-Wert"
            Grid1.Rows(43).BackColorCell = Color.LightGoldenrodYellow
            Grid1.Cells(I, 44).Value = "TW Anz. / Überschr."
            Grid1.Rows(44).BackColorCell = Color.PaleGoldenrod
        End If
        I = 1
        ' Daten einsetzen
        rsFDAdo.MoveFirst()
        Do Until rsFDAdo.EOF

            ' VorlageName3 holds the category of the previous template row, Intern_Data rows
            ' included; on the first pass it holds the last category left over from the table pass
            ' above.
            VorlageName3 = VorlageName2
            VorlageName2 = CStr(rsFDAdo.Fields.Item("FDKategorie").Value & "")

            If VorlageName2 = Nothing Then
                VorlageName2 = ""
            End If
            If VorlageName2 = "Intern_Data" Then
            Else
                Parameter1Zw = CStr(rsFDAdo.Fields.Item("FDParameter").Value & "")

                If Parameter1Zw = Nothing Then
                    Parameter1Zw = ""
                End If
                DSRDB = CStr(rsFDAdo.Fields.Item("FDDBNr").Value & "")
                If DSRDB = Nothing Then
                    DSRDB = ""
                End If
                AktuBerichtName1 = CStr(rsFDAdo.Fields.Item("FDVorlagenName").Value & "")
                If AktuBerichtName1 = Nothing Then
                    AktuBerichtName1 = ""
                End If

                ' Each per-column setting is reset so a failed tblBt lookup cannot carry the
                ' previous column's limits or flags over; such a failure leaves Katalog empty,
                ' which ends the method below.
                eFormel = ""
                WetterEinheit = ""
                eKommaStellen = "0"
                Katalog = ""
                eTyp = ""
                Markierung2 = ""
                Markierung = ""
                Markierung1 = ""
                OZW = ""
                Ueberm = ""
                TWSum = ""
                ck9 = ""
                TWMin = ""
                TWAvg = ""
                TWMax = ""
                TWNr = ""
                Max = ""
                ck19 = ""

                ' Kopfdaten aufrufen
                rsBtAdo.MoveFirst()
                ' The column's tblBt row, found by DBNr, supplies its catalog table, unit, three
                ' limits, decimals, type, formula and the ck flags used below.
                rsBtAdo.Find("DBNr = '" & DSRDB & "' ")
                If rsBtAdo.EOF = False Then
                    DSMBSpalte = CStr(rsBtAdo.Fields.Item("MBSpaltenBr").Value & "")
                    If DSMBSpalte = Nothing Then
                        DSMBSpalte = ""
                    End If
                    Katalog = CStr(rsBtAdo.Fields.Item("KatID").Value & "")
                    OZW = CStr(rsBtAdo.Fields.Item("ParameterZuweisung").Value & "")
                    If OZW = Nothing Then
                        OZW = ""
                    End If
                    WetterEinheit = CStr(rsBtAdo.Fields.Item("eEinheit").Value & "")
                    If WetterEinheit = Nothing Then
                        WetterEinheit = ""
                    End If
                    Markierung = CStr(rsBtAdo.Fields.Item("eGrenzwertMax").Value & "")
                    If Markierung = Nothing Then
                        Markierung = ""
                    End If
                    Markierung1 = CStr(rsBtAdo.Fields.Item("eGrenzwertMaxTW").Value & "")
                    If Markierung1 = Nothing Then
                        Markierung1 = ""
                    End If
                    Markierung2 = CStr(rsBtAdo.Fields.Item("eGrenzwertMin").Value & "")
                    If Markierung2 = Nothing Then
                        Markierung2 = ""
                    End If
                    If Sprache = "e" Then
                        ' In English mode decimal commas in the limits become points, the same
                        ' replacement done on each day's value, so IsNumeric and CDbl see limits
                        ' and values in one notation.
                        Markierung = Replace(Markierung, ",", ".")
                        Markierung1 = Replace(Markierung1, ",", ".")
                        Markierung2 = Replace(Markierung2, ",", ".")
                    End If
                    eKommaStellen = CStr(rsBtAdo.Fields.Item("eKommaStellen").Value & "")
                    ' Blank decimals and a blank type fall back to "0", which selects whole-number
                    ' format and the full statistics path; a formula of "0" counts as no formula.
                    If eKommaStellen = Nothing Or eKommaStellen = "" Then
                        eKommaStellen = "0"
                    End If
                    eTyp = CStr(rsBtAdo.Fields.Item("eTyp").Value & "")
                    If eTyp = Nothing Or eTyp = "" Then
                        eTyp = "0"
                    End If
                    eFormel = CStr(rsBtAdo.Fields.Item("eFormel").Value & "")
                    If eFormel = Nothing Or eFormel = "0" Then
                        eFormel = ""
                    End If
                    ' ck3 enables the background on weather-flagged days, ck4 allows the sum rows,
                    ' ck9 enables limit marking, and ck12 to ck14 become TWAvg, TWMax and TWNr,
                    ' which steer the TW rows and the column borders.
                    Ueberm = CStr(rsBtAdo.Fields.Item("ck3").Value & "")
                    TWSum = CStr(rsBtAdo.Fields.Item("ck4").Value & "")
                    ck9 = CStr(rsBtAdo.Fields.Item("ck9").Value & "")
                    TWMin = CStr(rsBtAdo.Fields.Item("ck11").Value & "")
                    TWAvg = CStr(rsBtAdo.Fields.Item("ck12").Value & "")
                    TWMax = CStr(rsBtAdo.Fields.Item("ck13").Value & "")
                    TWNr = CStr(rsBtAdo.Fields.Item("ck14").Value & "")
                    ck19 = CStr(rsBtAdo.Fields.Item("ck19").Value & "")

                    If ck19 = "" Then
                        ck19 = "0"
                    End If
                End If


                ' Felder für Min und Max, Mittelwert festlegen

                summeMB = 0
                ' Minimum and maximum start at plus and minus one billion; the summary rows test
                ' for these exact values to print blank when no numeric day was seen.
                nMB = 0
                minMB = 1000000000
                maxMB = -1000000000
                avgMB = 0
                summeTW = 0
                nTW = 0
                minTW = 1000000000
                maxTW = -1000000000
                avgTW = 0
                ÜberMax = 0
                ÜberTW = 0
                Wert = "0"
                GenauigkeitsString = "#"

                ' Header cells of this column: row 0 its running number, rows 1 to 3 category,
                ' parameter name and unit.
                Grid1.Cells(I, 0).Value = I
                Grid1.Cells(I, 1).Value = VorlageName2
                Grid1.Cells(I, 2).Value = Parameter1Zw
                Grid1.Cells(I, 3).Value = WetterEinheit
                ' z-Hintergrundfarbe umschalten
                If VorlageName3 <> VorlageName2 Then
                    ' FarbKat1 starts at 0 and toggles between 35 and 0 whenever the category
                    ' changes. Example: categories A, A, B after a different earlier one give 35,
                    ' 35, 0, so the name cells get KatFarbe1, KatFarbe1, KatFarbe2.
                    FarbKat1 = FarbKat1 + 35
                    If FarbKat1 = 70 Then
                        FarbKat1 = FarbKat1 - 70
                    End If

                End If
                If FarbKat1 = 35 Then
                    Grid1.Cells(I, 2).BackColorFixed = KatFarbe1
                    BCFarbArr(I, 2) = "BCBlau1"
                Else
                    Grid1.Cells(I, 2).BackColorFixed = KatFarbe2
                    BCFarbArr(I, 2) = "BCBlau2"
                End If


                ' Parametername zur object Zuweisung durchsuchen
                For bs = 0 To objArry.Count - 1
                    ' objektDBNr
                    DBV = CStr(objArry(bs))
                    ' Only the first match matters, so the loop leaves at once.
                    If DBV = DSRDB Then
                        Grid1.Cells(I, 3).CellBorderList.Add(New dalneVia.GridCellBorder(dalneVia.eCellBorderSide.Right, Color.Black, 4, dalneVia.eDashStyle.Dash))
                        DBV = ""
                        Exit For
                    End If

                Next
                ' DBNr vergleichen von Reporttyp A
                For Nr = 0 To objErkenn.Count - 1
                    ' objektDBNr
                    DBErkenn = CStr(objErkenn(Nr))
                    ' While filter highlighting is on, a flagged column marks its number cell, and
                    ' the corner cell shows the search text.
                    If DBErkenn = DSRDB And FDFilterMark = True Then
                        Grid1.Cells(0, 0).BackColorFixed = Color.LimeGreen
                        Grid1.Cells(0, 0).Value = "Filter = " & tbMBPARSuchen.Text
                        Grid1.Cells(I, 0).BackColorFixed = Color.LimeGreen
                        DBErkenn = ""
                        Exit For
                    End If
                Next
                ' End Reporttyp

                If eFormel <> "" Then
                    ' Formula columns get FormelFarbe as background across the whole column and
                    ' centred text.
                    Grid1.Cols(I).BackColorCell = FormelFarbe
                    Grid1.Cols(I).StringAlignHorz = dalneVia.eContentAlign.Center
                End If

                col = 4
                ' TWNr takes precedence over TWMax for the left border: a gray line of width 2
                ' noted as VLinks2, else a black line of width 1 noted as VLinks1. A column that
                ' only has a formula passes the outer test but gets no border.
                If TWNr = "1" Or TWMax = "1" Or eFormel <> "" Then
                    If TWNr = "1" Then
                        Grid1.Cols(I).CellBorderList.Add(New dalneVia.GridCellBorder(dalneVia.eCellBorderSide.Left, Color.Gray, 2, dalneVia.eDashStyle.Solid))
                        VLineArr(I) = "VLinks2"
                    ElseIf TWMax = "1" Then
                        Grid1.Cols(I).CellBorderList.Add(New dalneVia.GridCellBorder(dalneVia.eCellBorderSide.Left, Color.Black, 1, dalneVia.eDashStyle.Solid))
                        VLineArr(I) = "VLinks1"
                    End If
                End If

                ' A column without a catalog table stops the whole load here; the columns after it
                ' stay empty while the labels already written remain.
                If Katalog = "" Then
                    rsFDAdo.Close()
                    rsFDAdo = Nothing
                    rsBtAdo.Close()
                    rsBtAdo = Nothing
                    Exit Sub
                End If

                ' The day rows were completed in the first pass, so the loop below takes the
                ' records strictly in order, one per grid row from 4 to MonatTage + 3.
                rsDatenAdo = dbOpenRs(Cn, "SELECT * FROM " & Katalog & " WHERE Datumwert >= '" & DatVon & "' and Datumwert <= '" & DatBis & "'  ORDER BY Datumwert", ADODB.CursorTypeEnum.adOpenDynamic, ADODB.LockTypeEnum.adLockOptimistic, ADODB.CursorLocationEnum.adUseClient)

                col = 4
                Do Until col > MonatTage + 3
                    ' The column's own field, named by its DBNr, is read from the current day's
                    ' record.
                    Wert = CStr(rsDatenAdo.Fields.Item(DSRDB).Value & "")
                    If Wert = Nothing Then
                        Wert = ""
                    End If
                    If Sprache = "e" Then
                        Wert = Replace(Wert, ",", ".")
                    End If

                    ' GenauigkeitsString changes only for a numeric value with 0 to 4 decimal places. For
                    ' 5 or more it keeps its last format, or "#" if none was set for this
                    ' parameter. Example: eKommaStellen "2" turns 3.14159 into "3.14". The sums in
                    ' rows 35 to 44 reuse the last format set.
                    If IsNumeric(Wert) = True And CDbl(eKommaStellen) = 0 Then
                        GenauigkeitsString = "0"
                    ElseIf IsNumeric(Wert) = True And CDbl(eKommaStellen) = 1 Then
                        GenauigkeitsString = "0.0"
                    ElseIf IsNumeric(Wert) = True And CDbl(eKommaStellen) = 2 Then
                        GenauigkeitsString = "0.00"
                    ElseIf IsNumeric(Wert) = True And CDbl(eKommaStellen) = 3 Then
                        GenauigkeitsString = "0.000"
                    ElseIf IsNumeric(Wert) = True And CDbl(eKommaStellen) = 4 Then
                        GenauigkeitsString = "0.0000"
                    End If
                    ' Numeric values are rounded for display and stored back in Wert, so the
                    ' statistics below use the rounded figure, not the stored one.
                    If IsNumeric(Wert) = True Then
                        Wert = Format(CDbl(Wert), GenauigkeitsString)
                    End If

                    Grid1.Cells(I, col).Value = Wert

                    ' Only type "0" columns feed the sums, extremes, averages and limit checks;
                    ' type "2" only counts entries for the Methylenblau parameter, and any other
                    ' type is shown without statistics, leaving its summary rows blank.
                    If eTyp = "0" Then
                        ' Mittelwert
                        If IsNumeric(Wert) = True Then
                            summeMB = summeMB + CDbl(Wert)
                            nMB = nMB + 1
                        End If

                        ' Min-Max Wert
                        If IsNumeric(Wert) = True Then
                            If CDbl(Wert) < minMB Then
                                minMB = CDbl(Wert)
                            End If
                        End If
                        If IsNumeric(Wert) = True Then
                            If CDbl(Wert) > maxMB Then
                                maxMB = CDbl(Wert)
                            End If
                        End If

                        ' The average is updated on every numeric day. A sum of zero gives 0,
                        ' which row 37 shows as blank. Example: 2, 4, blank, 6 gives 12 / 3 =
                        ' 4. Blank and non-numeric days are not counted.
                        If nMB <> 0 Then
                            avgMB = summeMB / nMB
                        End If

                        ' Eingabemarkierung
                        If IsNumeric(Markierung) = True And IsNumeric(Wert) = True And ck9 = "1" Then

                            ' A value above the maximum limit is counted and turned red only while
                            ' ck9 is "1" and the limit is numeric; a breach in any column also
                            ' marks the row 39 label red on gold.
                            If CDbl(Markierung) < CDbl(Wert) Then
                                ÜberMax = ÜberMax + 1
                                Grid1.Cells(I, col).ForeColorCell = System.Drawing.Color.Red
                                FCFarbArr(I, col) = "FCRed"
                                Grid1.Cells(0, 39).ForeColorFixed = System.Drawing.Color.Red
                                Grid1.Cells(0, 39).BackColorFixed = System.Drawing.Color.Gold
                            End If
                        End If

                        ' Eingabemarkierung
                        If IsNumeric(Markierung2) = True And IsNumeric(Wert) = True And ck9 = "1" Then

                            ' Values below the minimum limit count into the same ÜberMax as those
                            ' above the maximum. Example: limits 1 and 5 with days 6 and 0.5 give
                            ' ÜberMax 2, and row 39 then names only the maximum: "n /2>5".
                            If CDbl(Markierung2) > CDbl(Wert) Then
                                ÜberMax = ÜberMax + 1
                                Grid1.Cells(I, col).ForeColorCell = System.Drawing.Color.Red
                                FCFarbArr(I, col) = "FCRed"
                                Grid1.Cells(0, 39).ForeColorFixed = System.Drawing.Color.Red
                                Grid1.Cells(0, 39).BackColorFixed = System.Drawing.Color.Gold
                            End If
                        End If


                        ' Tagesmittelwerte
                        If Werte(col - 4) = "1" Or Werte(col - 4) = "2" Then
                            If Ueberm = "1" And Wert <> "" Then
                                Grid1.Cells(I, col).BackColorCell = TWFarbe
                                BCFarbArr(I, col) = "BCGelb"
                            End If

                            If IsNumeric(Wert) = True Then
                                summeTW = summeTW + CDbl(Wert)
                                nTW = nTW + 1
                            End If
                            ' Tagesmittelwert min max wert
                            If IsNumeric(Wert) = True Then
                                If CDbl(Wert) < minTW Then
                                    minTW = CDbl(Wert)
                                End If
                            End If
                            If IsNumeric(Wert) = True Then
                                If CDbl(Wert) > maxTW Then
                                    maxTW = CDbl(Wert)
                                End If
                            End If

                            If nTW <> 0 Then
                                avgTW = summeTW / nTW
                            End If

                            ' Flagged days are checked against eGrenzwertMaxTW alone and counted
                            ' in ÜberTW, which marks the row 44 label on a breach.
                            If IsNumeric(Markierung1) = True And IsNumeric(Wert) = True And ck9 = "1" Then
                                If CDbl(Markierung1) < CDbl(Wert) Then

                                    ÜberTW = ÜberTW + 1
                                    Grid1.Cells(I, col).ForeColorCell = System.Drawing.Color.Red
                                    FCFarbArr(I, col) = "FCRed"
                                    Grid1.Cells(0, 44).ForeColorFixed = System.Drawing.Color.Red
                                    Grid1.Cells(0, 44).BackColorFixed = System.Drawing.Color.Gold
                                End If
                            End If
                        End If

                    ElseIf eTyp = "2" And Parameter1Zw = MethylenblauParameter Then
                        ' For the Methylenblau parameter of type 2, every numeric entry counts in
                        ' ÜberMax and every non-blank entry in nMB, and nothing is summed.
                        ' Example: 3 filled days, 2 of them numeric, give row 39 "3 /2>" followed
                        ' by the maximum limit.
                        If IsNumeric(Wert) = True Then
                            ÜberMax = ÜberMax + 1
                        End If
                        If Wert <> "" Then
                            nMB = nMB + 1
                        End If
                    End If

                    ' Record and grid row advance together, which is what keeps each day on its
                    ' own row.
                    rsDatenAdo.MoveNext()
                    col = col + 1
                Loop
                rsDatenAdo.Close()
                rsDatenAdo = Nothing
                ' Zuschreiben der Summen
                ' Summe
                If summeMB = 0 Or TWSum <> "1" Then
                    ' The sum row shows only when ck4 is "1"; a sum of exactly zero is printed as
                    ' blank.
                    Grid1.Cells(I, 35).Value = ""
                Else
                    Grid1.Cells(I, 35).Value = Format(summeMB, GenauigkeitsString)
                End If

                ' Min-Wert
                If minMB = 1000000000 Then
                    Grid1.Cells(I, 36).Value = ""
                Else
                    Grid1.Cells(I, 36).Value = Format(minMB, GenauigkeitsString)
                End If

                ' Mittelwert
                If DSRWetter <> Parameter1Zw Then
                    ' The weather-key column gets no average written at all; its cell is left as
                    ' it is rather than cleared.
                    If avgMB = 0 Then
                        Grid1.Cells(I, 37).Value = ""
                    Else
                        Grid1.Cells(I, 37).Value = Format(avgMB, GenauigkeitsString)
                    End If
                End If

                ' Max-Wert
                If maxMB = -1000000000 Then
                    Grid1.Cells(I, 38).Value = ""
                Else
                    Grid1.Cells(I, 38).Value = Format(maxMB, GenauigkeitsString)
                End If

                ' Row 39 shows the count of counted days, or count, breaches and maximum limit
                ' once a breach occurred. Example: 20 days, 3 breaches and limit 50 give "20
                ' /3>50".
                If ÜberMax = 0 Then
                    If nMB = 0 Then
                        Grid1.Cells(I, 39).Value = ""
                    Else
                        Grid1.Cells(I, 39).Value = nMB
                    End If
                Else
                    If nMB = 0 Then
                        Grid1.Cells(I, 39).Value = ""
                    Else
                        Grid1.Cells(I, 39).Value = nMB & " /" & ÜberMax & ">" & Markierung
                    End If
                End If


                ' Tagesmittelwert
                If TWAvg <> "1" Then
                    ' Summe
                    If summeTW = 0 Or TWSum <> "1" Then
                        ' Rows 40 to 44 are written only while ck12 is not "1", otherwise left
                        ' untouched; they follow the rules of rows 35 to 39, using the TW counters
                        ' and eGrenzwertMaxTW.
                        Grid1.Cells(I, 40).Value = ""
                    Else
                        Grid1.Cells(I, 40).Value = Format(summeTW, GenauigkeitsString)
                    End If

                    ' Min-Wert
                    If minTW = 1000000000 Then
                        Grid1.Cells(I, 41).Value = ""
                    Else
                        Grid1.Cells(I, 41).Value = Format(minTW, GenauigkeitsString)
                    End If

                    ' Mittelwert
                    If DSRWetter <> Parameter1Zw Then
                        If avgTW = 0 Then
                            Grid1.Cells(I, 42).Value = ""
                        Else
                            Grid1.Cells(I, 42).Value = Format(avgTW, GenauigkeitsString)
                        End If
                    End If

                    ' Max-Wert
                    If maxTW = -1000000000 Then
                        Grid1.Cells(I, 43).Value = ""
                    Else
                        Grid1.Cells(I, 43).Value = Format(maxTW, GenauigkeitsString)
                    End If

                    If ÜberTW = 0 Then
                        If nTW = 0 Then
                            Grid1.Cells(I, 44).Value = ""
                        Else
                            Grid1.Cells(I, 44).Value = nTW
                        End If
                    Else
                        If nTW = 0 Then
                            Grid1.Cells(I, 44).Value = ""
                        Else
                            Grid1.Cells(I, 44).Value = nTW & " /" & ÜberTW & ">" & Markierung1
                        End If

                    End If
                End If

                ' The report total adds both counters of each column, including the Methylenblau
                ' entries counted in ÜberMax.
                If ÜberMax > 0 Or ÜberTW > 0 Then
                    ÜberschreitungGesamt = ÜberschreitungGesamt + ÜberMax + ÜberTW

                End If
                ' Bemerkungen
                If OZW = "Bemerkungen" Or VorlageName2 = "Bemerkungen" Then
                    ' Remark columns are sized to their content once, frozen, then widened by 30;
                    ' a width from MBSpaltenBr, applied next, overrides this.
                    Grid1.Cols(I).AutoWidth = dalneVia.eWidthType.AutoWidth
                    Grid1.Cols(I).StringAlignHorz = dalneVia.eContentAlign.Near
                    Grid1.Cols(I).AutoWidth = dalneVia.eWidthType.None
                    Grid1.Cols(I).Width = Grid1.Cols(I).Width + 30
                End If

                If DSMBSpalte <> "" Then
                    ' DSMBSpalte must hold a whole number; it replaces whatever width the column
                    ' had so far.
                    Grid1.Cols(I).Width = CInt(DSMBSpalte)
                End If
                I = I + 1

            End If
            rsFDAdo.MoveNext()

        Loop
        rsFDAdo.Close()
        rsFDAdo = Nothing

        rsBtAdo.Close()
        rsBtAdo = Nothing

        '*************** Ende DB Report *************************************

        ' Überschreitung eingeben
        If ÜberschreitungGesamt > 0 Then
            ' The label text is German only and uses the singular for exactly one breach.
            lbUberschreitungen.Visible = True
            If ÜberschreitungGesamt = 1 Then
                lbUberschreitungen.Text = ÜberschreitungGesamt & " Überschreitung im Bericht"
            Else
                lbUberschreitungen.Text = ÜberschreitungGesamt & " Überschreitungen im Bericht"
            End If
        Else
            lbUberschreitungen.Visible = False
        End If

        ÜberschreitungGesamt = 0

        'Leerzeile / Summenzeile

        Grid1.Rows(35).CellBorderList.Add(New dalneVia.GridCellBorder(dalneVia.eCellBorderSide.Right, Color.Black, 1, dalneVia.eDashStyle.Solid))
        ' The header rows get their final fonts in the size frmMain.SchriftGr, replacing the fixed
        ' sizes set earlier; row 1 merges its cells.
        Grid1.Rows(0).AutoHeight = dalneVia.eHeightType.AutoHeight
        Grid1.Rows(1).Height = 30
        Grid1.Rows(1).CellMerge = True
        Grid1.Rows(2).AutoHeight = dalneVia.eHeightType.AutoHeight
        Grid1.Rows(1).Font = New Font("Microsoft Sans Serif", frmMain.SchriftGr, FontStyle.Bold)
        Grid1.Rows(2).Font = New Font("Microsoft Sans Serif", frmMain.SchriftGr, FontStyle.Regular)
        Grid1.Rows(3).Font = New Font("Microsoft Sans Serif", frmMain.SchriftGr, FontStyle.Regular)
        Grid1.Rows(2).StringAlignHorz = dalneVia.eContentAlign.Far

        Grid1.Rows(3).Height = 24

        ' Despite its name, col runs over rows 4 to 44 here, the day and summary rows. Heights
        ' follow SchriftGr: 8 gives 18, 10 gives 20, 11 gives 21, and any other size 19.
        For col = 4 To 44
            If frmMain.SchriftGr = 8 Then
                Grid1.Rows(col).Height = 18
            ElseIf frmMain.SchriftGr = 10 Then
                Grid1.Rows(col).Height = 20
            ElseIf frmMain.SchriftGr = 11 Then
                Grid1.Rows(col).Height = 21
            Else
                Grid1.Rows(col).Height = 19
            End If
            Grid1.Rows(col).Font = New Font("Microsoft Sans Serif", frmMain.SchriftGr, FontStyle.Regular)
        Next

        ' Column 0 is measured to its content once, frozen, then widened by 10.
        Grid1.Cols(0).AutoWidth = dalneVia.eWidthType.AutoWidth
        Grid1.Cols(0).AutoWidth = dalneVia.eWidthType.None
        Grid1.Cols(0).Width = Grid1.Cols(0).Width + 10
        Grid1.Cols(0).StringAlignHorz = dalneVia.eContentAlign.Near

    End Sub

End Class
