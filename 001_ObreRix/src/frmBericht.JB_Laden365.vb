' Builds the annual report for the year in udJahr in Grid1. Each tblFD row of the template chosen
' in ListBoxJahr becomes one column, each day of the year one row, and ten summary rows follow.
' Before the grid is filled, template rows whose parameter has no match in tblBt are deleted.
' Every referenced data table also gets a record for each missing day, so the later pass can read
' data in sequence, one record per day. Days whose weather key is 1 or 2 feed a second set of
' statistics next to the all-days statistics.
Imports dalneVia
Imports ADODB


Partial Public Class frmBericht
    Inherits Form


    ''' <summary>
    ''' Runs only when BtnFlag is "Jahr". It reads AktuJahr, Sprache, ListBoxJahr and the connection
    ''' Cn. Its output is Grid1 plus the shared fields gJahresTage, AktuJahr, AktuMonat, AktuTag and
    ''' JB365Flag. The recordsets rsFDAdo, rsBtAdo and rsDatenAdo are shared fields, and a normal
    ''' run closes all of them and sets them to Nothing before returning.
    ''' </summary>
    Public Sub JB_Laden365()
        Dim RKategCount1 As Integer
        Dim RBtTag As Integer
        Dim DatumAlt, DatumEnd As Integer
        Dim p, r As Date
        Dim qq As Integer
        Dim RZaehler, RDWZaehler As Integer
        Dim RGrenzwertMax, RGrenzwertMaxTW, RGrenzwertMin, RFormel As String
        Dim RKommaStellen, REinheitZeile, RTyp, GenauigkeitsString As String
        Dim ck3, ck4, ck9, ck11, ck13, ck14, ck19 As String
        Dim RParameter, RFDParameter, RKategorie, RKategorie1, RKatId, RDatenKatId, RKategorieFarbe As String
        Dim RBtTag1 As String
        Dim REingabedatum As String
        Dim RTime5 As String
        Dim RParameterZuweisung As String
        ' When tblBt has no 'Wetterschlüssel' assignment, this array is never filled, so no day
        ' counts toward the TW statistics.
        Dim RBtTage(400) As String
        Dim RDateiTagesmittelwert, RFarbeParameterZuweisung, RSpaltenbreite As String
        Dim RDWDBNr, RWetterDBNr, RDBNr, RVorlagenName, RWert As String
        Dim RSpaltenzZaehler, C, LZaehlA As Integer
        Dim RMin, RMittel, RMax, RDWMin, RDWMittel, RDWMax As Double
        Dim RSum, RDWSum As Double
        Dim RAnzExceed1, RDWAnzExceed1 As Integer
        JB365Flag = 1
        RKategorie1 = ""
        RKategorie = ""
        RFDParameter = ""
        AktuJahr = udJahr.Value
        p = CDate("01.01." & CStr(AktuJahr))
        r = CDate("31.12." & CStr(AktuJahr))
        RBtTag = DaysInMonth(p)
        DatumAlt = p.ToOADate
        DatumEnd = r.ToOADate
        ' OLE Automation dates are whole day numbers here, so a difference of two of them counts
        ' days. For 2024, 31.12. plus one is 1 January 2025, so gJahresTage is 366; in a common
        ' year it is 365.
        DatumEnd = DatumEnd + 1
        gJahresTage = DatumEnd - DatumAlt
        If BtnFlag = "Jahr" Then
            ' The FDIndex order of the template rows fixes the left-to-right column order. The
            ' selected template name is quoted by doubling any single quote it contains.
            rsFDAdo = dbOpenRs(Cn, "SELECT * FROM tblFD WHERE FDBericht = 'J' and FDVorlagenname = '" & Replace(CStr(ListBoxJahr.SelectedItem), "'", "''") & "' order by FDIndex ", CursorTypeEnum.adOpenDynamic, LockTypeEnum.adLockOptimistic, CursorLocationEnum.adUseClient)
            If rsFDAdo.BOF Then
                If Sprache = "e" Then
                    MsgBox("No selected annual report", vbExclamation, "Error")
                Else
                    MsgBox("Kein Jahresbericht ausgewählt", vbExclamation, "Fehler")
                End If
                rsFDAdo.Close()
                rsFDAdo = Nothing
                Exit Sub
            End If
            rsFDAdo.MoveFirst()
            rsFDAdo.MoveLast()
            ' qq, the number of template rows, sets the grid's column count and the progress bar
            ' maximum. It is counted before the clean-up below deletes any rows.
            qq = rsFDAdo.RecordCount
        Else
            Exit Sub
        End If
        ToolStripProgressBar1.Maximum = qq + 1
        ToolStripProgressBar1.Visible = True
        ' tblBt is opened once and searched many times with Find. Each Find is preceded by
        ' MoveFirst because Find searches forward from the current record, and a failed search
        ' leaves the cursor at EOF.
        rsBtAdo = dbOpenRsTBL(Cn, "tblBt", CursorTypeEnum.adOpenDynamic, LockTypeEnum.adLockOptimistic, CursorLocationEnum.adUseClient)
        RKategorieFarbe = ""
        RKatId = ""
        ' A second recordset over the same template query walks the rows and deletes each one
        ' whose FDParameter matches no Parameter in tblBt.
        rsBtAdo3 = dbOpenRs(Cn, "SELECT * FROM tblFD WHERE FDBericht = 'J' and FDVorlagenname = '" & Replace(CStr(ListBoxJahr.SelectedItem), "'", "''") & "' order by FDIndex ", CursorTypeEnum.adOpenDynamic, LockTypeEnum.adLockOptimistic, CursorLocationEnum.adUseClient)
        rsBtAdo3.MoveFirst() ' Rekord auslesen BEGIN
        Do While rsBtAdo3.EOF = False
            RFDParameter = "" & rsBtAdo3.Fields("FDParameter").Value
            rsBtAdo.MoveFirst()
            rsBtAdo.Find("Parameter = '" & Replace(RFDParameter, "'", "''") & "' ")
            If rsBtAdo.EOF Then
                rsBtAdo3.Delete(AffectEnum.adAffectCurrent)
                rsBtAdo3.Update()
            End If
            rsBtAdo3.MoveNext()
        Loop
        rsBtAdo3.Close()
        rsBtAdo3 = Nothing
        RBtTag1 = ""
        RDWDBNr = ""
        RFarbeParameterZuweisung = ""
        RDateiTagesmittelwert = ""
        RWetterDBNr = ""
        ' Three tblBt rows are found by their Parameterzuweisung, and each result stays empty when
        ' no row has that assignment. The weather key supplies the table name (KatID) and the
        ' column name (DBNr) that fill RBtTage.
        rsBtAdo.MoveFirst()
        rsBtAdo.Find("Parameterzuweisung = 'Wetterschlüssel' ")
        If rsBtAdo.EOF = False Then
            RBtTag1 = "" & rsBtAdo.Fields("Parameter").Value
            RDateiTagesmittelwert = "" & rsBtAdo.Fields("KatID").Value
            RWetterDBNr = "" & rsBtAdo.Fields("DBNr").Value
        End If
        RDWDBNr = ""
        rsBtAdo.MoveFirst()
        rsBtAdo.Find("Parameterzuweisung = 'Tagesabwasserdurchfluss_m3/d' ")
        If rsBtAdo.EOF = False Then
            RDWDBNr = "" & rsBtAdo.Fields("Parameter").Value
        End If
        RFarbeParameterZuweisung = ""
        rsBtAdo.MoveFirst()
        ' The parameter assigned 'Methylenblau_Probe' is the only type-2 parameter whose values
        ' are counted in the second pass.
        rsBtAdo.Find("Parameterzuweisung = 'Methylenblau_Probe' ")
        If rsBtAdo.EOF = False Then
            RFarbeParameterZuweisung = "" & rsBtAdo.Fields("Parameter").Value
        End If
        Me.Grid1.Font = New Font("Microsoft Sans Serif", frmMain.SchriftGr, FontStyle.Regular)
        ' There is one column per template row plus the fixed label column 0. Rows are 4 header
        ' rows, one per day and 10 summary rows; for 2024 that is 366 + 14 = 380.
        Me.Grid1.AddCols(qq + 1)
        Me.Grid1.AddRows(gJahresTage + 4 + 10)
        Me.Grid1.EndEdit()
        Me.Grid1.ControlEditInfo.Control = Nothing

        ' Cells are addressed as Cells(column, row). Row 0 holds the column number, row 1 the
        ' category, row 2 the parameter and row 3 the unit, and column 0 holds the labels.
        Me.Grid1.Rows(0).Fixed = True
        Me.Grid1.Rows(1).Fixed = True
        Me.Grid1.Rows(2).Fixed = True
        Me.Grid1.Rows(3).Fixed = True
        Me.Grid1.Cols(0).Fixed = True

        RKategorieFarbe = ""
        RKatId = ""
        ' First pass: the data table (KatID) of each template row is padded so that every day from
        ' DatumAlt through DatumEnd has a record. The second pass depends on this, because it
        ' reads one record per grid row with MoveNext and never compares dates.
        rsFDAdo.MoveFirst() ' Rekord auslesen BEGIN
        Do While rsFDAdo.EOF = False
            RFDParameter = "" & rsFDAdo.Fields("FDParameter").Value
            RDBNr = "" & rsFDAdo.Fields("FDDBNr").Value
            RKategorie = "" & rsFDAdo.Fields("FDKategorie").Value
            rsBtAdo.MoveFirst()
            rsBtAdo.Find("DBNr = '" & RDBNr & "'") 'sucht nach DBNr in tblBt
            If rsBtAdo.EOF = False Then
                RKatId = "" & rsBtAdo.Fields("KatID").Value
            Else
                GoTo SPRUNG1 'Sprung zum nächsten Parameter
            End If
            ' Only consecutive template rows with the same KatID are skipped. A table that appears
            ' again later is checked again; every day is then found and nothing is added.
            If RKategorieFarbe <> RKatId Then
                RKategorieFarbe = RKatId
            Else
                GoTo SPRUNG1 'Sprung zum nächsten Parameter
            End If
            rsDatenAdo = dbOpenRs(Cn, "SELECT Datum, Datumwert FROM " & RKatId & " WHERE Datumwert >= '" & DatumAlt & "' and Datumwert <= '" & DatumEnd & "'  ORDER BY Datumwert", CursorTypeEnum.adOpenDynamic, LockTypeEnum.adLockOptimistic, CursorLocationEnum.adUseClient)
            RTime5 = CStr(DatumAlt)
            ' The loop covers gJahresTage + 1 days because DatumEnd is 1 January of the next year,
            ' so that day is padded as well.
            For C = 0 To DatumEnd - DatumAlt
                ' On an empty recordset BOF and EOF are both true, so the Find is skipped and the
                ' EOF test adds the record directly. After AddNew and Update the cursor is no
                ' longer at EOF, so the next day's search starts again from MoveFirst.
                If rsDatenAdo.EOF = False Then : rsDatenAdo.MoveFirst() : End If
                'Rekord gesucht
                If Not (rsDatenAdo.BOF And rsDatenAdo.EOF) Then rsDatenAdo.Find("Datumwert = '" & RTime5 & "' ")
                'Rekord nicht gefunden
                If rsDatenAdo.EOF = True Then ' -------------------------------------------------------------------------
                    'Rekord anfügen
                    rsDatenAdo.AddNew()
                    ' Both the day number and its text date are stored. 'dd.MM.yyy' writes the
                    ' full year for these years, for example day DatumAlt of 2024 becomes
                    ' 01.01.2024.
                    rsDatenAdo.Fields("Datumwert").Value = RTime5
                    'Datum umwandeln
                    REingabedatum = Format(Date.FromOADate(RTime5), "dd.MM.yyy")
                    rsDatenAdo.Fields("Datum").Value = REingabedatum
                    rsDatenAdo.Update()
                End If
                RTime5 = RTime5 + 1
            Next C
