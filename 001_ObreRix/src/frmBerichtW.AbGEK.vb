' Builds a yearly table of daily wastewater flow and weather key on the grid GridAbGEK and derives
' a yearly dirty-water volume from it, in one of two layouts chosen by the radio buttons
' rbAbGEKTyp1 and rbAbGEKTyp2. Both layouts look up in tblBt which data table and which field hold
' the weather key and which hold the daily flow. For each month they query those tables over the
' month's day-serial range and place each value by its day offset. They then sum the flow of every
' day whose key is 1 or 2 and scale that day average up to the whole month. The yearly figure is
' the sum of the monthly volumes, and months without a volume are filled with the average of the
' other months before summing. Every result is written straight into grid cells; nothing is
' returned.
Imports System.Runtime.InteropServices
Imports System.Drawing.Printing
Imports ADODB
Imports dalneVia
Partial Public Class frmBerichtW
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Takes no arguments and returns nothing. It works only on form controls, the language flag
    ''' Sprache, the connection Cn and the recordset variables rsBtAdo, rsDatenAdo and rsKAAdo,
    ''' which it opens as it goes. If neither radio button is checked, the method does nothing.
    ''' </summary>
    Public Sub AbGEK()

        Dim Wert1, Wert4, WertZa1, WertZa2 As Double
        Dim Wert2, Wert3 As String
        Dim DTunten, i, k, DU1, Zeile, DU3, DU4, TW, Jahr As Integer
        Dim Wert5, Monatsmenge, SJSM As Long
        Dim TagesS As String
        Dim DateTimeC, DateTimeE As DateTime
        ' col holds the weather key and col1 the flow of one month, each as text, indexed by day
        ' offset 0 to 30. The 33 slots leave room for the largest offset of a 31-day month; a slot
        ' left empty stays Nothing and compares equal to "" in the tests below.
        Dim col(32) As String
        Dim col1(32) As String
        Dim Para, Dbn, kat, Para1, Dbn1, kat1 As String
        Dim MoTage, xTW, xMoTage, xMJ As Integer
        Dim TWTage As Integer


        ' Layout 1 puts the weather key in the first (odd) column of each month pair and the flow
        ' in the second (even) column. It adds labelled result rows 33 to 41, in which each label
        ' row is followed by a value row.
        If rbAbGEKTyp1.Checked = True Then
            '        Bearbeitung für Abwasserbehandlungsanlage für kommunales Abwasser
            Label55.Text = "Anlage zur Abgabeerklärung " & udDTPWeitere.Value
            Label59.Visible = True

            lbKlaranlage.Visible = False : lbAusbaugr.Visible = False : lbBetreiber.Visible = False

            GridAbGEK.Visible = True
            ' As this method uses it, Cells takes the column first and the row second. Columns 1
            ' to 24 are the twelve month pairs, rows 2 to 32 are the days 1 to 31, and the rows
            ' after them hold results.
            GridAbGEK.AddCols(25)
            GridAbGEK.AddRows(42)
            GridAbGEK.Rows(0).Fixed = True
            GridAbGEK.Rows(1).Fixed = True
            ' The two header rows and the day-number column are fixed, so they stay as headings
            ' while the body is filled.
            GridAbGEK.Cols(0).Fixed = True

            GridAbGEK.Show()
            GridAbGEK.Rows(0).Font = New Font("Microsoft Sans Serif", 9, FontStyle.Bold)
            GridAbGEK.Rows(0).BackColorFixed = System.Drawing.Color.Gray
            GridAbGEK.Rows(0).ForeColorFixed = System.Drawing.Color.White

            GridAbGEK.Rows(1).Font = New Font("Microsoft Sans Serif", 9, FontStyle.Bold)
            GridAbGEK.Rows(1).BackColorFixed = System.Drawing.Color.Gray
            GridAbGEK.Rows(1).ForeColorFixed = System.Drawing.Color.White

            GridAbGEK.Cols(0).StringAlignHorz = eContentAlign.Near
            GridAbGEK.Cols(0).Font = New Font("Microsoft Sans Serif", 9, FontStyle.Regular)
            GridAbGEK.Cols(0).BackColorFixed = System.Drawing.Color.Gray
            GridAbGEK.Cols(0).ForeColorFixed = System.Drawing.Color.White


            ' Read in cells
            GridAbGEK.Cells(0, 0).Value = "Monat"
            ' Each month name is written into both columns of its pair, and row 0 is set to merge
            ' cells.
            GridAbGEK.Cells(1, 0).Value = "Jan"
            GridAbGEK.Cells(2, 0).Value = "Jan"
            GridAbGEK.Cells(3, 0).Value = "Feb"
            GridAbGEK.Cells(4, 0).Value = "Feb"
            GridAbGEK.Cells(5, 0).Value = "Mrz"
            GridAbGEK.Cells(6, 0).Value = "Mrz"
            GridAbGEK.Cells(7, 0).Value = "Apr"
            GridAbGEK.Cells(8, 0).Value = "Apr"
            GridAbGEK.Cells(9, 0).Value = "Mai"
            GridAbGEK.Cells(10, 0).Value = "Mai"
            GridAbGEK.Cells(11, 0).Value = "Jun"
            GridAbGEK.Cells(12, 0).Value = "Jun"
            GridAbGEK.Cells(13, 0).Value = "Jul"
            GridAbGEK.Cells(14, 0).Value = "Jul"
            GridAbGEK.Cells(15, 0).Value = "Aug"
            GridAbGEK.Cells(16, 0).Value = "Aug"
            GridAbGEK.Cells(17, 0).Value = "Sep"
            GridAbGEK.Cells(18, 0).Value = "Sep"
            GridAbGEK.Cells(19, 0).Value = "Okt"
            GridAbGEK.Cells(20, 0).Value = "Okt"
            GridAbGEK.Cells(21, 0).Value = "Nov"
            GridAbGEK.Cells(22, 0).Value = "Nov"
            GridAbGEK.Cells(23, 0).Value = "Dez"
            GridAbGEK.Cells(24, 0).Value = "Dez"
            GridAbGEK.Rows(0).CellMerge = True
            GridAbGEK.Rows(0).CellBorderList.Add(New dalneVia.GridCellBorder(eCellBorderSide.Bottom, Color.Black, 1))
            GridAbGEK.Cells(0, 1).Value = "Tag"
            ' Row 1 marks the two columns of each pair as A and B. A right border after every even
            ' column separates one month from the next.
            GridAbGEK.Cells(1, 1).Value = "A"
            GridAbGEK.Cells(2, 1).Value = "B"
            GridAbGEK.Cols(2).CellBorderList.Add(New dalneVia.GridCellBorder(eCellBorderSide.Right, Color.Black, 1))
            GridAbGEK.Cells(3, 1).Value = "A"
            GridAbGEK.Cells(4, 1).Value = "B"
            GridAbGEK.Cols(4).CellBorderList.Add(New dalneVia.GridCellBorder(eCellBorderSide.Right, Color.Black, 1))
            GridAbGEK.Cells(5, 1).Value = "A"
            GridAbGEK.Cells(6, 1).Value = "B"
            GridAbGEK.Cols(6).CellBorderList.Add(New dalneVia.GridCellBorder(eCellBorderSide.Right, Color.Black, 1))
            GridAbGEK.Cells(7, 1).Value = "A"
            GridAbGEK.Cells(8, 1).Value = "B"
            GridAbGEK.Cols(8).CellBorderList.Add(New dalneVia.GridCellBorder(eCellBorderSide.Right, Color.Black, 1))
            GridAbGEK.Cells(9, 1).Value = "A"
            GridAbGEK.Cells(10, 1).Value = "B"
            GridAbGEK.Cols(10).CellBorderList.Add(New dalneVia.GridCellBorder(eCellBorderSide.Right, Color.Black, 1))
            GridAbGEK.Cells(11, 1).Value = "A"
            GridAbGEK.Cells(12, 1).Value = "B"
            GridAbGEK.Cols(12).CellBorderList.Add(New dalneVia.GridCellBorder(eCellBorderSide.Right, Color.Black, 1))
            GridAbGEK.Cells(13, 1).Value = "A"
            GridAbGEK.Cells(14, 1).Value = "B"
            GridAbGEK.Cols(14).CellBorderList.Add(New dalneVia.GridCellBorder(eCellBorderSide.Right, Color.Black, 1))
            GridAbGEK.Cells(15, 1).Value = "A"
            GridAbGEK.Cells(16, 1).Value = "B"
            GridAbGEK.Cols(16).CellBorderList.Add(New dalneVia.GridCellBorder(eCellBorderSide.Right, Color.Black, 1))
            GridAbGEK.Cells(17, 1).Value = "A"
            GridAbGEK.Cells(18, 1).Value = "B"
            GridAbGEK.Cols(18).CellBorderList.Add(New dalneVia.GridCellBorder(eCellBorderSide.Right, Color.Black, 1))
            GridAbGEK.Cells(19, 1).Value = "A"
            GridAbGEK.Cells(20, 1).Value = "B"
            GridAbGEK.Cols(20).CellBorderList.Add(New dalneVia.GridCellBorder(eCellBorderSide.Right, Color.Black, 1))
            GridAbGEK.Cells(21, 1).Value = "A"
            GridAbGEK.Cells(22, 1).Value = "B"
            GridAbGEK.Cols(22).CellBorderList.Add(New dalneVia.GridCellBorder(eCellBorderSide.Right, Color.Black, 1))
            GridAbGEK.Cells(23, 1).Value = "A"
            GridAbGEK.Cells(24, 1).Value = "B"

            ' Column 0 holds the day numbers (50 wide). The odd columns hold the one-digit weather
            ' key and are kept narrow (18). The even columns hold the flow values (60).
            For i = 0 To GridAbGEK.Cols.Count - 1
                GridAbGEK.Cols(i).StringAlignHorz = eContentAlign.Center
                If i = 0 Then
                    GridAbGEK.Cols(i).Width = 50
                ElseIf i = 1 Or i = 3 Or i = 5 Or i = 7 Or i = 9 Or i = 11 Or _
                    i = 13 Or i = 15 Or i = 17 Or i = 19 Or i = 21 Or i = 23 Then
                    GridAbGEK.Cols(i).Width = 18
                Else
                    GridAbGEK.Cols(i).Width = 60
                End If
            Next

            ' Every row from 2 on first gets the label Zeile - 1, so rows 2 to 32 read as days 1
            ' to 31. Rows 33 and later then overwrite that label with a heading or with blank
            ' text.
            For Zeile = 2 To GridAbGEK.Rows.Count - 1
                GridAbGEK.Cells(0, Zeile).Value = Zeile - 1
                GridAbGEK.Rows(Zeile).StringAlignHorz = eContentAlign.Far
                ' Row 33 is the label row for the count of dry-weather days. Its text is written
                ' into all 24 month columns of a merged row, and the counts themselves go into row
                ' 34.
                If Zeile = 33 Then
                    GridAbGEK.Cells(0, Zeile).Value = "Zeile 1"
                    For k = 1 To 24
                        GridAbGEK.Cells(k, Zeile).Value = "Zahl der Tage mit Wetter 1 oder 2"
                        GridAbGEK.Cells(k, Zeile).StringAlignHorz = eContentAlign.Near
                    Next
                    GridAbGEK.Rows(Zeile).CellBorderList.Add(New dalneVia.GridCellBorder(eCellBorderSide.Bottom, Color.Black, 1))
                    GridAbGEK.Rows(Zeile).CellMerge = True
                ElseIf Zeile = 34 Then
                    ' Rows 34, 36, 38 and 40 are value rows, so their day-number label is blanked.
                    ' The month values are written there later, in each month's even column.
                    GridAbGEK.Cells(0, Zeile).Value = ""
                ElseIf Zeile = 35 Then
                    GridAbGEK.Cells(0, Zeile).Value = "Zeile 2"
                    For k = 1 To 24
                        GridAbGEK.Cells(k, Zeile).Value = "Summe in m³ der Tage mit Wetter 1 oder 2"
                        GridAbGEK.Cells(k, Zeile).StringAlignHorz = eContentAlign.Near
                    Next
                    GridAbGEK.Rows(Zeile).CellBorderList.Add(New dalneVia.GridCellBorder(eCellBorderSide.Bottom, Color.Black, 1))
                    GridAbGEK.Rows(Zeile).CellMerge = True
                ElseIf Zeile = 36 Then
                    GridAbGEK.Cells(0, Zeile).Value = ""
                ElseIf Zeile = 37 Then
                    GridAbGEK.Cells(0, Zeile).Value = "Zeile 3"
                    For k = 1 To 24
                        GridAbGEK.Cells(k, Zeile).Value = "Zahl der Tage des Monats"
                        GridAbGEK.Cells(k, Zeile).StringAlignHorz = eContentAlign.Near
                    Next
                    GridAbGEK.Rows(Zeile).CellBorderList.Add(New dalneVia.GridCellBorder(eCellBorderSide.Bottom, Color.Black, 1))
                    GridAbGEK.Rows(Zeile).CellMerge = True
                ElseIf Zeile = 38 Then
                    GridAbGEK.Cells(0, Zeile).Value = ""
                ElseIf Zeile = 39 Then
                    GridAbGEK.Cells(0, Zeile).Value = "Zeile 4"
                    For k = 1 To 24
                        ' The formula in this label matches the calculation below. The sum of
                        ' dry-weather flow (row 36) is divided by the count of dry-weather days
                        ' (row 34) and multiplied by the days of the month (row 38), and the
                        ' result is shown in row 40.
                        GridAbGEK.Cells(k, Zeile).Value = "Monatsschmutzwassermenge in m³  (Zeile 2 : Zeile 1) x Zeile 3"
                        GridAbGEK.Cells(k, Zeile).StringAlignHorz = eContentAlign.Near
                    Next
                    GridAbGEK.Rows(Zeile).CellBorderList.Add(New dalneVia.GridCellBorder(eCellBorderSide.Bottom, Color.Black, 1))
                    GridAbGEK.Rows(Zeile).CellMerge = True
                ElseIf Zeile = 40 Then
                    GridAbGEK.Cells(0, Zeile).Value = ""
                ElseIf Zeile = 41 Then
                    GridAbGEK.Cells(0, Zeile).Value = ""
                    ' Row 41 keeps the heading Zeile 4 because it carries the yearly total, which
                    ' is the sum of the row-40 values. Its text is replaced once the total is
                    ' known.
                    GridAbGEK.Cells(0, Zeile).Value = "Zeile 4"
                    For k = 1 To 24
                        GridAbGEK.Cells(k, Zeile).Value = "Die Summe der Zeile 4 ist die Jahresschmutzwassermenge in m³  = "
                        GridAbGEK.Cells(k, Zeile).StringAlignHorz = eContentAlign.Near
                    Next
                    GridAbGEK.Rows(Zeile).CellBorderList.Add(New dalneVia.GridCellBorder(eCellBorderSide.Bottom, Color.Black, 1))
                    GridAbGEK.Rows(Zeile).Font = New Font("Microsoft Sans Serif", 10, FontStyle.Bold)
                    GridAbGEK.Rows(Zeile).CellMerge = True
                End If
            Next

            GridAbGEK.Rows(0).Height = 21
            GridAbGEK.Rows(1).Height = 21

            ' Day rows are drawn lower than the header and result rows so that all 31 days fit on
            ' screen together.
            For Zeile = 2 To 32
                GridAbGEK.Rows(Zeile).Height = 18
            Next

            For Zeile = 33 To GridAbGEK.Rows.Count - 1
                GridAbGEK.Rows(Zeile).Height = 21
            Next

            '        Parameter lesen
            Para = "" : kat = "" : Dbn = "" : Para1 = "" : kat1 = "" : Dbn1 = ""
            ' tblBt maps each named measurement (Parameterzuweisung) to the data table (KatID) and
            ' the field (DBNr) that hold its daily values. tblBt must contain at least one row,
            ' because MoveFirst is called on it directly.
            rsBtAdo = dbOpenRsTBL(Cn, "tblBt", ADODB.CursorTypeEnum.adOpenDynamic, ADODB.LockTypeEnum.adLockOptimistic, ADODB.CursorLocationEnum.adUseClient)
            ' ADO Find searches forward from the current record. Rewinding before each search lets
            ' the second lookup also scan from the top, instead of starting after the first match.
            rsBtAdo.MoveFirst()
            rsBtAdo.Find("Parameterzuweisung = 'Wetterschlüssel'")
            If Not rsBtAdo.EOF Then
                ' kat becomes the table name used in the FROM clause below, and Dbn becomes the
                ' field read from each row. If no row matches, both stay empty and the weather
                ' data is skipped.
                Para = rsBtAdo.Fields("Parameter").Value & ""
                kat = rsBtAdo.Fields("KatID").Value & ""
                Dbn = rsBtAdo.Fields("DBNr").Value & ""
            End If
            rsBtAdo.MoveFirst()
            rsBtAdo.Find("Parameterzuweisung = 'Tagesabwasserdurchfluss_m3/d' ")
            If Not rsBtAdo.EOF Then
                ' The same three values for the daily flow. An empty kat1 later skips the flow
                ' query for every month.
                Para1 = rsBtAdo.Fields("Parameter").Value & ""
                kat1 = rsBtAdo.Fields("KatID").Value & ""
                Dbn1 = rsBtAdo.Fields("DBNr").Value & ""

            End If
            rsBtAdo.Close()
            rsBtAdo = Nothing
            '            Summiere Monatsschmutzwassermengen
            WertZa2 = 0
            ' The control's value is converted to an Integer year, so it must hold a plain whole
            ' year, for example 2023. DateSerial uses it below.
            Jahr = udDTPWeitere.Value.ToString
            ' One pass per calendar month. Column pair 2*xMJ-1 and 2*xMJ receives the month's
            ' data, so January uses columns 1 and 2 and December uses columns 23 and 24.
            For xMJ = 1 To 12
                xTW = 0 : xMoTage = 0 : Wert1 = 0 : WertZa1 = 0 : WertZa2 = 0
                ' Clearing both arrays each month stops values from leaking between months.
                ' Without it, day 31 of January would still sit in the slot that February leaves
                ' unfilled and would be shown and summed again.
                Array.Clear(col, 0, col.Length)
                Array.Clear(col1, 0, col1.Length)
                DU1 = xMJ
                ' The first day of the month is built from year, month and day, so the culture
                ' does not affect it.
                DateTimeC = DateSerial(Jahr, DU1, 1)
                ' Day 0 of the following month is the last day of this month. For December, month
                ' 13 rolls into January of the next year, and day 0 of that gives 31 December.
                DateTimeE = DateSerial(Jahr, DU1 + 1, 0)
                MoTage = DaysInMonth(DateTimeC)
                ' The OLE Automation serial of midnight is a whole number of days, so the Integer
                ' conversion is exact. For January 2023, DU3 is 44927 and DU4 is 44957.
                DU3 = DateTimeC.ToOADate
                DU4 = DateTimeE.ToOADate
                '        Monate Summieren ( Schmutzwassermenge )
                If Not kat = "" Then
                    ' Datumwert must be stored as the same day serial, because rows are selected
                    ' between DU3 and DU4 and the serial later gives the array slot. Sorting by
                    ' Datumwert keeps the days in calendar order.
                    rsDatenAdo = dbOpenRs(Cn, "SELECT * FROM " & kat & " WHERE Datumwert >= '" & DU3 & "' and Datumwert <= '" & DU4 & "'  ORDER BY Datumwert",
                    ADODB.CursorTypeEnum.adOpenDynamic, ADODB.LockTypeEnum.adLockOptimistic, ADODB.CursorLocationEnum.adUseClient)

                    ' A month with no weather rows jumps to the end of the loop. This also skips
                    ' the flow query, the month's row values and the addition to SJSM.
                    If rsDatenAdo.EOF Then rsDatenAdo.Close() : GoTo nxtMonat
                    DTunten = 0 : TagesS = ""
                    rsDatenAdo.MoveFirst()
                    Do While Not rsDatenAdo.EOF
                        TagesS = ""
                        TagesS = rsDatenAdo.Fields(Dbn).Value & ""
                        ' For Sprache "e" every comma in the text becomes a dot before the value
                        ' is stored.
                        If Sprache = "e" Then TagesS = Replace(TagesS, ",", ".")
                        ' Wetterschlüssel zählen bei 1oder 2
                        If TagesS = "1" Or TagesS = "2" Then
                            xTW = xTW + 1
                        End If
                        ' Values are placed by the day in Datumwert, so a day missing from the
                        ' table leaves its row and the weather and flow arrays line up.
                        col(CInt(rsDatenAdo.Fields("Datumwert").Value) - DU3) = TagesS
                        rsDatenAdo.MoveNext()
                        DTunten = DTunten + 1
                    Loop
                    rsDatenAdo.Close()
                    rsDatenAdo = Nothing
                End If
                ' The flow series is read the same way from table kat1 and field Dbn1. This runs
                ' even when kat is empty, in which case every day lacks a weather key and counts
                ' as no dry-weather day.
                If Not kat1 = "" Then
                    rsDatenAdo = dbOpenRs(Cn, "SELECT * FROM " & kat1 & " WHERE Datumwert >= '" & DU3 & "' and Datumwert <= '" & DU4 & "'  ORDER BY Datumwert",
                    ADODB.CursorTypeEnum.adOpenDynamic, ADODB.LockTypeEnum.adLockOptimistic, ADODB.CursorLocationEnum.adUseClient)
                    ' A month with weather data but no flow rows is skipped as a whole. Its row-40
                    ' cell stays empty, and the averaging step after the loop fills it.
                    If rsDatenAdo.EOF Then rsDatenAdo.Close() : GoTo nxtMonat
                    DTunten = 0 : TagesS = ""
                    rsDatenAdo.MoveFirst()
                    Do While Not rsDatenAdo.EOF
                        TagesS = ""
                        TagesS = rsDatenAdo.Fields(Dbn1).Value & ""
                        If Sprache = "e" Then TagesS = Replace(TagesS, ",", ".")
                        ' Using the same offset rule as col keeps day k's flow in col1(k) next to
                        ' its weather key in col(k), even when one table lacks some days.
                        col1(CInt(rsDatenAdo.Fields("Datumwert").Value) - DU3) = TagesS
                        rsDatenAdo.MoveNext()
                        DTunten = DTunten + 1
                    Loop
                    rsDatenAdo.Close()
                    rsDatenAdo = Nothing
                End If

                '        Durchsummieren
                TW = 0
                ' All 31 slots are always walked. For shorter months the slots past the end stay
                ' empty after the clear, so their cells are written blank and they take no part in
                ' the sums.
                For k = 0 To 30
                    Wert2 = "" : Wert3 = ""
                    Wert2 = col(k) : Wert3 = col1(k)

                    ' Writes day k's weather key into the month's odd column, on row k+2.
                    If xMJ = 1 Then
                        GridAbGEK.Cells(1, k + 2).Value = Wert2
                    ElseIf xMJ = 2 Then
                        GridAbGEK.Cells(3, k + 2).Value = Wert2
                    ElseIf xMJ = 3 Then
                        GridAbGEK.Cells(5, k + 2).Value = Wert2
                    ElseIf xMJ = 4 Then
                        GridAbGEK.Cells(7, k + 2).Value = Wert2
                    ElseIf xMJ = 5 Then
                        GridAbGEK.Cells(9, k + 2).Value = Wert2
                    ElseIf xMJ = 6 Then
                        GridAbGEK.Cells(11, k + 2).Value = Wert2
                    ElseIf xMJ = 7 Then
                        GridAbGEK.Cells(13, k + 2).Value = Wert2
                    ElseIf xMJ = 8 Then
                        GridAbGEK.Cells(15, k + 2).Value = Wert2
                    ElseIf xMJ = 9 Then
                        GridAbGEK.Cells(17, k + 2).Value = Wert2
                    ElseIf xMJ = 10 Then
                        GridAbGEK.Cells(19, k + 2).Value = Wert2
                    ElseIf xMJ = 11 Then
                        GridAbGEK.Cells(21, k + 2).Value = Wert2
                    ElseIf xMJ = 12 Then
                        GridAbGEK.Cells(23, k + 2).Value = Wert2
                    End If

                    ' A day counts only when it has both a flow value and a key of 1 or 2; for
                    ' example, a day with key 1 but no flow is not counted. The count goes to row
                    ' 34 only when it rises, so a month with no such day leaves row 34 empty.
                    If Wert3 <> "" And (Wert2 = "1" Or Wert2 = "2") Then
                        TW = TW + 1
                        If xMJ = 1 Then
                            GridAbGEK.Cells(2, 34).Value = TW
                        ElseIf xMJ = 2 Then
                            GridAbGEK.Cells(4, 34).Value = TW
                        ElseIf xMJ = 3 Then
                            GridAbGEK.Cells(6, 34).Value = TW
                        ElseIf xMJ = 4 Then
                            GridAbGEK.Cells(8, 34).Value = TW
                        ElseIf xMJ = 5 Then
                            GridAbGEK.Cells(10, 34).Value = TW
                        ElseIf xMJ = 6 Then
                            GridAbGEK.Cells(12, 34).Value = TW
                        ElseIf xMJ = 7 Then
                            GridAbGEK.Cells(14, 34).Value = TW
                        ElseIf xMJ = 8 Then
                            GridAbGEK.Cells(16, 34).Value = TW
                        ElseIf xMJ = 9 Then
                            GridAbGEK.Cells(18, 34).Value = TW
                        ElseIf xMJ = 10 Then
                            GridAbGEK.Cells(20, 34).Value = TW
                        ElseIf xMJ = 11 Then
                            GridAbGEK.Cells(22, 34).Value = TW
                        ElseIf xMJ = 12 Then
                            GridAbGEK.Cells(24, 34).Value = TW
                        End If
                    End If

                    ' Writes the flow into the month's even column. An empty flow leaves the cell
                    ' as it was.
                    If Wert3 <> "" Then
                        If xMJ = 1 Then
                            GridAbGEK.Cells(2, k + 2).Value = Wert3
                        ElseIf xMJ = 2 Then
                            GridAbGEK.Cells(4, k + 2).Value = Wert3
                        ElseIf xMJ = 3 Then
                            GridAbGEK.Cells(6, k + 2).Value = Wert3
                        ElseIf xMJ = 4 Then
                            GridAbGEK.Cells(8, k + 2).Value = Wert3
                        ElseIf xMJ = 5 Then
                            GridAbGEK.Cells(10, k + 2).Value = Wert3
                        ElseIf xMJ = 6 Then
                            GridAbGEK.Cells(12, k + 2).Value = Wert3
                        ElseIf xMJ = 7 Then
                            GridAbGEK.Cells(14, k + 2).Value = Wert3
                        ElseIf xMJ = 8 Then
                            GridAbGEK.Cells(16, k + 2).Value = Wert3
                        ElseIf xMJ = 9 Then
                            GridAbGEK.Cells(18, k + 2).Value = Wert3
                        ElseIf xMJ = 10 Then
                            GridAbGEK.Cells(20, k + 2).Value = Wert3
                        ElseIf xMJ = 11 Then
                            GridAbGEK.Cells(22, k + 2).Value = Wert3
                        ElseIf xMJ = 12 Then
                            GridAbGEK.Cells(24, k + 2).Value = Wert3
                        End If
                    End If

                    If Wert3 <> "" And (Wert2 = "1" Or Wert2 = "2") Then
                        ' Wert3 is text and is converted to Double implicitly, which follows the
                        ' current culture's number format. Wert4 keeps growing across the days and
                        ' is reset only after the month ends.
                        Wert4 = Wert4 + Wert3
                        If xMJ = 1 Then
                            GridAbGEK.Cells(2, 36).Value = Wert4
                        ElseIf xMJ = 2 Then
                            GridAbGEK.Cells(4, 36).Value = Wert4
                        ElseIf xMJ = 3 Then
                            GridAbGEK.Cells(6, 36).Value = Wert4
                        ElseIf xMJ = 4 Then
                            GridAbGEK.Cells(8, 36).Value = Wert4
                        ElseIf xMJ = 5 Then
                            GridAbGEK.Cells(10, 36).Value = Wert4
                        ElseIf xMJ = 6 Then
                            GridAbGEK.Cells(12, 36).Value = Wert4
                        ElseIf xMJ = 7 Then
                            GridAbGEK.Cells(14, 36).Value = Wert4
                        ElseIf xMJ = 8 Then
                            GridAbGEK.Cells(16, 36).Value = Wert4
                        ElseIf xMJ = 9 Then
                            GridAbGEK.Cells(18, 36).Value = Wert4
                        ElseIf xMJ = 10 Then
                            GridAbGEK.Cells(20, 36).Value = Wert4
                        ElseIf xMJ = 11 Then
                            GridAbGEK.Cells(22, 36).Value = Wert4
                        ElseIf xMJ = 12 Then
                            GridAbGEK.Cells(24, 36).Value = Wert4
                        End If
                    End If

                    ' Writes the month's day count, MoTage, into row 38 of the month's even column
                    ' on every pass. The repeated writes all store the same value.
                    If xMJ = 1 Then
                        GridAbGEK.Cells(2, 38).Value = MoTage
                    ElseIf xMJ = 2 Then
                        GridAbGEK.Cells(4, 38).Value = MoTage
                    ElseIf xMJ = 3 Then
                        GridAbGEK.Cells(6, 38).Value = MoTage
                    ElseIf xMJ = 4 Then
                        GridAbGEK.Cells(8, 38).Value = MoTage
                    ElseIf xMJ = 5 Then
                        GridAbGEK.Cells(10, 38).Value = MoTage
                    ElseIf xMJ = 6 Then
                        GridAbGEK.Cells(12, 38).Value = MoTage
                    ElseIf xMJ = 7 Then
                        GridAbGEK.Cells(14, 38).Value = MoTage
                    ElseIf xMJ = 8 Then
                        GridAbGEK.Cells(16, 38).Value = MoTage
                    ElseIf xMJ = 9 Then
                        GridAbGEK.Cells(18, 38).Value = MoTage
                    ElseIf xMJ = 10 Then
                        GridAbGEK.Cells(20, 38).Value = MoTage
                    ElseIf xMJ = 11 Then
                        GridAbGEK.Cells(22, 38).Value = MoTage
                    ElseIf xMJ = 12 Then
                        GridAbGEK.Cells(24, 38).Value = MoTage
                    End If

                    ' The guard keeps the division away from TW = 0. When no dry-weather day
                    ' carries flow, row 40 stays empty for that month.
                    If MoTage > 0 And Wert4 > 0 And TW > 0 Then
                        ' The monthly volume is recomputed on every day pass, and its final value
                        ' comes from the last pass. Example: 1500.5 m³ over 10 dry days in a
                        ' 31-day month gives 150.05 × 31 = 4651.55, which is stored in the Long as
                        ' 4652.
                        Monatsmenge = Wert4 / TW * MoTage
                        If xMJ = 1 Then
                            GridAbGEK.Cells(2, 40).Value = Monatsmenge
                        ElseIf xMJ = 2 Then
                            GridAbGEK.Cells(4, 40).Value = Monatsmenge
                        ElseIf xMJ = 3 Then
                            GridAbGEK.Cells(6, 40).Value = Monatsmenge
                        ElseIf xMJ = 4 Then
                            GridAbGEK.Cells(8, 40).Value = Monatsmenge
                        ElseIf xMJ = 5 Then
                            GridAbGEK.Cells(10, 40).Value = Monatsmenge
                        ElseIf xMJ = 6 Then
                            GridAbGEK.Cells(12, 40).Value = Monatsmenge
                        ElseIf xMJ = 7 Then
                            GridAbGEK.Cells(14, 40).Value = Monatsmenge
                        ElseIf xMJ = 8 Then
                            GridAbGEK.Cells(16, 40).Value = Monatsmenge
                        ElseIf xMJ = 9 Then
                            GridAbGEK.Cells(18, 40).Value = Monatsmenge
                        ElseIf xMJ = 10 Then
                            GridAbGEK.Cells(20, 40).Value = Monatsmenge
                        ElseIf xMJ = 11 Then
                            GridAbGEK.Cells(22, 40).Value = Monatsmenge
                        ElseIf xMJ = 12 Then
                            GridAbGEK.Cells(24, 40).Value = Monatsmenge
                        End If
                    End If
                    Wert2 = "" : Wert3 = ""
                Next
                ' Adds this month's volume to the running yearly sum. Months left by the GoTo
                ' jumps never reach this line.
                SJSM = SJSM + Monatsmenge
                ' Resets the flow sum and the day count so the next month starts from zero.
                Wert4 = 0 : TW = 0
' Target of the jumps taken when a month has no weather rows or no flow rows.
nxtMonat:
            Next
            Dim tsum As String = ""
            Dim TageSummJSM, SummJSM As Long
            TageSummJSM = 0 : SummJSM = 0 : TWTage = 0
            ' Reads row 40 of each month's even column, k+1 = 2, 4, …, 24. It adds up the months
            ' that have a numeric volume and counts how many there are.
            For k = 1 To 24 Step 2
                tsum = GridAbGEK.Cells(k + 1, 40).Value & ""
                If IsNumeric(tsum) Then
                    TageSummJSM = TageSummJSM + CInt(tsum)
                    TWTage = TWTage + 1
                End If
            Next
            k = 0
            ' When all twelve months have a volume, SJSM already holds their sum and is shown
            ' unchanged in every column of row 41.
            If TWTage = 12 Then
                For k = 1 To 24
                    GridAbGEK.Cells(k, 41).Value = "Jahresschmutzwassermenge = " & Format(SJSM, "#,##") & " m³"
                    GridAbGEK.Cells(k, 41).StringAlignHorz = eContentAlign.Near
                Next
            Else
                ' Otherwise the total is rebuilt from the grid. Example: 10 months summing to
                ' 50000 m³ give an average of 5000. The two empty months each receive 5000, so the
                ' total becomes 60000.
                SJSM = 0
                k = 0
                ' Dividing only when at least one month has a volume avoids division by zero. With
                ' no month at all, SummJSM stays 0, so every month and the total show 0.
                If Not TageSummJSM = 0 And Not TWTage = 0 Then
                    ' The average is stored as a Long and so rounded to whole cubic metres before
                    ' it fills the gaps.
                    SummJSM = TageSummJSM / TWTage
                End If
                For k = 1 To 24 Step 2
                    tsum = GridAbGEK.Cells(k + 1, 40).Value & ""
                    If tsum = "" Then
                        ' Only empty cells are filled; months that already have a volume keep it.
                        GridAbGEK.Cells(k + 1, 40).Value = SummJSM
                    End If
                Next
                k = 0
                For k = 1 To 24 Step 2
                    tsum = GridAbGEK.Cells(k + 1, 40).Value & ""
                    If Not tsum = "" Then
                        ' The cell text is converted to a number implicitly. This sum over all
                        ' twelve cells replaces the SJSM collected in the month loop.
                        SJSM = SJSM + tsum
                    End If
                Next

                For k = 1 To 24
                    ' The total is formatted with thousands grouping and written into all 24 month
                    ' columns of row 41.
                    GridAbGEK.Cells(k, 41).Value = "Jahresschmutzwassermenge = " & Format(SJSM, "#,##") & " m³"
                    GridAbGEK.Cells(k, 41).StringAlignHorz = eContentAlign.Near
                Next
            End If
            ' Row 41 gets a bottom border, a bold font and cell merging after its text is in
            ' place.
            GridAbGEK.Rows(41).CellBorderList.Add(New dalneVia.GridCellBorder(eCellBorderSide.Bottom, Color.Black, 1))
            GridAbGEK.Rows(41).Font = New Font("Microsoft Sans Serif", 10, FontStyle.Bold)
            GridAbGEK.Rows(41).CellMerge = True

            SJSM = 0

        ElseIf rbAbGEKTyp2.Checked = True Then
            '        Bearbeitung für Abwasserbehandlungsanlage für gewerbliches Abwasser
            rsKAAdo = dbOpenRsTBL(Cn, "tblKA", ADODB.CursorTypeEnum.adOpenDynamic, ADODB.LockTypeEnum.adLockOptimistic, ADODB.CursorLocationEnum.adUseClient)
            Label59.Visible = False
            Label55.Text = "Ermittlung der Jahresschmutzwassermenge (JSM) - Berichtsjahr: " & udDTPWeitere.Value
            lbKlaranlage.Visible = True : lbAusbaugr.Visible = True : lbBetreiber.Visible = True

            ' Each label text is set only when Find stops on a matching record. Otherwise the
            ' label keeps whatever text it had before.
            If Not rsKAAdo.EOF Then rsKAAdo.MoveFirst()
            rsKAAdo.Find("Grunddaten = 'KläranlagenName' ")
            If Not rsKAAdo.EOF Then
                lbKlaranlage.Text = "Kläranlage: " & rsKAAdo.Fields("GdWerte").Value & ""
            End If

            If Not rsKAAdo.EOF Then rsKAAdo.MoveFirst()
            rsKAAdo.Find("Grunddaten = 'AusbauEW' ")
            If Not rsKAAdo.EOF Then
                ' Appends the unit text after the value read from GdWerte.
                lbAusbaugr.Text = "Ausbaugröße: " & rsKAAdo.Fields("GdWerte").Value & "" & " Einwohnerwerte"
            End If

            If Not rsKAAdo.EOF Then rsKAAdo.MoveFirst()
            rsKAAdo.Find("Grunddaten = 'Unternehmensträger' ")
            If Not rsKAAdo.EOF Then
                lbBetreiber.Text = "Betreiber: " & rsKAAdo.Fields("GdWerte").Value & ""
            End If

            ' This layout has 40 rows: days in rows 2 to 32, a legend in row 33, five calculation
            ' rows in 34 to 38 and the total in row 39.
            GridAbGEK.AddCols(25)
            GridAbGEK.AddRows(40)
            GridAbGEK.Rows(0).Fixed = True
            GridAbGEK.Rows(1).Fixed = True
            GridAbGEK.Cols(0).Fixed = True

            GridAbGEK.Show()

            GridAbGEK.Rows(0).Font = New Font("Microsoft Sans Serif", 9, FontStyle.Bold)
            GridAbGEK.Rows(0).BackColorFixed = System.Drawing.Color.Gray
            GridAbGEK.Rows(0).ForeColorFixed = System.Drawing.Color.White

            GridAbGEK.Rows(1).Font = New Font("Microsoft Sans Serif", 9, FontStyle.Bold)
            GridAbGEK.Rows(1).BackColorFixed = System.Drawing.Color.Gray
            GridAbGEK.Rows(1).ForeColorFixed = System.Drawing.Color.White

            GridAbGEK.Cols(0).StringAlignHorz = eContentAlign.Near
            GridAbGEK.Cols(0).Font = New Font("Microsoft Sans Serif", 9, FontStyle.Regular)
            GridAbGEK.Cols(0).BackColorFixed = System.Drawing.Color.Gray
            GridAbGEK.Cols(0).ForeColorFixed = System.Drawing.Color.White

            GridAbGEK.Cells(0, 0).Value = "Monat"
            GridAbGEK.Cells(1, 0).Value = "Jan"
            GridAbGEK.Cells(2, 0).Value = "Jan"
            GridAbGEK.Cells(3, 0).Value = "Feb"
            GridAbGEK.Cells(4, 0).Value = "Feb"
            GridAbGEK.Cells(5, 0).Value = "Mrz"
            GridAbGEK.Cells(6, 0).Value = "Mrz"
            GridAbGEK.Cells(7, 0).Value = "Apr"
            GridAbGEK.Cells(8, 0).Value = "Apr"
            GridAbGEK.Cells(9, 0).Value = "Mai"
            GridAbGEK.Cells(10, 0).Value = "Mai"
            GridAbGEK.Cells(11, 0).Value = "Jun"
            GridAbGEK.Cells(12, 0).Value = "Jun"
            GridAbGEK.Cells(13, 0).Value = "Jul"
            GridAbGEK.Cells(14, 0).Value = "Jul"
            GridAbGEK.Cells(15, 0).Value = "Aug"
            GridAbGEK.Cells(16, 0).Value = "Aug"
            GridAbGEK.Cells(17, 0).Value = "Sep"
            GridAbGEK.Cells(18, 0).Value = "Sep"
            GridAbGEK.Cells(19, 0).Value = "Okt"
            GridAbGEK.Cells(20, 0).Value = "Okt"
            GridAbGEK.Cells(21, 0).Value = "Nov"
            GridAbGEK.Cells(22, 0).Value = "Nov"
            GridAbGEK.Cells(23, 0).Value = "Dez"
            GridAbGEK.Cells(24, 0).Value = "Dez"
            GridAbGEK.Rows(0).CellMerge = True
            GridAbGEK.Rows(0).CellBorderList.Add(New dalneVia.GridCellBorder(eCellBorderSide.Bottom, Color.Black, 1))
            GridAbGEK.Cells(0, 1).Value = "Tag"
            GridAbGEK.Cells(1, 1).Value = "A"
            GridAbGEK.Cells(2, 1).Value = "B"
            GridAbGEK.Cols(2).CellBorderList.Add(New dalneVia.GridCellBorder(eCellBorderSide.Right, Color.Black, 1))
            GridAbGEK.Cells(3, 1).Value = "A"
            GridAbGEK.Cells(4, 1).Value = "B"
            GridAbGEK.Cols(4).CellBorderList.Add(New dalneVia.GridCellBorder(eCellBorderSide.Right, Color.Black, 1))
            GridAbGEK.Cells(5, 1).Value = "A"
            GridAbGEK.Cells(6, 1).Value = "B"
            GridAbGEK.Cols(6).CellBorderList.Add(New dalneVia.GridCellBorder(eCellBorderSide.Right, Color.Black, 1))
            GridAbGEK.Cells(7, 1).Value = "A"
            GridAbGEK.Cells(8, 1).Value = "B"
            GridAbGEK.Cols(8).CellBorderList.Add(New dalneVia.GridCellBorder(eCellBorderSide.Right, Color.Black, 1))
            GridAbGEK.Cells(9, 1).Value = "A"
            GridAbGEK.Cells(10, 1).Value = "B"
            GridAbGEK.Cols(10).CellBorderList.Add(New dalneVia.GridCellBorder(eCellBorderSide.Right, Color.Black, 1))
            GridAbGEK.Cells(11, 1).Value = "A"
            GridAbGEK.Cells(12, 1).Value = "B"
            GridAbGEK.Cols(12).CellBorderList.Add(New dalneVia.GridCellBorder(eCellBorderSide.Right, Color.Black, 1))
            GridAbGEK.Cells(13, 1).Value = "A"
            GridAbGEK.Cells(14, 1).Value = "B"
            GridAbGEK.Cols(14).CellBorderList.Add(New dalneVia.GridCellBorder(eCellBorderSide.Right, Color.Black, 1))
            GridAbGEK.Cells(15, 1).Value = "A"
            GridAbGEK.Cells(16, 1).Value = "B"
            GridAbGEK.Cols(16).CellBorderList.Add(New dalneVia.GridCellBorder(eCellBorderSide.Right, Color.Black, 1))
            GridAbGEK.Cells(17, 1).Value = "A"
            GridAbGEK.Cells(18, 1).Value = "B"
            GridAbGEK.Cols(18).CellBorderList.Add(New dalneVia.GridCellBorder(eCellBorderSide.Right, Color.Black, 1))
            GridAbGEK.Cells(19, 1).Value = "A"
            GridAbGEK.Cells(20, 1).Value = "B"
            GridAbGEK.Cols(20).CellBorderList.Add(New dalneVia.GridCellBorder(eCellBorderSide.Right, Color.Black, 1))
            GridAbGEK.Cells(21, 1).Value = "A"
            GridAbGEK.Cells(22, 1).Value = "B"
            GridAbGEK.Cols(22).CellBorderList.Add(New dalneVia.GridCellBorder(eCellBorderSide.Right, Color.Black, 1))
            GridAbGEK.Cells(23, 1).Value = "A"
            GridAbGEK.Cells(24, 1).Value = "B"

            ' These widths are the reverse of layout 1. The odd columns take the flow (60) and the
            ' even columns take the one-digit key (18), matching the legend in row 33 where A is
            ' flow and B is the weather key.
            For i = 0 To GridAbGEK.Cols.Count - 1
                GridAbGEK.Cols(i).StringAlignHorz = eContentAlign.Center
                If i = 0 Then
                    GridAbGEK.Cols(i).Width = 90
                ElseIf i = 1 Or i = 3 Or i = 5 Or i = 7 Or i = 9 Or i = 11 Or _
                    i = 13 Or i = 15 Or i = 17 Or i = 19 Or i = 21 Or i = 23 Then
                    GridAbGEK.Cols(i).Width = 60
                Else
                    GridAbGEK.Cols(i).Width = 18
                End If
            Next

            ' Row 33 is framed on both sides to set the legend apart from the day rows, and row 39
            ' is closed with a bottom border.
            GridAbGEK.Rows(33).CellBorderList.Add(New dalneVia.GridCellBorder(eCellBorderSide.Bottom, Color.Black, 1))
            GridAbGEK.Rows(33).CellBorderList.Add(New dalneVia.GridCellBorder(eCellBorderSide.Top, Color.Black, 1))

            GridAbGEK.Rows(39).CellBorderList.Add(New dalneVia.GridCellBorder(eCellBorderSide.Bottom, Color.Black, 1))

            For Zeile = 2 To GridAbGEK.Rows.Count - 1
                GridAbGEK.Cells(0, Zeile).Value = Zeile - 1
                GridAbGEK.Rows(Zeile).StringAlignHorz = eContentAlign.Far
                If Zeile = 33 Then
                    GridAbGEK.Cells(0, Zeile).Value = ""
                    For k = 1 To 24
                        ' The legend is repeated in all 24 month columns of a merged row. It also
                        ' lists what each weather key value means, of which only 1 and 2 count as
                        ' dry-weather days here.
                        GridAbGEK.Cells(k, Zeile).Value = "A = Tagesabflussmengen in m³        B = Wetterschlüssel: 1=trocken; 2=Frost; 3=Regen; 4=Gewitter; 5=Schneeschmelze; 6=Schnellfall; 7=Regennachlauf"
                        GridAbGEK.Cells(k, Zeile).StringAlignHorz = eContentAlign.Near
                    Next
                    GridAbGEK.Rows(Zeile).CellMerge = True
                ElseIf Zeile = 34 Then
                    ' The labels in rows 34 to 38 state the calculation chain: sum I, days II, day
                    ' average III = I/II, month days IV and month volume V = III×IV. The month
                    ' values go into the odd column beside them.
                    GridAbGEK.Cells(0, Zeile).Value = "I = Summe"
                ElseIf Zeile = 35 Then
                    GridAbGEK.Cells(0, Zeile).Value = "II = TW Tage"
                ElseIf Zeile = 36 Then
                    GridAbGEK.Cells(0, Zeile).Value = "III = I / II"
                ElseIf Zeile = 37 Then
                    GridAbGEK.Cells(0, Zeile).Value = "IV = Mo Tage"
                ElseIf Zeile = 38 Then
                    GridAbGEK.Cells(0, Zeile).Value = "V = III * IV"
                ElseIf Zeile = 39 Then
                    GridAbGEK.Cells(0, Zeile).Value = "JSM"
                End If
            Next

            GridAbGEK.Rows(0).Height = 21
            GridAbGEK.Rows(1).Height = 21

            ' All rows from 2 to 39 are first set to the small height, and rows 33 and 39 are then
            ' raised again for the legend and the total.
            For Zeile = 2 To 39
                GridAbGEK.Rows(Zeile).Height = 18
            Next

            GridAbGEK.Rows(33).Height = 21
            GridAbGEK.Rows(39).Height = 21

            ' Parameter Kopfdaten lesen 
            Para = "" : kat = "" : Dbn = "" : Para1 = "" : kat1 = "" : Dbn1 = ""
            ' The same tblBt lookup as in layout 1: table and field for the weather key, then for
            ' the daily flow, with a rewind before each Find.
            rsBtAdo = dbOpenRsTBL(Cn, "tblBt", ADODB.CursorTypeEnum.adOpenDynamic, ADODB.LockTypeEnum.adLockOptimistic, ADODB.CursorLocationEnum.adUseClient)
            rsBtAdo.MoveFirst()
            rsBtAdo.Find("Parameterzuweisung = 'Wetterschlüssel'")
            If Not rsBtAdo.EOF Then

                Para = rsBtAdo.Fields("Parameter").Value & ""
                kat = rsBtAdo.Fields("KatID").Value & ""
                Dbn = rsBtAdo.Fields("DBNr").Value & ""

            End If
            rsBtAdo.MoveFirst()
            rsBtAdo.Find("Parameterzuweisung = 'Tagesabwasserdurchfluss_m3/d' ")
            If Not rsBtAdo.EOF Then
                Para1 = rsBtAdo.Fields("Parameter").Value & ""
                kat1 = rsBtAdo.Fields("KatID").Value & ""
                Dbn1 = rsBtAdo.Fields("DBNr").Value & ""
            End If
            rsBtAdo.Close()
            rsBtAdo = Nothing
            WertZa2 = 0
            Jahr = udDTPWeitere.Value.ToString
            ' The month loop works as in layout 1: it clears the arrays, computes the serial
            ' range, reads both tables and skips to nxtMonat2 when either returns no rows. Only
            ' the target columns and rows differ.
            For xMJ = 1 To 12
                xTW = 0 : xMoTage = 0 : Wert1 = 0 : WertZa1 = 0 : WertZa2 = 0
                Array.Clear(col, 0, col.Length)
                Array.Clear(col1, 0, col1.Length)
                DU1 = xMJ
                DateTimeC = DateSerial(Jahr, DU1, 1)
                DateTimeE = DateSerial(Jahr, DU1 + 1, 0)
                MoTage = DaysInMonth(DateTimeC)
                DU3 = DateTimeC.ToOADate
                DU4 = DateTimeE.ToOADate
                '        Monate Summieren ( Schmutzwassermenge )

                If Not kat = "" Then
                    rsDatenAdo = dbOpenRs(Cn, "SELECT * FROM " & kat & " WHERE Datumwert >= '" & DU3 & "' and Datumwert <= '" & DU4 & "'  ORDER BY Datumwert",
                    ADODB.CursorTypeEnum.adOpenDynamic, ADODB.LockTypeEnum.adLockOptimistic, ADODB.CursorLocationEnum.adUseClient)
                    If rsDatenAdo.EOF Then rsDatenAdo.Close() : GoTo nxtMonat2
                    DTunten = 0 : TagesS = ""
                    rsDatenAdo.MoveFirst()

                    Do While Not rsDatenAdo.EOF
                        TagesS = ""
                        TagesS = rsDatenAdo.Fields(Dbn).Value & ""
                        If Sprache = "e" Then TagesS = Replace(TagesS, ",", ".")
                        ' Wetterschlüssel zählen bei 1oder 2
                        If TagesS = "1" Or TagesS = "2" Then
                            xTW = xTW + 1
                        End If
                        col(CInt(rsDatenAdo.Fields("Datumwert").Value) - DU3) = TagesS
                        rsDatenAdo.MoveNext()
                        DTunten = DTunten + 1
                    Loop
                    rsDatenAdo.Close()
                    rsDatenAdo = Nothing
                End If

                If Not kat1 = "" Then
                    rsDatenAdo = dbOpenRs(Cn, "SELECT * FROM " & kat1 & " WHERE Datumwert >= '" & DU3 & "' and Datumwert <= '" & DU4 & "'  ORDER BY Datumwert",
                    ADODB.CursorTypeEnum.adOpenDynamic, ADODB.LockTypeEnum.adLockOptimistic, ADODB.CursorLocationEnum.adUseClient)
                    If rsDatenAdo.EOF Then rsDatenAdo.Close() : GoTo nxtMonat2
                    DTunten = 0 : TagesS = ""
                    rsDatenAdo.MoveFirst()
                    Do While Not rsDatenAdo.EOF
                        TagesS = ""
                        TagesS = rsDatenAdo.Fields(Dbn1).Value & ""
                        If Sprache = "e" Then TagesS = Replace(TagesS, ",", ".")
                        col1(CInt(rsDatenAdo.Fields("Datumwert").Value) - DU3) = TagesS
                        rsDatenAdo.MoveNext()
                        DTunten = DTunten + 1

                    Loop
                    rsDatenAdo.Close()
                    rsDatenAdo = Nothing

                End If

                '        Durchsummieren
                TW = 0
                For k = 0 To 30
                    Wert2 = "" : Wert3 = ""
                    Wert2 = col(k) : Wert3 = col1(k)

                    If xMJ = 1 Then
                        ' The weather key goes into the month's even column (2 for January, 24 for
                        ' December).
                        GridAbGEK.Cells(2, k + 2).Value = Wert2
                    ElseIf xMJ = 2 Then
                        GridAbGEK.Cells(4, k + 2).Value = Wert2
                    ElseIf xMJ = 3 Then
                        GridAbGEK.Cells(6, k + 2).Value = Wert2
                    ElseIf xMJ = 4 Then
                        GridAbGEK.Cells(8, k + 2).Value = Wert2
                    ElseIf xMJ = 5 Then
                        GridAbGEK.Cells(10, k + 2).Value = Wert2
                    ElseIf xMJ = 6 Then
                        GridAbGEK.Cells(12, k + 2).Value = Wert2
                    ElseIf xMJ = 7 Then
                        GridAbGEK.Cells(14, k + 2).Value = Wert2
                    ElseIf xMJ = 8 Then
                        GridAbGEK.Cells(16, k + 2).Value = Wert2
                    ElseIf xMJ = 9 Then
                        GridAbGEK.Cells(18, k + 2).Value = Wert2
                    ElseIf xMJ = 10 Then
                        GridAbGEK.Cells(20, k + 2).Value = Wert2
                    ElseIf xMJ = 11 Then
                        GridAbGEK.Cells(22, k + 2).Value = Wert2
                    ElseIf xMJ = 12 Then
                        GridAbGEK.Cells(24, k + 2).Value = Wert2
                    End If

                    If Wert3 <> "" Then
                        If xMJ = 1 Then
                            ' The flow goes into the month's odd column (1 for January, 23 for
                            ' December).
                            GridAbGEK.Cells(1, k + 2).Value = Wert3
                        ElseIf xMJ = 2 Then
                            GridAbGEK.Cells(3, k + 2).Value = Wert3
                        ElseIf xMJ = 3 Then
                            GridAbGEK.Cells(5, k + 2).Value = Wert3
                        ElseIf xMJ = 4 Then
                            GridAbGEK.Cells(7, k + 2).Value = Wert3
                        ElseIf xMJ = 5 Then
                            GridAbGEK.Cells(9, k + 2).Value = Wert3
                        ElseIf xMJ = 6 Then
                            GridAbGEK.Cells(11, k + 2).Value = Wert3
                        ElseIf xMJ = 7 Then
                            GridAbGEK.Cells(13, k + 2).Value = Wert3
                        ElseIf xMJ = 8 Then
                            GridAbGEK.Cells(15, k + 2).Value = Wert3
                        ElseIf xMJ = 9 Then
                            GridAbGEK.Cells(17, k + 2).Value = Wert3
                        ElseIf xMJ = 10 Then
                            GridAbGEK.Cells(19, k + 2).Value = Wert3
                        ElseIf xMJ = 11 Then
                            GridAbGEK.Cells(21, k + 2).Value = Wert3
                        ElseIf xMJ = 12 Then
                            GridAbGEK.Cells(23, k + 2).Value = Wert3
                        End If
                    End If

                    If Wert3 <> "" And (Wert2 = "1" Or Wert2 = "2") Then
                        ' Sums the flow of days with both a flow value and a key of 1 or 2, and
                        ' writes the running sum into row 34 (I).
                        Wert4 = Wert4 + Wert3
                        If xMJ = 1 Then
                            GridAbGEK.Cells(1, 34).Value = Wert4
                        ElseIf xMJ = 2 Then
                            GridAbGEK.Cells(3, 34).Value = Wert4
                        ElseIf xMJ = 3 Then
                            GridAbGEK.Cells(5, 34).Value = Wert4
                        ElseIf xMJ = 4 Then
                            GridAbGEK.Cells(7, 34).Value = Wert4
                        ElseIf xMJ = 5 Then
                            GridAbGEK.Cells(9, 34).Value = Wert4
                        ElseIf xMJ = 6 Then
                            GridAbGEK.Cells(11, 34).Value = Wert4
                        ElseIf xMJ = 7 Then
                            GridAbGEK.Cells(13, 34).Value = Wert4
                        ElseIf xMJ = 8 Then
                            GridAbGEK.Cells(15, 34).Value = Wert4
                        ElseIf xMJ = 9 Then
                            GridAbGEK.Cells(17, 34).Value = Wert4
                        ElseIf xMJ = 10 Then
                            GridAbGEK.Cells(19, 34).Value = Wert4
                        ElseIf xMJ = 11 Then
                            GridAbGEK.Cells(21, 34).Value = Wert4
                        ElseIf xMJ = 12 Then
                            GridAbGEK.Cells(23, 34).Value = Wert4
                        End If
                    End If

                    If Wert3 <> "" And (Wert2 = "1" Or Wert2 = "2") Then
                        ' Counts the same qualifying days and writes the running count into row 35
                        ' (II). The count appears only after the first such day.
                        TW = TW + 1
                        If xMJ = 1 Then
                            GridAbGEK.Cells(1, 35).Value = TW
                        ElseIf xMJ = 2 Then
                            GridAbGEK.Cells(3, 35).Value = TW
                        ElseIf xMJ = 3 Then
                            GridAbGEK.Cells(5, 35).Value = TW
                        ElseIf xMJ = 4 Then
                            GridAbGEK.Cells(7, 35).Value = TW
                        ElseIf xMJ = 5 Then
                            GridAbGEK.Cells(9, 35).Value = TW
                        ElseIf xMJ = 6 Then
                            GridAbGEK.Cells(11, 35).Value = TW
                        ElseIf xMJ = 7 Then
                            GridAbGEK.Cells(13, 35).Value = TW
                        ElseIf xMJ = 8 Then
                            GridAbGEK.Cells(15, 35).Value = TW
                        ElseIf xMJ = 9 Then
                            GridAbGEK.Cells(17, 35).Value = TW
                        ElseIf xMJ = 10 Then
                            GridAbGEK.Cells(19, 35).Value = TW
                        ElseIf xMJ = 11 Then
                            GridAbGEK.Cells(21, 35).Value = TW
                        ElseIf xMJ = 12 Then
                            GridAbGEK.Cells(23, 35).Value = TW
                        End If
                    End If

                    If Wert4 > 0 And TW > 0 Then
                        ' Wert5 is a Long, so the day average is rounded before it is multiplied.
                        ' Example: 1500.5 m³ over 10 days gives 150.05, stored as 150 and written
                        ' to row 36 (III).
                        Wert5 = Wert4 / TW
                        If xMJ = 1 Then
                            GridAbGEK.Cells(1, 36).Value = Wert5
                        ElseIf xMJ = 2 Then
                            GridAbGEK.Cells(3, 36).Value = Wert5
                        ElseIf xMJ = 3 Then
                            GridAbGEK.Cells(5, 36).Value = Wert5
                        ElseIf xMJ = 4 Then
                            GridAbGEK.Cells(7, 36).Value = Wert5
                        ElseIf xMJ = 5 Then
                            GridAbGEK.Cells(9, 36).Value = Wert5
                        ElseIf xMJ = 6 Then
                            GridAbGEK.Cells(11, 36).Value = Wert5
                        ElseIf xMJ = 7 Then
                            GridAbGEK.Cells(13, 36).Value = Wert5
                        ElseIf xMJ = 8 Then
                            GridAbGEK.Cells(15, 36).Value = Wert5
                        ElseIf xMJ = 9 Then
                            GridAbGEK.Cells(17, 36).Value = Wert5
                        ElseIf xMJ = 10 Then
                            GridAbGEK.Cells(19, 36).Value = Wert5
                        ElseIf xMJ = 11 Then
                            GridAbGEK.Cells(21, 36).Value = Wert5
                        ElseIf xMJ = 12 Then
                            GridAbGEK.Cells(23, 36).Value = Wert5
                        End If
                    End If
                    If xMJ = 1 Then
                        ' The month's day count goes into row 37 (IV) on every day pass.
                        GridAbGEK.Cells(1, 37).Value = MoTage
                    ElseIf xMJ = 2 Then
                        GridAbGEK.Cells(3, 37).Value = MoTage
                    ElseIf xMJ = 3 Then
                        GridAbGEK.Cells(5, 37).Value = MoTage
                    ElseIf xMJ = 4 Then
                        GridAbGEK.Cells(7, 37).Value = MoTage
                    ElseIf xMJ = 5 Then
                        GridAbGEK.Cells(9, 37).Value = MoTage
                    ElseIf xMJ = 6 Then
                        GridAbGEK.Cells(11, 37).Value = MoTage
                    ElseIf xMJ = 7 Then
                        GridAbGEK.Cells(13, 37).Value = MoTage
                    ElseIf xMJ = 8 Then
                        GridAbGEK.Cells(15, 37).Value = MoTage
                    ElseIf xMJ = 9 Then
                        GridAbGEK.Cells(17, 37).Value = MoTage
                    ElseIf xMJ = 10 Then
                        GridAbGEK.Cells(19, 37).Value = MoTage
                    ElseIf xMJ = 11 Then
                        GridAbGEK.Cells(21, 37).Value = MoTage
                    ElseIf xMJ = 12 Then
                        GridAbGEK.Cells(23, 37).Value = MoTage
                    End If

                    If MoTage > 0 And Wert4 > 0 And TW > 0 Then
                        ' The monthly volume uses the rounded day average. Continuing the example,
                        ' 150 × 31 = 4650 in row 38 (V), where layout 1 would give 4652 from the
                        ' same data.
                        Monatsmenge = Wert5 * MoTage
                        If xMJ = 1 Then
                            GridAbGEK.Cells(1, 38).Value = Monatsmenge
                        ElseIf xMJ = 2 Then
                            GridAbGEK.Cells(3, 38).Value = Monatsmenge
                        ElseIf xMJ = 3 Then
                            GridAbGEK.Cells(5, 38).Value = Monatsmenge
                        ElseIf xMJ = 4 Then
                            GridAbGEK.Cells(7, 38).Value = Monatsmenge
                        ElseIf xMJ = 5 Then
                            GridAbGEK.Cells(9, 38).Value = Monatsmenge
                        ElseIf xMJ = 6 Then
                            GridAbGEK.Cells(11, 38).Value = Monatsmenge
                        ElseIf xMJ = 7 Then
                            GridAbGEK.Cells(13, 38).Value = Monatsmenge
                        ElseIf xMJ = 8 Then
                            GridAbGEK.Cells(15, 38).Value = Monatsmenge
                        ElseIf xMJ = 9 Then
                            GridAbGEK.Cells(17, 38).Value = Monatsmenge
                        ElseIf xMJ = 10 Then
                            GridAbGEK.Cells(19, 38).Value = Monatsmenge
                        ElseIf xMJ = 11 Then
                            GridAbGEK.Cells(21, 38).Value = Monatsmenge
                        ElseIf xMJ = 12 Then
                            GridAbGEK.Cells(23, 38).Value = Monatsmenge
                        End If

                    End If

                    Wert2 = "" : Wert3 = ""
                Next

                ' Adds this month's volume to SJSM and clears the sums for the next month; months
                ' skipped through nxtMonat2 add nothing.
                SJSM = SJSM + Monatsmenge
                Wert4 = 0 : TW = 0
nxtMonat2:
            Next

            For k = 1 To 24
                ' Writes a first version of the total into row 39. It is overwritten below unless
                ' the method returns early.
                GridAbGEK.Cells(k, 39).Value = "Jahresschmutzwassermenge = " & Format(SJSM, "#,##") & " m³"
                GridAbGEK.Cells(k, 39).StringAlignHorz = eContentAlign.Near
            Next

            '         hier unten kommt dann die Berechnung der Jahresschmutzwasser
            Dim Sum39 As String = "" : Dim Sum39Zahl, ASumm39 As Long
            Dim xAnz39 As Int32
            Sum39Zahl = 0 : ASumm39 = 0 : xAnz39 = 0
            ' Reads row 38 in each month's odd column, k = 1, 3, …, 23. It sums the numeric
            ' volumes and counts the months that have one.
            For k = 1 To 24 Step 2
                Sum39 = GridAbGEK.Cells(k, 38).Value & ""
                If IsNumeric(Sum39) Then
                    Sum39Zahl = Sum39Zahl + CInt(Sum39)
                    xAnz39 = xAnz39 + 1
                End If
            Next
            ' With all twelve months present, the loop's SJSM is shown as the yearly total.
            If xAnz39 = 12 Then
                For k = 1 To 24
                    GridAbGEK.Cells(k, 39).Value = "Jahresschmutzwassermenge = " & Format(SJSM, "#,##") & " m³"
                    GridAbGEK.Cells(k, 39).StringAlignHorz = eContentAlign.Near
                Next

            Else
                SJSM = 0
                k = 0
                ' When no month has a volume, the method returns here. Row 39 keeps the text
                ' written above, and the font, border and merge at the end are not applied.
                If Sum39Zahl = 0 Or xAnz39 = 0 Then Exit Sub
                ' The average of the months that have a volume is rounded to a Long and then fills
                ' each month without one. Example: 11 months summing to 55000 give 5000 for the
                ' missing month.
                ASumm39 = Sum39Zahl / xAnz39
                For k = 1 To 24 Step 2
                    Sum39 = GridAbGEK.Cells(k, 38).Value & ""
                    If Sum39 = "" Then
                        GridAbGEK.Cells(k, 38).Value = ASumm39
                    End If
                Next
                k = 0
                For k = 1 To 24 Step 2
                    Sum39 = GridAbGEK.Cells(k, 38).Value & ""
                    If Not Sum39 = "" Then
                        ' The total is rebuilt from all twelve cells of row 38, including the
                        ' filled ones, and replaces the SJSM from the month loop.
                        SJSM = SJSM + Sum39
                    End If
                Next

                For k = 1 To 24
                    GridAbGEK.Cells(k, 39).Value = "Jahresschmutzwassermenge = " & Format(SJSM, "#,##") & " m³"
                    GridAbGEK.Cells(k, 39).StringAlignHorz = eContentAlign.Near
                Next
            End If

            ' Styles row 39 once its final text is in place: bottom border, bold font and merged
            ' cells.
            GridAbGEK.Rows(39).CellBorderList.Add(New dalneVia.GridCellBorder(eCellBorderSide.Bottom, Color.Black, 1))
            GridAbGEK.Rows(39).Font = New Font("Microsoft Sans Serif", 10, FontStyle.Bold)
            GridAbGEK.Rows(39).CellMerge = True

            SJSM = 0

        End If

    End Sub
End Class
