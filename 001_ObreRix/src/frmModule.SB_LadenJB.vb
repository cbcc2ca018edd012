' Builds a yearly operating report for one basin installation in the GridSB grid. The report has
' one row per month and a totals row, with columns for rainfall, impoundment hours and days, and
' clarifier and basin overflow counts, hours and volumes. SB_LadenJB first lays out headers and
' styles. It then resolves the installation's setup ID from the selected name and loads that
' year's saved report settings into the form. For each month it sums rain readings and walks the
' month's impoundment events in tblSBW, deleting an event that starts before the previous same-day
' event ended, then writes the month row and running year totals.
Imports dalneVia

Partial Public Class frmModule
    Inherits System.Windows.Forms.Form



    'Betriebstagbuch
    Sub SB_LadenJB()
        Dim i As Integer
        Dim iAufRow As Integer
        Dim MaxTagImMonat As Integer
        Dim Zeile As String
        Dim StringHilf As String
        Dim DoubleHilf As Double
        Dim LoadMonat As String
        Dim ColName As Integer
        Dim RowMax As Integer
        Dim iAnzDaten As Integer
        Dim iKÜ As Integer
        Dim iBÜ As Integer
        Dim dblBÜ As Double
        Dim dblKÜ As Double
        Dim dblSumKÜ_BÜ As Double
        Dim dblSumKÜ_BÜ_Jahr As Double
        Dim dblEinstau_dauer As Double
        Dim dblNiederschlag As Double
        Dim dblNiederschlag_ohneNull As Double
        Dim dblSum_Nieder As Double

        Dim dblSum_Nieder_ohneNull As Double


        'Sum Jahreswert
        Dim dblKü_Dauer_Jahr As Double
        Dim dblBü_Dauer_Jahr As Double
        Dim dblKü_Anzahl_Jahr As Integer
        Dim dblBü_Anzahl_Jahr As Integer
        Dim dblVolKü_Jahr As Double
        Dim dblVolBü_Jahr As Double
        Dim dblEinstau_dauer_Jahr As Integer
        Dim dblsumEinstauHilf As Double

        'aktueller Monat
        Dim dblKü_Dauer As Double
        Dim dblBü_Dauer As Double
        Dim intEinstau_Anzahl As Integer
        Dim intKü_Anzahl As Integer
        Dim intBü_Anzahl As Integer
        Dim dblTeillsungsfaktor As Double
        Dim dblVolBü As Double
        Dim dblVolKü As Double
        Dim RecoedGesamt As Integer
        Dim dblJahr_sum As Double
        Dim dblJahr_sum_Nieder As Double
        Dim sngMaxTag As Single
        Dim StrLogID As String
        Dim StrParaID As String
        Dim dblTagMax As Double
        Dim iDatumKü As Integer
        Dim dblEinstauGes As Double
        Dim dblEinstauHilf As Double
        Dim strMengeEinstau As String
        Dim strDauerEinstau As String

        Dim strDauerKü As String
        Dim strMengeKü As String

        Dim strDauerBü As String
        Dim strMengeBü As String
        Dim WakaID As String = ""

        Dim DBNr As String
        Dim StrKatID As String
        Dim strParaBtName As String
        Dim tagEinstauJB As Integer
        Dim monatEinstauJB As Integer
        Dim jahrEinstauJB As Integer
        Dim dblNiederschlagHilf As Double
        Dim dblNiederschlag_sum As Double
        Dim dblNiederschlag_sum_ohneNull As Double
        Dim iRowEintrag As Integer
        Dim rsDatum As Date
        Dim rsdatumTag As Date
        Dim JBJahr As Integer
        Dim CountEintrag As Integer

        ' The grid is addressed as Cells(column, row). There are 13 columns: 0 holds month names,
        ' 1 to 10 the values, and 11 and 12 hold ID and DBNr. There are 16 rows: 0 to 2 are
        ' headers, 3 to 14 are January to December, and 15 holds the year totals.
        GridSB.AddCols(13)

        GridSB.AddRows(16)
        GridSB.EndEdit()
        GridSB.ControlEditInfo.Control = Nothing


        ' Column 0 and header rows 0 to 2 are fixed, so they are styled through the *Fixed colour
        ' properties below, while row 15 uses the cell colours.
        GridSB.Cols(0).Fixed = True

        GridSB.Rows(0).Fixed = True
        GridSB.Rows(1).Fixed = True
        GridSB.Rows(2).Fixed = True


        ColName = 0
        ' Row 0 holds the group headings down columns 0 to 12; neighbouring columns repeat the
        ' same text so the row-0 CellMerge set below can join them.
        GridSB.Cells(0, 0).Value = ""
        GridSB.Cells(1, 0).Value = "Niederschlag"
        GridSB.Cells(2, 0).Value = "Beckeneinstau"
        GridSB.Cells(3, 0).Value = "Beckeneinstau"
        GridSB.Cells(4, 0).Value = "Entlastungshäufigkeit"
        GridSB.Cells(5, 0).Value = "Entlastungshäufigkeit"
        GridSB.Cells(6, 0).Value = "Entlastungsdauer"
        GridSB.Cells(7, 0).Value = "Entlastungsdauer"
        GridSB.Cells(8, 0).Value = "Entlastungsvolumen"
        GridSB.Cells(9, 0).Value = "Entlastungsvolumen"
        GridSB.Cells(10, 0).Value = "Entlastungsvolumen"

        GridSB.Cells(11, 0).Value = ""
        GridSB.Cells(12, 0).Value = ""

        ' Row 1 splits each group into its two measures, for example clarifier overflow versus
        ' basin overflow.
        GridSB.Cells(0, 1).Value = ""
        GridSB.Cells(1, 1).Value = ""
        GridSB.Cells(2, 1).Value = "Dauer"
        GridSB.Cells(3, 1).Value = "Tage mit Einstau"

        GridSB.Cells(4, 1).Value = "Klärüberlauf"
        GridSB.Cells(5, 1).Value = "Beckenüberlauf"
        GridSB.Cells(6, 1).Value = "Klärüberlauf"
        GridSB.Cells(7, 1).Value = "Beckenüberlauf"
        GridSB.Cells(8, 1).Value = "Klärüberlauf"
        GridSB.Cells(9, 1).Value = "Beckenüberlauf"
        GridSB.Cells(10, 1).Value = "Summe KÜ + BÜ"

        GridSB.Cells(11, 1).Value = "ID"
        GridSB.Cells(12, 1).Value = "DBNr"

        ' Row 2 holds the units, matching the number formats used when the month values are
        ' written.
        GridSB.Cells(0, 2).Value = ""
        GridSB.Cells(1, 2).Value = "[mm]"
        GridSB.Cells(2, 2).Value = "[h]"
        GridSB.Cells(3, 2).Value = "Tage [d]"
        GridSB.Cells(4, 2).Value = "Tage [d]"
        GridSB.Cells(5, 2).Value = "Tage [d]"

        GridSB.Cells(6, 2).Value = "[h]"
        GridSB.Cells(7, 2).Value = "[h]"
        GridSB.Cells(8, 2).Value = "[m³]"

        GridSB.Cells(9, 2).Value = "[m³]"
        GridSB.Cells(10, 2).Value = "[m³]"

        GridSB.Cells(11, 2).Value = ""
        GridSB.Cells(12, 2).Value = ""

        ' Month names run down column 0 from row 3, so a month's row is its number plus 2, the
        ' same rule used for rowmonat in the loop.
        GridSB.Cells(0, 3).Value = "Januar"
        GridSB.Cells(0, 4).Value = "Februar"
        GridSB.Cells(0, 5).Value = "März"

        GridSB.Cells(0, 6).Value = "April"

        GridSB.Cells(0, 7).Value = "Mai"
        GridSB.Cells(0, 8).Value = "Juni"
        GridSB.Cells(0, 9).Value = "Juli"
        GridSB.Cells(0, 10).Value = "August"

        GridSB.Cells(0, 11).Value = "September"
        GridSB.Cells(0, 12).Value = "Oktober"
        GridSB.Cells(0, 13).Value = "November"
        GridSB.Cells(0, 14).Value = "Dezember"
        GridSB.Cells(0, 15).Value = "Jahreswert"

        'Trennlinie einbauen

        GridSB.Cols(0).CellBorderList.Add(New GridCellBorder(eCellBorderSide.Right, Color.Black, 1, eDashStyle.Solid))

        ' Right borders after columns 0, 1, 3, 5 and 7 set off the month names, rainfall,
        ' impoundment, frequency and duration groups.
        GridSB.Cols(1).CellBorderList.Add(New GridCellBorder(eCellBorderSide.Right, Color.Black, 1, eDashStyle.Solid))
        GridSB.Cols(3).CellBorderList.Add(New GridCellBorder(eCellBorderSide.Right, Color.Black, 1, eDashStyle.Solid))
        GridSB.Cols(5).CellBorderList.Add(New GridCellBorder(eCellBorderSide.Right, Color.Black, 1, eDashStyle.Solid))
        GridSB.Cols(7).CellBorderList.Add(New GridCellBorder(eCellBorderSide.Right, Color.Black, 1, eDashStyle.Solid))

        GridSB.Rows(0).Font = New Font("Microsoft Sans Serif", 9, FontStyle.Regular)
        GridSB.Rows(0).BackColorFixed = Color.Gray
        GridSB.Rows(0).ForeColorFixed = Color.White

        GridSB.Rows(1).Font = New Font("Microsoft Sans Serif", 9, FontStyle.Regular)
        GridSB.Rows(1).BackColorFixed = Color.PowderBlue
        GridSB.Rows(1).ForeColorFixed = Color.Black

        GridSB.Rows(2).Font = New Font("Microsoft Sans Serif", 9, FontStyle.Regular)
        GridSB.Rows(2).BackColorFixed = Color.Gray
        GridSB.Rows(2).ForeColorFixed = Color.White

        ' The "Jahreswert" label sits in fixed column 0, so it gets the fixed header colours while
        ' the rest of row 15 uses cell colours.
        GridSB.Cells(0, 15).BackColorFixed = Color.Gray
        GridSB.Cells(0, 15).ForeColorFixed = Color.White


        GridSB.Rows(15).Font = New Font("Microsoft Sans Serif", 9, FontStyle.Regular)
        GridSB.Rows(15).BackColorCell = Color.Gray
        GridSB.Rows(15).ForeColorCell = Color.White

        ' Sets every data row, including the totals row, to 21; row 15 is raised to 25 further
        ' down.
        For Row As Integer = 3 To GridSB.Rows.Count - 1
            GridSB.Rows(Row).Height = 21
        Next

        GridSB.Cols(0).Width = 100
        GridSB.Cols(1).Width = 100

        GridSB.Cols(2).Width = 100
        GridSB.Cols(3).Width = 100
        GridSB.Cols(4).Width = 100
        GridSB.Cols(5).Width = 100
        GridSB.Cols(6).Width = 100
        GridSB.Cols(7).Width = 100
        GridSB.Cols(8).Width = 100
        GridSB.Cols(9).Width = 100
        GridSB.Cols(10).Width = 110
        ' The ID and DBNr columns get zero width, so they stay in the grid but are not visible.
        GridSB.Cols(11).Width = 0
        GridSB.Cols(12).Width = 0

        ' AutoHeight is switched off again before the height is set, so the fixed height of 30 is
        ' the one that applies.
        GridSB.Rows(0).AutoHeight = eHeightType.AutoHeight
        GridSB.Rows(0).StringAlignHorz = eContentAlign.Center
        GridSB.Rows(0).AutoHeight = eHeightType.None
        GridSB.Rows(0).Height = 30
        GridSB.Rows(0).CellMerge = True

        GridSB.Rows(1).AutoHeight = eHeightType.AutoHeight
        GridSB.Rows(1).StringAlignHorz = eContentAlign.Center

        GridSB.Rows(2).AutoHeight = eHeightType.AutoHeight
        GridSB.Rows(2).StringAlignHorz = eContentAlign.Center
        GridSB.Rows(2).Height = 18

        GridSB.Rows(15).Height = 25
        Try

            ' With no installation selected, SBSetupID keeps whatever value it already had.
            ' Apostrophes in the name are doubled so the Find criterion stays a valid string
            ' literal.
            If cbSBAnlage.Text <> "" Then
                rsTBAdo = dbOpenRsTBL(Cn, "tblSBWSetup", ADODB.CursorTypeEnum.adOpenDynamic, ADODB.LockTypeEnum.adLockOptimistic, ADODB.CursorLocationEnum.adUseClient)

                If rsTBAdo.EOF = False Then rsTBAdo.MoveFirst()
                rsTBAdo.Find("AnlagenName = '" & Replace(cbSBAnlage.Text, "'", "''") & "' ")
                If rsTBAdo.EOF = False Then
                    SBSetupID = CLng(rsTBAdo.Fields("ID").Value)
                End If

                rsTBAdo.Close()
                rsTBAdo = Nothing
            End If

            ' Takes this installation's tblSBW rows and finds the one whose DatumTest equals the
            ' selected year; its Res2 to Res5 fields are the saved report settings.
            rsTBAdo = dbOpenRs(Cn, "SELECT * from tblSBW WHERE SetupID like '" & SBSetupID & "' ", ADODB.CursorTypeEnum.adOpenDynamic, ADODB.LockTypeEnum.adLockOptimistic, ADODB.CursorLocationEnum.adUseClient)
            If rsTBAdo.EOF = False Then rsTBAdo.MoveFirst()


            rsTBAdo.Find("DatumTest = '" & udSBWJahresbericht.Value & "' ")
            ' When the year has no record, the four controls are cleared so settings from a
            ' previously shown year do not remain.
            If rsTBAdo.EOF = False Then

                'Einstellunngen

                cbJahresWetter.Text = rsTBAdo.Fields("Res2").Value & ""
                cbUberlaufhaufigkeit.Text = rsTBAdo.Fields("Res3").Value & ""
                cbUberlaufDauer.Text = rsTBAdo.Fields("Res4").Value & ""
                txGeprüftAm.Text = rsTBAdo.Fields("Res5").Value & ""
            Else

                cbJahresWetter.Text = ""
                cbUberlaufhaufigkeit.Text = ""
                cbUberlaufDauer.Text = ""
                txGeprüftAm.Text = ""
            End If


            rsTBAdo.Close()
            rsTBAdo = Nothing


        Catch ex As Exception


        End Try
        ' These are set once for the whole year. jahrEinstauJB carries the whole day of the last
        ' counted event from month to month, and dblEinstauHilf is never reset, so the overlap
        ' check also compares a month's first event with the last event of the month before.
        jahrEinstauJB = 0
        monatEinstauJB = 0
        iAnzDaten = 0
        StrParaID = ""
        StrKatID = ""
        DBNr = ""
        dblNiederschlag_sum_ohneNull = 0
        dblNiederschlagHilf = 0
        ' iRowEintrag is the month number, 1 to 12; the loop ends when it reaches 13.
        iRowEintrag = 1


        Do
            Dim rowmonat As Integer

            ' January lands in row 3 and December in row 14.
            rowmonat = iRowEintrag + 2

            ' Only the per-month values are reset here; the year sums and the rain reading sum
            ' dblNiederschlagHilf keep their values from earlier passes.
            dblNiederschlag = 0
            dblEinstau_dauer = 0
            tagEinstauJB = 0
            intKü_Anzahl = 0
            intBü_Anzahl = 0

            dblKü_Dauer = 0
            dblBü_Dauer = 0
            dblVolKü = 0
            dblVolBü = 0
            dblTeillsungsfaktor = 0
            RecoedGesamt = 0
            JBJahr = udSBWJahresbericht.Value
            ' The first and last days of the month are built from year, month and day numbers,
            ' independent of the current culture.
            rsDatum = DateSerial(JBJahr, iRowEintrag, 1)
            rsdatumTag = DateSerial(JBJahr, iRowEintrag, DaysInMonth(rsDatum))
            ' Month bounds as OLE date serials, lower inclusive, upper exclusive. The upper bound is
            ' the day after the last day, so the last day is covered to midnight. For January 2021:
            ' 44197 to 44227 + 1 = 44228.
            iDatumKü = CInt(rsDatum.ToOADate)
            iBÜ = CInt(rsdatumTag.ToOADate + 1)

            ' tblBt maps the "Niederschlag" assignment to a table name (KatID) and a column name
            ' (DBNr) that hold the rain readings. If no row matches, StrKatID and DBNr keep their
            ' values from the previous month.
            rsBtAdo = dbOpenRsTBL(Cn, "tblBt", ADODB.CursorTypeEnum.adOpenDynamic, ADODB.LockTypeEnum.adLockOptimistic, ADODB.CursorLocationEnum.adUseClient)
            rsBtAdo.MoveFirst()
            strParaBtName = "Niederschlag"
            rsBtAdo.Find("Parameterzuweisung = '" & strParaBtName & "' ")
            If rsBtAdo.EOF = False Then
                LoadMonat = rsBtAdo.Fields("Parameter").Value & ""
                StrKatID = rsBtAdo.Fields("KatID").Value & ""
                DBNr = rsBtAdo.Fields("DBNr").Value & ""
            End If
            rsBtAdo.Close()
            rsBtAdo = Nothing


            If StrKatID <> "" Then

                ' Selects the readings whose Datumwert lies inside the month bounds computed
                ' above; the table name comes directly from KatID.
                rsDatenAdo = dbOpenRs(Cn, "SELECT * FROM " & StrKatID & " WHERE Datumwert >= '" & iDatumKü & "' and Datumwert < '" & iBÜ & "'  ORDER BY Datumwert", ADODB.CursorTypeEnum.adOpenDynamic, ADODB.LockTypeEnum.adLockOptimistic, ADODB.CursorLocationEnum.adUseClient)

                If rsDatenAdo.EOF = False Then
                    StringHilf = ""
                    rsDatenAdo.MoveFirst()
                    Do Until rsDatenAdo.EOF = True
                        ' The value column is chosen by name through DBNr. Readings that are not
                        ' numeric after the comma replacement are skipped, not counted as zero.
                        StringHilf = rsDatenAdo.Fields(DBNr).Value & ""

                        ' When Sprache is "e", commas become points before the value is checked
                        ' and converted.
                        If Sprache = "e" Then StringHilf = Replace(StringHilf, ",", ".")
                        If IsNumeric(StringHilf) = True Then
                            dblNiederschlagHilf = dblNiederschlagHilf + CDbl(StringHilf)
                        End If
                        rsDatenAdo.MoveNext()
                    Loop
                End If
                rsDatenAdo.Close()
                rsDatenAdo = Nothing
            End If


            'klärüberlauf, Beckenüberlauf, Einstaumenge, Einstaudauer schlüsten
            rsFDAdo = dbOpenRs(Cn, "SELECT * FROM tblSBW  WHERE SetupID = '" & SBSetupID & "' and EinstauzeitEin >= '" & iDatumKü & "' and EinstauzeitEin < '" & iBÜ & "'  and EinstauZeitDauer > '" & 0 & "' ORDER BY EinstauzeitEin asc", ADODB.CursorTypeEnum.adOpenDynamic, ADODB.LockTypeEnum.adLockOptimistic, ADODB.CursorLocationEnum.adUseClient)

            If rsFDAdo.EOF = False Then rsFDAdo.MoveFirst()

            ' The record count is taken before any deletions and later serves only as the progress
            ' bar maximum.
            RecoedGesamt = rsFDAdo.RecordCount
            Do Until rsFDAdo.EOF = True

                Zeile = ""
                Zeile = rsFDAdo.Fields("EinstauZeitEin").Value & ""
                If IsNumeric(Zeile) = True Then
                    ' An event whose start lies before the stored end of an earlier same-day event
                    ' is removed. For example, with a stored end of 44197.40 and a start of
                    ' 44197.35, the record is deleted and contributes to no sum or count.
                    If dblEinstauHilf > CDbl(Zeile) Then
                        Zeile = 0

                        ProgressBar_SBW_JB.Visible = True
                        ProgressBar_SBW_JB.Style = ProgressBarStyle.Marquee
                        ' The record is deleted through the optimistic recordset, and GoTo NeXT_R
                        ' skips every accumulation below; MoveNext then continues from the deleted
                        ' row.
                        rsFDAdo.Delete()
                        GoTo NeXT_R
                    End If
                    dblEinstauGes = CDbl(Zeile)
                End If

                StringHilf = ""
                StringHilf = rsFDAdo.Fields("EinstauZeitAus").Value & ""
                If IsNumeric(StringHilf) = True Then
                    ' The end time is kept only when its first five characters, the whole day of a
                    ' five-digit serial, match the start's. An event ending after midnight leaves
                    ' the previous stored end in place.
                    If Microsoft.VisualBasic.Left(StringHilf, 5) = Microsoft.VisualBasic.Left(Zeile, 5) Then
                        dblEinstauHilf = CDbl(StringHilf)
                    End If
                End If


                LoadMonat = ""
                LoadMonat = rsFDAdo.Fields("EinstauzeitDauer").Value & ""
                If IsNumeric(LoadMonat) = True Then
                    ' Duration counts only for an event with a start serial above zero.
                    If CDbl(Zeile) > 0 Then
                        dblEinstau_dauer = dblEinstau_dauer + CDbl(LoadMonat)
                    End If
                End If


                'Niederschlag
                LoadMonat = ""
                ' This rain value comes from the event records themselves and is the one shown
                ' when cbxSB_Niederschlag is checked.
                LoadMonat = rsFDAdo.Fields("Niederschlag").Value & ""
                If IsNumeric(LoadMonat) = True Then
                    dblNiederschlag = dblNiederschlag + CDbl(LoadMonat)
                End If


                'Anzahl der einstaudauer >24
                LoadMonat = ""
                strDauerEinstau = ""
                LoadMonat = rsFDAdo.Fields("EinstauzeitEin").Value & ""
                strDauerEinstau = rsFDAdo.Fields("EinstauzeitDauer").Value & ""
                If IsNumeric(strDauerEinstau) = True Then
                    ' For an event over 24 h, the day count is increased by the event's length
                    ' rounded up to whole days (30 h gives 2), one less when an earlier event of
                    ' its start day counted that day already. Setting jahrEinstauJB to the start
                    ' day then keeps the next block from adding that same day again.
                    If CDbl(strDauerEinstau) > 24 Then

                        tagEinstauJB = tagEinstauJB + CInt(Math.Ceiling(CDbl(strDauerEinstau) / 24))
                        If jahrEinstauJB = CInt(Microsoft.VisualBasic.Left(LoadMonat, 5)) Then tagEinstauJB = tagEinstauJB - 1
                        jahrEinstauJB = CInt(Microsoft.VisualBasic.Left(LoadMonat, 5))
                    End If
                End If

                'Tage Einstau
                If IsNumeric(LoadMonat) = True Then
                    If jahrEinstauJB = 0 Then
                        tagEinstauJB = tagEinstauJB + 1
                        jahrEinstauJB = CInt(Microsoft.VisualBasic.Left(LoadMonat, 5))
                    Else
                        If CDbl(Microsoft.VisualBasic.Left(LoadMonat, 5)) > jahrEinstauJB Then
                            tagEinstauJB = tagEinstauJB + 1
                            jahrEinstauJB = CInt(Microsoft.VisualBasic.Left(LoadMonat, 5))
                        Else
                            jahrEinstauJB = CInt(Microsoft.VisualBasic.Left(LoadMonat, 5))
                        End If
                    End If

                End If

                LoadMonat = ""
                LoadMonat = rsFDAdo.Fields("KlärÜberlaufMengeM3").Value & ""
                If IsNumeric(LoadMonat) = True Then
                    dblVolKü = dblVolKü + CDbl(LoadMonat)
                End If

                'dblKü
                LoadMonat = ""
                LoadMonat = rsFDAdo.Fields("KlärÜberlaufDauer").Value & ""
                If IsNumeric(LoadMonat) = True Then
                    dblKü_Dauer = dblKü_Dauer + CDbl(LoadMonat)
                End If

                'KÜ Anzahl
                LoadMonat = ""
                ' Overflow frequency counts events with a positive clarifier overflow volume, one
                ' per event, whatever their duration.
                LoadMonat = rsFDAdo.Fields("KlärÜberlaufMengeM3").Value & ""
                If IsNumeric(LoadMonat) = True Then
                    If CDbl(LoadMonat) > 0 Then
                        intKü_Anzahl = intKü_Anzahl + 1
                    End If

                End If

                'dblBü
                LoadMonat = ""
                LoadMonat = rsFDAdo.Fields("BeckenÜberlaufMengeM3").Value & ""
                If IsNumeric(LoadMonat) = True Then
                    dblVolBü = dblVolBü + CDbl(LoadMonat)
                End If


                'dblBü-dauer
                LoadMonat = ""
                LoadMonat = rsFDAdo.Fields("BeckenÜberlaufDauer").Value & ""
                If IsNumeric(LoadMonat) = True Then
                    dblBü_Dauer = dblBü_Dauer + CDbl(LoadMonat)
                End If


                'Bü Anzahl
                LoadMonat = ""
                ' Basin overflows are counted the same way, by positive basin overflow volume per
                ' event.
                LoadMonat = rsFDAdo.Fields("BeckenÜberlaufMengeM3").Value & ""
                If IsNumeric(LoadMonat) = True Then
                    If CDbl(LoadMonat) > 0 Then
                        intBü_Anzahl = intBü_Anzahl + 1
                    End If

                End If