SPRUNG1: '--------------------------------------------------------------------
            rsFDAdo.MoveNext()
        Loop
        ' rsDatenAdo is still Nothing when every template row was skipped, and the empty Catch
        ' absorbs the error that Close then raises.
        Try
            rsDatenAdo.Close()
            rsDatenAdo = Nothing
        Catch ex As Exception
        End Try

        ' RBtTage is loaded only when a weather-key table was found. The key is read from the
        ' column named by RWetterDBNr for each day in the range.
        If RDateiTagesmittelwert <> "" Then
            rsDatenAdo = dbOpenRs(Cn, "SELECT * FROM " & RDateiTagesmittelwert & " WHERE Datumwert >= '" & DatumAlt & "' and Datumwert <= '" & DatumEnd & "'  ORDER BY Datumwert", CursorTypeEnum.adOpenDynamic, LockTypeEnum.adLockOptimistic, CursorLocationEnum.adUseClient)
            If rsDatenAdo.EOF = False Then : rsDatenAdo.MoveFirst() : End If
            LZaehlA = 0
            Do While rsDatenAdo.EOF = False
                ' RBtTage(n) holds the key of day n from 1 January and is read below as the key
                ' of grid row n + 4. A day without a record keeps an empty key. The array takes
                ' up to 401 entries, which covers the 367 days of a leap-year range.
                RBtTage(CInt(rsDatenAdo.Fields("Datumwert").Value) - DatumAlt) = "" & rsDatenAdo.Fields(RWetterDBNr).Value
                rsDatenAdo.MoveNext()
                LZaehlA = LZaehlA + 1
            Loop
            rsDatenAdo.Close()
            rsDatenAdo = Nothing
        End If

        RSpaltenzZaehler = 0
        Grid1.Rows(0).StringAlignHorz = eContentAlign.Center
        Grid1.Rows(0).Font = New Font("Microsoft Sans Serif", 7, FontStyle.Regular)
        Grid1.Cells(RSpaltenzZaehler, 1).Value = "Kategorie"

        Grid1.Rows(1).StringAlignHorz = eContentAlign.Center
        Grid1.Rows(1).Font = New Font("Microsoft Sans Serif", frmMain.SchriftGr, FontStyle.Bold)
        Grid1.Rows(1).BackColorFixed = Drawing.Color.Gray
        Grid1.Rows(1).ForeColorFixed = Drawing.Color.White
        Grid1.Cells(RSpaltenzZaehler, 2).Value = AktuJahr
        Grid1.Cells(RSpaltenzZaehler, 2).Font = New Font("Microsoft Sans Serif", 11, FontStyle.Bold)
        Grid1.Cells(RSpaltenzZaehler, 2).StringAlignHorz = eContentAlign.Center

        Grid1.Rows(2).StringAlignHorz = eContentAlign.Default
        Grid1.Rows(2).Font = New Font("Microsoft Sans Serif", frmMain.SchriftGr, FontStyle.Regular)
        Grid1.Rows(2).BackColorFixed = Drawing.Color.Gainsboro
        Grid1.Cells(RSpaltenzZaehler, 3).Value = "Dimension"

        Grid1.Rows(3).StringAlignHorz = eContentAlign.Center
        Grid1.Rows(3).StringAlignVert = eContentAlign.Center
        Grid1.Rows(3).Font = New Font("Microsoft Sans Serif", frmMain.SchriftGr - 1, FontStyle.Bold)
        Grid1.Rows(3).BackColorFixed = Drawing.Color.Gray
        Grid1.Rows(3).ForeColorFixed = Drawing.Color.White

        Grid1.Cols(0).Font = New Font("Microsoft Sans Serif", frmMain.SchriftGr - 1, FontStyle.Bold)
        Grid1.Cols(0).StringAlignHorz = eContentAlign.Near
        ' Label column: day C of the year goes into row C + 3, so C = 1 puts 1 January in row 4.
        ' The day number is turned into a text date and back through CDate to add the weekday
        ' abbreviation.
        For C = 1 To gJahresTage
            Dim PGridItem7 As GridCell = Grid1.Cells(0, C + 3)
            RTime5 = DatumAlt + C - 1
            REingabedatum = Format(Date.FromOADate(RTime5), "dd.MM.yyy")
            PGridItem7.Value = Format(CDate(REingabedatum), "dd.MM.yyyy   ddd")
            AktuMonat = Month(REingabedatum)
            AktuJahr = Year(REingabedatum)
            ' The day number is taken from the first two characters of the dd.MM text.
            AktuTag = CInt(Microsoft.VisualBasic.Left(REingabedatum, 2))
            Dim KalenderDatum As New DateTime(AktuJahr, AktuMonat, AktuTag)
            ' Today's label is inverted gray on white, which can appear only when the report year
            ' is the current year.
            If KalenderDatum.Date = Now.Date Then
                Grid1.Cells(0, C + 3).BackColorFixed = Drawing.Color.Gray
                Grid1.Cells(0, C + 3).ForeColorFixed = Drawing.Color.White
            End If
            ' Sundays close each week with a black bottom border. All other days get a Gainsboro
            ' label background, so Sunday labels keep the default colour.
            If KalenderDatum.DayOfWeek = DayOfWeek.Sunday Then
                Grid1.Rows(C + 3).CellBorderList.Add(New GridCellBorder(eCellBorderSide.Bottom, Drawing.Color.Black, 1, eDashStyle.Solid))
            Else
                Grid1.Rows(C + 3).BackColorFixed = Drawing.Color.Gainsboro
            End If
            ' A red top border marks the first day of each month except January, whose first day
            ' is already the first data row.
            If AktuTag = 1 And AktuMonat > 1 Then
                Grid1.Rows(C + 3).CellBorderList.Add(New GridCellBorder(eCellBorderSide.Top, Drawing.Color.Red, 2, eDashStyle.Solid))
                Grid1.Cells(0, C + 3).CellBorderList.Add(New GridCellBorder(eCellBorderSide.Top, Drawing.Color.Red, 2, eDashStyle.Solid))
            End If
        Next C
        ' Summary rows gJahresTage + 4 to + 8 cover all days. Rows + 9 to + 13 repeat the same
        ' figures for days with weather key 1 or 2 only.
        If Sprache = "e" Then
            Grid1.Cells(RSpaltenzZaehler, gJahresTage + 4).Value = "Sum"
            Grid1.Rows(gJahresTage + 4).BackColorCell = Drawing.Color.Gainsboro
            Grid1.Cells(RSpaltenzZaehler, gJahresTage + 5).Value = "Min-Value"
            Grid1.Rows(gJahresTage + 5).BackColorCell = Drawing.Color.WhiteSmoke
            Grid1.Cells(RSpaltenzZaehler, gJahresTage + 6).Value = "Average"
            Grid1.Rows(gJahresTage + 6).BackColorCell = Drawing.Color.WhiteSmoke
            Grid1.Cells(RSpaltenzZaehler, gJahresTage + 7).Value = "Max-Value"
            Grid1.Rows(gJahresTage + 7).BackColorCell = Drawing.Color.WhiteSmoke
            Grid1.Cells(RSpaltenzZaehler, gJahresTage + 8).Value = "Numb./ Excee."
            Grid1.Rows(gJahresTage + 8).BackColorCell = Drawing.Color.Gainsboro
            Grid1.Cells(RSpaltenzZaehler, gJahresTage + 9).Value = "DW Sum"
            Grid1.Rows(gJahresTage + 9).BackColorCell = Drawing.Color.PaleGoldenrod
            Grid1.Cells(RSpaltenzZaehler, gJahresTage + 10).Value = "DW Min-Value"
            Grid1.Rows(gJahresTage + 10).BackColorCell = Drawing.Color.LightGoldenrodYellow
            Grid1.Cells(RSpaltenzZaehler, gJahresTage + 11).Value = "DW Average"
            Grid1.Rows(gJahresTage + 11).BackColorCell = Drawing.Color.LightGoldenrodYellow
            Grid1.Cells(RSpaltenzZaehler, gJahresTage + 12).Value = "DW Max-Value"
            Grid1.Rows(gJahresTage + 12).BackColorCell = Drawing.Color.LightGoldenrodYellow
            Grid1.Cells(RSpaltenzZaehler, gJahresTage + 13).Value = "DW Numb./ Excee."
            Grid1.Rows(gJahresTage + 13).BackColorCell = Drawing.Color.PaleGoldenrod
        Else
            Grid1.Cells(RSpaltenzZaehler, gJahresTage + 4).Value = "Summe"
            Grid1.Rows(gJahresTage + 4).BackColorCell = Drawing.Color.Gainsboro
            Grid1.Cells(RSpaltenzZaehler, gJahresTage + 5).Value = "Min-Wert"
            Grid1.Rows(gJahresTage + 5).BackColorCell = Drawing.Color.WhiteSmoke
            Grid1.Cells(RSpaltenzZaehler, gJahresTage + 6).Value = "Mittelwert"
            Grid1.Rows(gJahresTage + 6).BackColorCell = Drawing.Color.WhiteSmoke
            Grid1.Cells(RSpaltenzZaehler, gJahresTage + 7).Value = "Max-Wert"
            Grid1.Rows(gJahresTage + 7).BackColorCell = Drawing.Color.WhiteSmoke
            Grid1.Cells(RSpaltenzZaehler, gJahresTage + 8).Value = "Anz. (Überschr.)"
            Grid1.Rows(gJahresTage + 8).BackColorCell = Drawing.Color.Gainsboro
            Grid1.Cells(RSpaltenzZaehler, gJahresTage + 9).Value = "TW Summe"
            Grid1.Rows(gJahresTage + 9).BackColorCell = Drawing.Color.PaleGoldenrod
            Grid1.Cells(RSpaltenzZaehler, gJahresTage + 10).Value = "TW Min-Wert"
            Grid1.Rows(gJahresTage + 10).BackColorCell = Drawing.Color.LightGoldenrodYellow
            Grid1.Cells(RSpaltenzZaehler, gJahresTage + 11).Value = "TW Mittelwert"
            Grid1.Rows(gJahresTage + 11).BackColorCell = Drawing.Color.LightGoldenrodYellow
            Grid1.Cells(RSpaltenzZaehler, gJahresTage + 12).Value = "TW Max-Wert"
            Grid1.Rows(gJahresTage + 12).BackColorCell = Drawing.Color.LightGoldenrodYellow
            Grid1.Cells(RSpaltenzZaehler, gJahresTage + 13).Value = "TW Anz.(Überschr.)"
            Grid1.Rows(gJahresTage + 13).BackColorCell = Drawing.Color.PaleGoldenrod
        End If
        ' Second pass: RSpaltenzZaehler starts at 1 and advances for every template row, including
        ' rows skipped at SPRUNG3. Each column therefore stays tied to its template position, and
        ' a skipped column stays blank.
        RSpaltenzZaehler = 1
        rsFDAdo.MoveFirst() ' Rekord auslesen BEGIN
        Do While rsFDAdo.EOF = False ' -------------------------------------------------------------------------
            ToolStripProgressBar1.Value = RSpaltenzZaehler
            ' RKategorie1 holds the previous column's category. For the first column it holds the
            ' value left by the first pass, which is the last template row's category.
            RKategorie1 = RKategorie
            RKategorie = "" & rsFDAdo.Fields("FDKategorie").Value
            RParameter = "" & rsFDAdo.Fields("FDParameter").Value
            RDBNr = "" & rsFDAdo.Fields("FDDBNr").Value
            RVorlagenName = "" & rsFDAdo.Fields("FDVorlagenName").Value
            rsBtAdo.MoveFirst() ' Rekord auslesen BEGIN
            rsBtAdo.Find("DBNr = '" & RDBNr & "' ")
            ' A DBNr missing from tblBt skips the column entirely, and no data table is opened for
            ' it.
            If rsBtAdo.EOF Then
                GoTo SPRUNG3 '---------------------------------------------
            Else
                RSpaltenbreite = "" & rsBtAdo.Fields("MBSpaltenBr").Value
                If RSpaltenbreite = Nothing Then : RSpaltenbreite = "" : End If
                RDatenKatId = "" & rsBtAdo.Fields("KatID").Value
                RParameterZuweisung = "" & rsBtAdo.Fields("ParameterZuweisung").Value
                REinheitZeile = "" & rsBtAdo.Fields("eEinheit").Value 'Einheiten holen
                RGrenzwertMax = "" & rsBtAdo.Fields("eGrenzwertMax").Value
                RGrenzwertMaxTW = "" & rsBtAdo.Fields("eGrenzwertMaxTW").Value
                RGrenzwertMin = "" & rsBtAdo.Fields("eGrenzwertMin").Value
                ' In English mode, decimal commas in the limits become points, the same conversion
                ' applied to each value below. Limits and values are then compared in the same
                ' notation.
                If Sprache = "e" Then
                    RGrenzwertMax = Replace(RGrenzwertMax, ",", ".")
                    RGrenzwertMaxTW = Replace(RGrenzwertMaxTW, ",", ".")
                    RGrenzwertMin = Replace(RGrenzwertMin, ",", ".")
                End If
                RKommaStellen = "" & rsBtAdo.Fields("eKommaStellen").Value
                ' An empty precision or type defaults to '0', meaning no decimal places and the
                ' numeric type that collects statistics.
                If RKommaStellen = "" Then : RKommaStellen = "0" : End If
                RTyp = "" & rsBtAdo.Fields("eTyp").Value
                If RTyp = "" Then : RTyp = "0" : End If
                RFormel = "" & rsBtAdo.Fields("eFormel").Value
                ck3 = "" & rsBtAdo.Fields("ck3").Value
                ck4 = "" & rsBtAdo.Fields("ck4").Value
                ck9 = "" & rsBtAdo.Fields("ck9").Value
                ck11 = "" & rsBtAdo.Fields("ck11").Value
                ck13 = "" & rsBtAdo.Fields("ck13").Value
                ck14 = "" & rsBtAdo.Fields("ck14").Value
                ck19 = "" & rsBtAdo.Fields("ck19").Value
                RSum = 0
                RZaehler = 0
                ' Min and max start at sentinels of plus and minus one billion. If a sentinel is
                ' still in place after the loop, no numeric value was seen and the summary cell is
                ' left blank.
                RMin = 1000000000
                RMax = -1000000000
                RMittel = 0
                RDWSum = 0
                RDWZaehler = 0
                RDWMin = 1000000000
                RDWMax = -1000000000
                RDWMittel = 0
                RAnzExceed1 = 0
                RDWAnzExceed1 = 0
                RWert = "0"
                ' GenauigkeitsString stays '#' when no numeric value occurs or eKommaStellen is
                ' above 4.
                GenauigkeitsString = "#"
            End If
            rsDatenAdo = dbOpenRs(Cn, "SELECT * FROM " & RDatenKatId & " WHERE Datumwert >= '" & DatumAlt & "' and Datumwert <= '" & DatumEnd & "'  ORDER BY Datumwert", CursorTypeEnum.adOpenDynamic, LockTypeEnum.adLockOptimistic, CursorLocationEnum.adUseClient)
            If rsDatenAdo.EOF = False Then : rsDatenAdo.MoveFirst() : End If
            Grid1.Cells(RSpaltenzZaehler, 0).Value = RSpaltenzZaehler
            Grid1.Cells(RSpaltenzZaehler, 1).Value = RKategorie
            Grid1.Cells(RSpaltenzZaehler, 2).Value = RParameter
            Grid1.Cells(RSpaltenzZaehler, 3).Value = REinheitZeile ' mg/l
            ' RKategCount1 toggles between 35 and 0 each time the category differs from the
            ' previous column, so colours alternate by category group. For example, A, A, B with a
            ' change at the first A gives 35, 35, 0: KatFarbe1 for A and KatFarbe2 for B.
            If RKategorie1 <> RKategorie Then
                RKategCount1 = RKategCount1 + 35
                If RKategCount1 = 70 Then
                    RKategCount1 = RKategCount1 - 70
                End If
            End If
            If RKategCount1 = 35 Then : Grid1.Cells(RSpaltenzZaehler, 2).BackColorFixed = KatFarbe1 : Else : Grid1.Cells(RSpaltenzZaehler, 2).BackColorFixed = KatFarbe2 : End If
            If RFormel <> "" Then
                Grid1.Cols(RSpaltenzZaehler).BackColorCell = FormelFarbe
                Grid1.Cols(RSpaltenzZaehler).StringAlignHorz = eContentAlign.Center
            End If
            C = 4
            ' For ck14 a gray two-pixel left border is used; only when ck14 is not set does ck13
            ' give a thin black one. A formula alone adds no border.
            If ck14 = "1" Or ck13 = "1" Or RFormel <> "" Then
                If ck14 = "1" Then
                    Grid1.Cols(RSpaltenzZaehler).CellBorderList.Add(New GridCellBorder(eCellBorderSide.Left, Drawing.Color.Gray, 2, eDashStyle.Solid))
                Else
                    If ck13 = "1" Then
                        Grid1.Cols(RSpaltenzZaehler).CellBorderList.Add(New GridCellBorder(eCellBorderSide.Left, Drawing.Color.Black, 1, eDashStyle.Solid))
                    End If
                End If
            End If
            ' Day rows 4 to gJahresTage + 3 are filled from one record each, in Datumwert order.
            ' This alignment holds only because the first pass gave every day a record. The extra
            ' record for 1 January of the next year is never read.
            For C = 4 To gJahresTage + 3 'Datenwerte eintragen =============================================================================================
                RWert = "" & rsDatenAdo.Fields(RDBNr).Value
                If Sprache = "e" Then
                    RWert = Replace(RWert, ",", ".")
                End If
                ' RKommaStellen is a string compared with numbers, so '2' selects '0.00'. Text
                ' that is not numeric is shown as it is and leaves the format unchanged.
                If IsNumeric(RWert) And RKommaStellen = 0 Then
                    GenauigkeitsString = "0"
                ElseIf IsNumeric(RWert) And RKommaStellen = 1 Then
                    GenauigkeitsString = "0.0"
                ElseIf IsNumeric(RWert) And RKommaStellen = 2 Then
                    GenauigkeitsString = "0.00"
                ElseIf IsNumeric(RWert) And RKommaStellen = 3 Then
                    GenauigkeitsString = "0.000"
                ElseIf IsNumeric(RWert) And RKommaStellen = 4 Then
                    GenauigkeitsString = "0.0000"
                End If
                If IsNumeric(RWert) Then
                    RWert = Format(CDbl(RWert), GenauigkeitsString)
                End If
                Grid1.Cells(RSpaltenzZaehler, C).Value = RWert
                ' Only type '0' collects sum, min, max, mean and limit checks. RWert is already
                ' the formatted text, so the arithmetic works with the rounded value.
                If RTyp = "0" Then
                    If IsNumeric(RWert) Then
                        RSum = RSum + RWert
                        RZaehler = RZaehler + 1
                    End If
                    If IsNumeric(RWert) Then
                        If RWert < RMin Then : RMin = RWert : End If
                    End If
                    If IsNumeric(RWert) Then
                        If RWert > RMax Then : RMax = RWert : End If
                    End If
                    ' A zero mean is shown as empty, so a column whose values sum to zero shows no
                    ' mean.
                    If RZaehler <> 0 Then : RMittel = RSum / RZaehler : End If
                    ' When ck9 is '1', values above eGrenzwertMax and values below eGrenzwertMin
                    ' both add to RAnzExceed1 and turn red.
                    If IsNumeric(RGrenzwertMax) And IsNumeric(RWert) And ck9 = "1" Then
                        If CDbl(RGrenzwertMax) < RWert Then
                            RAnzExceed1 = RAnzExceed1 + 1
                            Grid1.Cells(RSpaltenzZaehler, C).ForeColorCell = Drawing.Color.Red
                        End If
                    End If
                    If IsNumeric(RGrenzwertMin) And IsNumeric(RWert) And ck9 = "1" Then
                        If CDbl(RGrenzwertMin) > RWert Then
                            RAnzExceed1 = RAnzExceed1 + 1
                            Grid1.Cells(RSpaltenzZaehler, C).ForeColorCell = Drawing.Color.Red
                        End If
                    End If
                    ' Row 4 is day offset 0, so RBtTage(C - 4) is the weather key of this row's
                    ' day. Keys '1' and '2' also feed the TW statistics, which check only the
                    ' maximum limit eGrenzwertMaxTW.
                    If RBtTage(C - 4) = "1" Or RBtTage(C - 4) = "2" Then
                        ' With ck3 set, each non-empty value on such a day gets the TWFarbe
                        ' background.
                        If ck3 = "1" And RWert <> "" Then
                            Grid1.Cells(RSpaltenzZaehler, C).BackColorCell = TWFarbe
                        End If
                        If IsNumeric(RWert) Then
                            RDWSum = RDWSum + RWert
                            RDWZaehler = RDWZaehler + 1
                        End If
                        If IsNumeric(RWert) Then
                            If RWert < RDWMin Then : RDWMin = RWert : End If
                        End If
                        If IsNumeric(RWert) Then
                            If RWert > RDWMax Then : RDWMax = RWert : End If
                        End If
                        If RDWZaehler <> 0 Then : RDWMittel = RDWSum / RDWZaehler : End If
                        If IsNumeric(RGrenzwertMaxTW) And IsNumeric(RWert) And ck9 = "1" Then
                            If CDbl(RGrenzwertMaxTW) < RWert Then
                                RDWAnzExceed1 = RDWAnzExceed1 + 1
                                Grid1.Cells(RSpaltenzZaehler, C).ForeColorCell = Drawing.Color.Red
                            End If
                        End If
                    End If
                Else
                    ' For the type-2 parameter assigned 'Methylenblau_Probe', RAnzExceed1 counts
                    ' numeric entries and RZaehler counts non-empty ones. No sum, minimum or
                    ' maximum is kept for it.
                    If RTyp = "2" And RParameter = RFarbeParameterZuweisung Then
                        If IsNumeric(RWert) Then
                            RAnzExceed1 = RAnzExceed1 + 1
                        End If
                        If RWert <> "" Then : RZaehler = RZaehler + 1 : End If
                    End If
                End If
                rsDatenAdo.MoveNext()
            Next C '=======================================================================================================================================================
            ' Summary values are formatted with the last precision chosen in the column's loop.
            rsDatenAdo.Close()
            rsDatenAdo = Nothing
            '--------------------
            If RSum = 0 Or ck4 <> "1" Then
                ' The sum is shown only when ck4 is '1' and the sum is not zero.
                Grid1.Cells(RSpaltenzZaehler, gJahresTage + 4).Value = ""
            Else
                Grid1.Cells(RSpaltenzZaehler, gJahresTage + 4).Value = Format(RSum, GenauigkeitsString)
            End If
            If RMin = 1000000000 Then
                Grid1.Cells(RSpaltenzZaehler, gJahresTage + 5).Value = ""
            Else
                Grid1.Cells(RSpaltenzZaehler, gJahresTage + 5).Value = Format(RMin, GenauigkeitsString)
            End If
            If RMittel = 0 Then
                Grid1.Cells(RSpaltenzZaehler, gJahresTage + 6).Value = ""
            Else
                Grid1.Cells(RSpaltenzZaehler, gJahresTage + 6).Value = Format(RMittel, GenauigkeitsString)
            End If
            If RMax = -1000000000 Then
                Grid1.Cells(RSpaltenzZaehler, gJahresTage + 7).Value = ""
            Else
                Grid1.Cells(RSpaltenzZaehler, gJahresTage + 7).Value = Format(RMax, GenauigkeitsString)
            End If
            ' The count row shows the number of numeric values, followed by the exceedance count
            ' and the limit when there was any exceedance. For example, 300 values with 4 above
            ' 2.5 give '300 (4>2.5)'. The text names eGrenzwertMax even when some exceedances came
            ' from the minimum limit.
            If RAnzExceed1 = 0 Then
                If RZaehler = 0 Then
                    Grid1.Cells(RSpaltenzZaehler, gJahresTage + 8).Value = ""
                Else : Grid1.Cells(RSpaltenzZaehler, gJahresTage + 8).Value = RZaehler
                End If
            Else
                If RZaehler = 0 Then
                    Grid1.Cells(RSpaltenzZaehler, gJahresTage + 8).Value = ""
                Else : Grid1.Cells(RSpaltenzZaehler, gJahresTage + 8).Value = RZaehler & " (" & RAnzExceed1 & ">" & RGrenzwertMax & ")"
                End If
            End If
            ' The TW summary rows follow the same rules, using the TW accumulators and
            ' eGrenzwertMaxTW in the count text.
            If RDWSum = 0 Or ck4 <> "1" Then
                Grid1.Cells(RSpaltenzZaehler, gJahresTage + 9).Value = ""
            Else
                Grid1.Cells(RSpaltenzZaehler, gJahresTage + 9).Value = Format(RDWSum, GenauigkeitsString)
            End If
            If RDWMin = 1000000000 Then
                Grid1.Cells(RSpaltenzZaehler, gJahresTage + 10).Value = ""
            Else
                Grid1.Cells(RSpaltenzZaehler, gJahresTage + 10).Value = Format(RDWMin, GenauigkeitsString)
            End If
            If RDWMittel = 0 Then
                Grid1.Cells(RSpaltenzZaehler, gJahresTage + 11).Value = ""
            Else
                Grid1.Cells(RSpaltenzZaehler, gJahresTage + 11).Value = Format(RDWMittel, GenauigkeitsString)
            End If
            If RDWMax = -1000000000 Then
                Grid1.Cells(RSpaltenzZaehler, gJahresTage + 12).Value = ""
            Else
                Grid1.Cells(RSpaltenzZaehler, gJahresTage + 12).Value = Format(RDWMax, GenauigkeitsString)
            End If
            If RDWAnzExceed1 = 0 Then
                If RDWZaehler = 0 Then
                    Grid1.Cells(RSpaltenzZaehler, gJahresTage + 13).Value = ""
                Else : Grid1.Cells(RSpaltenzZaehler, gJahresTage + 13).Value = RDWZaehler
                End If
            Else
                If RDWZaehler = 0 Then
                    Grid1.Cells(RSpaltenzZaehler, gJahresTage + 13).Value = ""
                Else : Grid1.Cells(RSpaltenzZaehler, gJahresTage + 13).Value = RDWZaehler & " (" & RDWAnzExceed1 & ">" & RGrenzwertMaxTW & ")"
                End If
            End If
            ' A remark column is auto-sized to its content, then fixed and widened by 30. A width
            ' from MBSpaltenBr set just below overrides this.
            If RParameterZuweisung = "Bemerkungen" Then
                Grid1.Cols(RSpaltenzZaehler).AutoWidth = eWidthType.AutoWidth
                Grid1.Cols(RSpaltenzZaehler).StringAlignHorz = eContentAlign.Near
                Grid1.Cols(RSpaltenzZaehler).AutoWidth = eWidthType.None
                Grid1.Cols(RSpaltenzZaehler).Width = Grid1.Cols(RSpaltenzZaehler).Width + 30
            End If
            ' The stored column width is a string and is converted to a number when assigned.
            If RSpaltenbreite <> "" Then
                Grid1.Cols(RSpaltenzZaehler).Width = RSpaltenbreite
            End If