NeXT_R:

                rsFDAdo.MoveNext()
            Loop


            rsFDAdo.Close()
            rsFDAdo = Nothing

            ' Only the maximum is set here; the bar is shown in marquee style once a record has
            ' been deleted.
            ProgressBar_SBW_JB.Visible = True
            ProgressBar_SBW_JB.Maximum = RecoedGesamt

            ' The top-left header cell shows the report year.
            GridSB.Cells(0, 0).Value = udSBWJahresbericht.Value


            ' The checkbox chooses the rain source: sums from the event records, or sums from the
            ' reading table found through tblBt. The "0" format rounds to whole millimetres, and a
            ' month with zero rain stays blank.
            If cbxSB_Niederschlag.Checked = True Then
                If dblNiederschlag > 0 Then
                    GridSB.Cells(1, rowmonat).Value = Format(dblNiederschlag, "0")
                End If
            Else
                If dblNiederschlagHilf > 0 Then
                    GridSB.Cells(1, rowmonat).Value = Format(dblNiederschlagHilf, "0")
                End If
            End If

            'Einstau
            If dblEinstau_dauer > 0 Then
                ' Month cells are written only for positive values, so months without events leave
                ' their cells empty rather than showing 0.
                GridSB.Cells(2, rowmonat).Value = Format(dblEinstau_dauer, "0.00")
            End If

            If tagEinstauJB > 0 Then
                GridSB.Cells(3, rowmonat).Value = Format(tagEinstauJB, "0")
            End If

            'Entlastungshäufigkeit
            If intKü_Anzahl > 0 Then
                GridSB.Cells(4, rowmonat).Value = Format(intKü_Anzahl, "0")
            End If

            If intBü_Anzahl > 0 Then
                GridSB.Cells(5, rowmonat).Value = Format(intBü_Anzahl, "0")
            End If

            'Dauer
            If dblKü_Dauer > 0 Then
                GridSB.Cells(6, rowmonat).Value = Format(dblKü_Dauer, "0.00")
            End If
            If dblBü_Dauer > 0 Then
                GridSB.Cells(7, rowmonat).Value = Format(dblBü_Dauer, "0.00")
            End If


            'Volumen
            If dblVolKü > 0 Then
                GridSB.Cells(8, rowmonat).Value = Format(dblVolKü, "0.00")
            End If

            If dblVolBü > 0 Then
                GridSB.Cells(9, rowmonat).Value = Format(dblVolBü, "0.00")
            End If


            ' Column 10 is clarifier plus basin overflow volume for the month; for example, 120.5
            ' and 30 give "150.50".
            If dblVolKü + dblVolBü > 0 Then
                GridSB.Cells(10, rowmonat).Value = Format(dblVolKü + dblVolBü, "0.00")
            End If

            ' Row 15 is rewritten on every pass with the running sums, so it holds the full-year
            ' values only after December.
            If cbxSB_Niederschlag.Checked = True Then
                dblNiederschlag_sum = dblNiederschlag_sum + dblNiederschlag

                GridSB.Cells(1, 15).Value = dblNiederschlag_sum
            Else
                dblNiederschlag_sum_ohneNull = dblNiederschlag_sum_ohneNull + dblNiederschlagHilf
                ' The reading sum is cleared only on this path, after it has been added to the
                ' year total.
                dblNiederschlagHilf = 0
                GridSB.Cells(1, 15).Value = dblNiederschlag_sum_ohneNull
            End If

            ' Year totals are stored unformatted in the grid, except the overflow volume sum,
            ' which gets two decimals.
            dblsumEinstauHilf = dblsumEinstauHilf + dblEinstau_dauer
            GridSB.Cells(2, 15).Value = dblsumEinstauHilf
            dblEinstau_dauer_Jahr = dblEinstau_dauer_Jahr + tagEinstauJB
            GridSB.Cells(3, 15).Value = dblEinstau_dauer_Jahr
            dblKü_Anzahl_Jahr = dblKü_Anzahl_Jahr + intKü_Anzahl
            GridSB.Cells(4, 15).Value = dblKü_Anzahl_Jahr
            dblBü_Anzahl_Jahr = dblBü_Anzahl_Jahr + intBü_Anzahl
            GridSB.Cells(5, 15).Value = dblBü_Anzahl_Jahr
            dblKü_Dauer_Jahr = dblKü_Dauer_Jahr + dblKü_Dauer
            GridSB.Cells(6, 15).Value = dblKü_Dauer_Jahr
            dblBü_Dauer_Jahr = dblBü_Dauer_Jahr + dblBü_Dauer
            GridSB.Cells(7, 15).Value = dblBü_Dauer_Jahr
            dblVolKü_Jahr = dblVolKü_Jahr + dblVolKü
            GridSB.Cells(8, 15).Value = dblVolKü_Jahr
            dblVolBü_Jahr = dblVolBü_Jahr + dblVolBü
            GridSB.Cells(9, 15).Value = dblVolBü_Jahr
            dblSumKÜ_BÜ_Jahr = dblSumKÜ_BÜ_Jahr + (dblVolKü + dblVolBü)
            GridSB.Cells(10, 15).Value = Format(dblSumKÜ_BÜ_Jahr, "0.00")

            rowmonat = rowmonat + 1
            dblEinstau_dauer = 0

            iRowEintrag = iRowEintrag + 1

        Loop Until iRowEintrag = 13
        ' Hides the progress bar once all twelve months are filled.
        ProgressBar_SBW_JB.Visible = False


    End Sub

    ''' <summary>
    ''' Pressing Enter in the search box reloads the Waka list.
    ''' </summary>
    Private Sub txtWakaSuchen_KeyDown(sender As Object, e As KeyEventArgs)
        If e.KeyCode = Keys.Enter Then
            ' SuppressKeyPress keeps the Enter key from being passed on to the text box after the
            ' reload is triggered.
            e.SuppressKeyPress = True
            WakaLaden()
        End If


    End Sub


    ''' <summary>
    ''' Clears the search text first, so WakaLaden runs with an empty search box.
    ''' </summary>
    Private Sub Button49_Click(sender As Object, e As EventArgs)
        txtWakaSuchen.Clear()
        WakaLaden()
    End Sub

End Class