SPRUNG3:    ' ------------------------------------------------------------------------------------------------------
            ' The counter advances here so that skipped template rows still use up their column.
            RSpaltenzZaehler = RSpaltenzZaehler + 1
            rsFDAdo.MoveNext()
        Loop
        ' All three recordsets are closed here because they are shared fields of the form.
        rsFDAdo.Close()
        rsFDAdo = Nothing
        rsBtAdo.Close()
        rsBtAdo = Nothing
        ToolStripProgressBar1.Visible = False
        ToolStripProgressBar1.Value = 0
        Grid1.Rows(0).AutoHeight = eHeightType.AutoHeight
        Grid1.Rows(1).AutoHeight = eHeightType.AutoHeight
        ' Row 1 merges adjacent equal cells, so neighbouring columns of the same category share
        ' one cell.
        Grid1.Rows(1).CellMerge = True
        Grid1.Rows(2).AutoHeight = eHeightType.AutoHeight
        '------------------------------------------
        Grid1.Rows(2).StringAlignHorz = eContentAlign.Default
        Grid1.Rows(3).Height = 23
        ' Every day and summary row, from row 4 to gJahresTage + 13 (the last row added), gets
        ' height 19.
        For C = 4 To gJahresTage + 13 Step 1
            Grid1.Rows(C).Height = 19
        Next
        ' A black line separates the last day row from the summary rows.
        Grid1.Rows(gJahresTage + 4).CellBorderList.Add(New GridCellBorder(eCellBorderSide.Top, Drawing.Color.Black, 1, eDashStyle.Solid))
        ' Column 0 is auto-sized to its labels, then fixed and widened by 10.
        Grid1.Cols(0).AutoWidth = eWidthType.AutoWidth
        Grid1.Cols(0).AutoWidth = eWidthType.None
        Grid1.Cols(0).Width = Grid1.Cols(0).Width + 10
        Grid1.Cols(0).StringAlignHorz = eContentAlign.Near

    End Sub


End Class
