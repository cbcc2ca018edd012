' Builds the daily report grid GridTB for the day selected in MonthCalendar1 from the report
' template chosen in ListBoxTag. The template rows in tblFD name one measurement table per
' parameter. That day's rows from each table are copied into the helper table tblTB, and the
' distinct times there become the grid rows. Each template row becomes one grid column with its
' values and limit highlighting, plus running statistics kept per column. A second pass writes a
' fixed block of summary rows below the data, positioned from TBParamt3. The method also creates a
' missing parameter table and then asks for a restart.
Imports ObreRix.clsClipboard
Imports System.Data.OleDb
Imports System.Windows.Forms.DataVisualization.Charting

Partial Public Class frmBericht
    Inherits System.Windows.Forms.Form


#Region "Me.TBLaden"
    Public Sub TBLaden()

        Dim Zeit As TimeSpan
        Dim StartDate As DateTime
        Dim Datum As Date
        Dim a1 As DateTime
        Dim vbDtmUhrzeit As Date
        Dim myDate As Date
        Dim AnzWerte As Integer
        Dim ColumnCount As Integer
        Dim Anzahl As Integer
        Dim RowNr As Integer
        Dim ColumnNr As Integer
        Dim xDBNrZeile As Integer
        Dim Columns As Integer
        Dim GridZeile As Integer
        Dim TBPZeile As Integer
        Dim TBParamt1 As Integer
        Dim TBParamt2 As Integer
        Dim TBParamt3 As Integer
        Dim CounterDBNr As Integer
        Dim tbDoubleDatum As Integer
        Dim tbDezimalZahl As Integer
        Dim RowCount As Integer
        Dim y As Integer
        Dim Anzahl2 As Integer
        Dim tbStdZähler As Integer
        Dim KatZweiteZeile As Integer
        Dim tbStartdatumDouble As Double
        Dim tbEnddatumDouble As Double
        Dim Arraywert As Double
        Dim ArrayGesamtDbl As Double
        Dim MittelWert As Double
        Dim WertArrayMax As Double
        Dim WertArrayMin As Double
        Dim WertMax As Double
        Dim WertMin As Double
        Dim WertMittel As Double
        Dim WertDbl As Double
        Dim tbGldWert As Double
        Dim tbGldMinWert As Double
        Dim ck3 As String
        Dim ck4 As String
        Dim ck9 As String
        Dim ck11 As String
        Dim ck13 As String
        Dim ck14 As String
        Dim eFormel As String
        Dim tbGrenzwert As String
        Dim tbGrenzwertTW As String
        Dim tbGrenzwertMin As String
        Dim eKommastellen As String
        Dim eTyp As String
        Dim eEinheit As String
        Dim t As String
        Dim ParName As String
        Dim ParamZuweisung As String
        Dim DBNrStr As String
        Dim VorlagenNr As String
        Dim AuswertarName As String
        Dim PräfixStr As String
        Dim tbMinutenWert As String
        Dim DatumUhrzeitStr As String
        Dim KatName As String
        Dim LastKat As String
        Dim KatID As String
        Dim HierDBName As String
        Dim TBParamtSec As String
        Dim myDate1 As String
        Dim myDate2 As String
        Dim DatumUhrzeitVorTagStr As String
        Dim tbDtmUhrzeit As String
        Dim Wert As String
        Dim tbWert As String
        Dim Testfeld As String

        ' The per-parameter statistics declared below are reset for each template row and copied
        ' into the column-indexed arrays before the next one starts.
        Dim myTBColumn As New ADOX.Column
        ' Window size for the sliding mean, derived from the number of rows a parameter has for
        ' the day.
        Dim AnzInArry As Double = 0
        Dim ReadRecordsTBR As Integer = 0
        ' Sliding window of the most recent numeric values of one parameter; it is cleared for
        ' each template row.
        Dim tbInhaltListe As New System.Collections.ArrayList
        ' These arrays are indexed by ColumnNr, starting at 1. They carry each column's statistics
        ' as text from the fill loop to the summary loop, where CDbl and CInt parse them back with
        ' the same culture that ToString used.
        Dim tbSumWert(100000) As String
        Dim tbMinWert(100000) As String
        Dim tbMittelWert(100000) As String
        Dim AW(100000) As String
        Dim ÜW(100000) As String
        Dim tbMaxWert(100000) As String
        Dim AnzahlWerte(100000) As String
        Dim AnzahlÜberschreitungen(100000) As String
        Dim VN(100000) As String
        Dim ck4Wert(100000) As String
        ' FDDBNr of each template row, in FDIndex order; indices run 0 to 1000, so a template with
        ' more than 1001 rows would raise an index error.
        Dim DBNrADONTBTem(1000) As String
        Dim TestDate As String = ""

        Anzahl = 0

        ' The wait cursor is reset on every exit path below, including both early Exit Sub
        ' branches.
        Me.Cursor = Cursors.WaitCursor

        RowCount = 0
        PräfixStr = ""
        LastKat = ""
        KatName = ""

        'Statt Startdate und Enddate nur den Global AktuTag, AktuMonat und AktuJahr benutzen
        AktuJahr = MonthCalendar1.SelectionStart.Year
        AktuMonat = MonthCalendar1.SelectionStart.Month
        AktuTag = MonthCalendar1.SelectionStart.Day
        Zeit = MonthCalendar1.SelectionStart.TimeOfDay

        ' Date part of the selection, used for the header cell and combined with each time label
        ' when values are looked up.
        Datum = MonthCalendar1.SelectionRange.Start


        ' Assigning the concatenated day.month.year text to a DateTime converts it with the
        ' current culture's date parsing.
        StartDate = AktuTag & "." & AktuMonat & "." & AktuJahr

#Region "BtnFlag is Tagesbericht?"
        ' Only a daily report (BtnFlag "Tag") is built; any other flag leaves the method at once.
        If BtnFlag = "Tag" Then
            ' Apostrophes in the template name are doubled so the name stays inside the SQL string
            ' literal; rows come back in FDIndex order, which fixes the column order.
            rsFDAdo = dbOpenRs(Cn, "SELECT * FROM tblFD WHERE FDBericht = 'T' and FDVorlagenname = '" & Replace(ListBoxTag.SelectedItem & "", "'", "''") & "' order by FDIndex ", ADODB.CursorTypeEnum.adOpenDynamic, ADODB.LockTypeEnum.adLockOptimistic, ADODB.CursorLocationEnum.adUseClient)
            ' BOF right after opening means the template has no rows.
            If rsFDAdo.BOF Then
                If Sprache = "e" Then
                    MsgBox("Not selected a daily report", MsgBoxStyle.Exclamation, "Error")
                Else
                    MsgBox("Kein Tagesbericht ausgewählt", MsgBoxStyle.Exclamation, "Fehler")
                End If
                Me.Cursor = Cursors.Default
                Exit Sub
            End If

            xDBNrZeile = 0

            'tblFD temporäre Tabelle laden und Parameter DBNr auslesen
            If Not rsFDAdo.EOF Then rsFDAdo.MoveFirst()

            ' Collects the FDDBNr of each template row; Anzahl ends up as the template row count
            ' and bounds both table passes below.
            Do Until rsFDAdo.EOF = True
                DBNrADONTBTem(xDBNrZeile) = rsFDAdo.Fields("FDDBNr").Value & ""
                Anzahl += 1
                xDBNrZeile += 1

                rsFDAdo.MoveNext()
            Loop
            ' MoveFirst then MoveLast makes RecordCount reliable before it is used as the grid
            ' column count; rsFDAdo stays open and is walked again when the columns are filled.
            rsFDAdo.MoveFirst()
            rsFDAdo.MoveLast()
            ColumnCount = rsFDAdo.RecordCount
        Else : Me.Cursor = Cursors.Default : Exit Sub
        End If
#End Region

        ToolStripStatusLabel1.Text = "Berechne Zeitraster"
        Me.Refresh()

        'Hilfstabelle tblTB löschen (Tagesbericht)
        Testfeld = ""

        rsDatenAdo = dbOpenRsTBL(CnTBTemp, "tblTB", ADODB.CursorTypeEnum.adOpenDynamic, ADODB.LockTypeEnum.adLockOptimistic, ADODB.CursorLocationEnum.adUseClient)

        ' Empties tblTB so rows from an earlier report do not mix with this day's data; MoveNext
        ' after Delete advances past the deleted record.
        Do While rsDatenAdo.EOF = False
            rsDatenAdo.Delete(ADODB.AffectEnum.adAffectCurrent)
            rsDatenAdo.MoveNext()
        Loop
        rsDatenAdo.Close()
        rsDatenAdo = Nothing


        ' One column per template row plus column 0, which holds the row labels and time stamps.
        GridTB.AddCols(ColumnCount + 1)
        GridTB.AddRows(22)

        GridTB.Cols(0).Fixed = False
        GridTB.EndEdit()
        GridTB.ControlEditInfo.Control = Nothing

        ' Rows 0 to 3 form the fixed header: row 0 holds the column number, row 1 the category,
        ' row 2 the parameter name and row 3 the unit. Column 0 shows the date caption, the date
        ' and the time caption in those rows.
        GridTB.Rows(0).Fixed = True
        GridTB.Rows(1).Fixed = True
        GridTB.Rows(2).Fixed = True
        GridTB.Rows(3).Fixed = True

        GridTB.Rows(0).StringAlignHorz = dalneVia.eContentAlign.Center
        GridTB.Rows(0).Font = New Font("Microsoft Sans Serif", 7, FontStyle.Regular)
        If Sprache = "e" Then
            GridTB.Cells(0, 1).Value = "Date"
        Else : GridTB.Cells(0, 1).Value = "Datum"
        End If

        GridTB.Rows(1).StringAlignHorz = dalneVia.eContentAlign.Center
        GridTB.Rows(1).Font = New Font("Microsoft Sans Serif", frmMain.SchriftGr, FontStyle.Bold)
        GridTB.Rows(1).BackColorFixed = Color.Gray
        GridTB.Rows(1).ForeColorFixed = Color.White


        GridTB.Cells(0, 2).Value = Format(Datum, "dd.MM.yyyy")
        GridTB.Cells(0, 2).Font = New Font("Microsoft Sans Serif", 11, FontStyle.Bold)
        GridTB.Cells(0, 2).StringAlignHorz = dalneVia.eContentAlign.Center

        GridTB.Rows(2).StringAlignHorz = dalneVia.eContentAlign.Center
        GridTB.Rows(2).Font = New Font("Microsoft Sans Serif", frmMain.SchriftGr, FontStyle.Regular)
        GridTB.Rows(2).BackColorFixed = Color.WhiteSmoke

        If Sprache = "e" Then
            GridTB.Cells(0, 3).Value = "Time"
        Else : GridTB.Cells(0, 3).Value = "Uhrzeit"
        End If
        GridTB.Rows(3).StringAlignHorz = dalneVia.eContentAlign.Center
        GridTB.Rows(3).StringAlignVert = dalneVia.eContentAlign.Center
        GridTB.Rows(3).Font = New Font("Microsoft Sans Serif", frmMain.SchriftGr, FontStyle.Bold)
        GridTB.Rows(3).BackColorFixed = Color.Gray
        GridTB.Rows(3).ForeColorFixed = Color.White

        GridTB.Cols(0).Font = New Font("Microsoft Sans Serif", frmMain.SchriftGr, FontStyle.Bold)
        GridTB.Cols(0).StringAlignHorz = dalneVia.eContentAlign.Near

        'DBNr - vom Anzahl erhalten und rückwärts im Raster laden  (Spalte)
        RowNr = 1
        TestDate = CStr(0)

        ' a1 is the following day.
        a1 = DateAdd(DateInterval.Day, 1, StartDate.Date)

        myDate2 = StartDate.Date.ToString
        myDate1 = a1.Date.ToString

        tbStartdatumDouble = CDate(StartDate.Date).ToOADate
        tbEnddatumDouble = CDate(a1.Date).ToOADate

        ' ToOADate of a midnight value is a whole number of days, so CInt yields that day number
        ' exactly; as text it is the DatumWert key that selects a day's rows in every parameter
        ' table and in tblTB.
        tbDoubleDatum = CInt(tbStartdatumDouble)
        TBParamt1 = 0
        TBParamt3 = 0
        tbDezimalZahl = 0
        DatumUhrzeitVorTagStr = ""

        Dim bufInhalt As String = ""
        DatumUhrzeitVorTagStr = tbStartdatumDouble.ToString

#Region "Die Parameterzuweisung prüfen und löschen, falls kein Wert vorhanden ist"
        Try
            ' First pass over the parameter tables: each one is named by its DBNr, and only rows
            ' whose DatumWert equals the selected day number are read.
            For CounterDBNr = 0 To Anzahl - 1
                DBNrStr = DBNrADONTBTem(CounterDBNr)
                Try
                    rsDatenAdo = dbOpenRs(CnTB, "SELECT * FROM " & DBNrStr & "  WHERE DatumWert = '" & tbDoubleDatum.ToString & "'  ORDER BY DatumZeit asc", ADODB.CursorTypeEnum.adOpenDynamic, ADODB.LockTypeEnum.adLockOptimistic, ADODB.CursorLocationEnum.adUseClient)
                    ' This flag is not set in this method; when it is found set after the open,
                    ' the table named DBNrStr is created with the ID, dblDatumUhrzeit, DatumWert,
                    ' DatumZeit, DBNr and Wert columns, and a restart request is recorded for the
                    ' end of the method.
                    If TB_FehlerDBNrFehltInTblFD = True Then
                        TB_FehlerDBNrFehltInTblFD = False
                        TB_BerichtMussNeuStarten = True

                        'Tastsache sollte die Tabelle nicht vorhanden sein, ist hier der Code
                        '+++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++
                        Dim myTBCatalog As New ADOX.Catalog
                        myTBCatalog.ActiveConnection = CnTB
                        Dim myTable As New ADOX.Table
                        With myTable
                            .Name = DBNrStr
                            .ParentCatalog = myTBCatalog

                            'AddCol Nr.
                            .Columns.Append("ID", ADOX.DataTypeEnum.adInteger)
                            With .Columns("ID")
                                .Properties("Description").Value = "ID Autowert"
                                ' ID is made an auto-increment integer; the remaining columns are
                                ' text columns that allow empty strings and nulls.
                                .Properties("Autoincrement").Value = True
                            End With

                            'AddCol Datum und Uhrzeit
                            .Columns.Append("dblDatumUhrzeit", ADOX.DataTypeEnum.adWChar, 25)
                            With .Columns("dblDatumUhrzeit")
                                .Properties("Description").Value = "dblDatumUhrzeit"
                                .Properties("Jet OLEDB:Allow Zero Length").Value = True
                                .Properties("Nullable").Value = True
                            End With

                            .Columns.Append("DatumWert", ADOX.DataTypeEnum.adWChar, 5)
                            With .Columns("DatumWert")
                                .Properties("Description").Value = "DatumWert long"
                                .Properties("Jet OLEDB:Allow Zero Length").Value = True
                                .Properties("Nullable").Value = True
                            End With

                            .Columns.Append("DatumZeit", ADOX.DataTypeEnum.adWChar, 25)
                            With .Columns("DatumZeit")
                                .Properties("Description").Value = "DatumUhrzeit double"
                                .Properties("Jet OLEDB:Allow Zero Length").Value = True
                                .Properties("Nullable").Value = True
                            End With

                            .Columns.Append("DBNr", ADOX.DataTypeEnum.adWChar, 6)
                            With .Columns("DBNr")
                                .Properties("Description").Value = "DBNr Parameter"
                                .Properties("Jet OLEDB:Allow Zero Length").Value = True
                                .Properties("Nullable").Value = True
                            End With
                            .Columns.Append("Wert", ADOX.DataTypeEnum.adWChar, 50)
                            With .Columns("Wert")
                                .Properties("Description").Value = "Wert"
                                .Properties("Jet OLEDB:Allow Zero Length").Value = True
                                .Properties("Nullable").Value = True
                            End With
                        End With
                        myTBCatalog.Tables.Append(myTable)

                        myTable = Nothing

                        myTBCatalog.ActiveConnection = Nothing
                        myTBCatalog = Nothing
                        '+++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++
                    End If
                Catch EX As Exception
                    ' An error while opening or creating skips the rest of this parameter and
                    ' continues with the next DBNr at MyCatch.
                    GoTo MyCatch
                End Try
                ' Permanently deletes this day's rows with an empty Wert from the parameter table,
                ' so neither the copy nor the time raster sees them.
                Do While rsDatenAdo.EOF = False
                    If rsDatenAdo.EOF = False Then
                        tbWert = rsDatenAdo.Fields("Wert").Value & ""
                        If tbWert = "" Then
                            rsDatenAdo.Delete(ADODB.AffectEnum.adAffectCurrent)
                        End If
                    End If
                    rsDatenAdo.MoveNext()
                Loop  'rsDatenAdo

                rsDatenAdo.Close()
                rsDatenAdo = Nothing
' Jump target for a failed parameter; Next carries on with the following DBNr.
MyCatch:
            Next  'CounterDBNr
        Catch EX As Exception
        End Try
#End Region 'Parameterzuweisung

        CounterDBNr = 0
        ' Second pass copies the remaining rows of the day from every parameter table into tblTB,
        ' so times and values can then be queried from one table.
        For CounterDBNr = 0 To Anzahl - 1
            DBNrStr = DBNrADONTBTem(CounterDBNr)

            rsDatenAdo = dbOpenRs(CnTB, "SELECT * FROM " & DBNrStr & "  WHERE DatumWert = '" & tbDoubleDatum.ToString & "'  ORDER BY DatumZeit asc", ADODB.CursorTypeEnum.adOpenDynamic, ADODB.LockTypeEnum.adLockOptimistic, ADODB.CursorLocationEnum.adUseClient)

            ' When the flag is set, the flag is cleared and nothing is copied for this DBNr.
            If TB_FehlerDBNrFehltInTblFD = True Then
                TB_FehlerDBNrFehltInTblFD = False
            Else
                rsDatenAdo2 = dbOpenRsTBL(CnTBTemp, "tblTB", ADODB.CursorTypeEnum.adOpenDynamic, ADODB.LockTypeEnum.adLockOptimistic, ADODB.CursorLocationEnum.adUseClient)
                Do Until rsDatenAdo.EOF = True
                    If rsDatenAdo.EOF = False Then
                        rsDatenAdo2.AddNew()
                        rsDatenAdo2.Fields("DatumWert").Value = rsDatenAdo.Fields("DatumWert").Value & ""
                        rsDatenAdo2.Fields("DatumZeit").Value = rsDatenAdo.Fields("DatumZeit").Value & ""
                        rsDatenAdo2.Fields("DBNr").Value = rsDatenAdo.Fields("DBNr").Value & ""
                        rsDatenAdo2.Fields("Wert").Value = rsDatenAdo.Fields("Wert").Value & ""
                        rsDatenAdo2.Update()
                    Else : End If
                    rsDatenAdo.MoveNext()
                Loop

                rsDatenAdo.Close()
                rsDatenAdo = Nothing

                rsDatenAdo2.Close()
                rsDatenAdo2 = Nothing
            End If
        Next

        'Die Zeiten in das Raster eintragen
        rsDatenAdo = dbOpenRs(CnTBTemp, "SELECT DISTINCT DatumWert, DatumZeit from tblTB " & "WHERE DatumWert = " & "'" & tbDoubleDatum.ToString & "'" & "  ORDER BY DatumWert asc", ADODB.CursorTypeEnum.adOpenDynamic, ADODB.LockTypeEnum.adLockOptimistic, ADODB.CursorLocationEnum.adUseClient)
        'Spalte 2 - Zeiten 
        TBParamt3 = rsDatenAdo.RecordCount()
        ' Data rows start at row 4, directly below the fixed header.
        TBParamt1 = 4

        Do Until rsDatenAdo.EOF = True

            tbDtmUhrzeit = rsDatenAdo.Fields("DatumZeit").Value & ""

            ' Only text that parses as a date adds a row and a HH:mm:ss label, formatted with the
            ' invariant culture; TBParamt1 advances for every record either way.
            If IsDate(tbDtmUhrzeit) Then
                vbDtmUhrzeit = CDate(tbDtmUhrzeit)
                tbMinutenWert = vbDtmUhrzeit.ToString("HH:mm:ss", System.Globalization.CultureInfo.InvariantCulture)

                GridTB.AddRows(1)
                GridTB.Cells(0, TBParamt1).Value = tbMinutenWert
            End If

            TBParamt1 += 1
            rsDatenAdo.MoveNext()
        Loop
        rsDatenAdo.Close()
        rsDatenAdo = Nothing

        ' A day without data still gets 8 blank rows, so the summary block has room below the
        ' header.
        If TBParamt3 = 0 Then
            GridTB.AddRows(8)
            TBParamt3 = 8
        End If

        ' The bar advances once per template row, so Anzahl + 5 leaves headroom above the final
        ' value.
        ToolStripProgressBar1.Maximum = Anzahl + 5
        ToolStripProgressBar1.Value = 0
        ToolStripProgressBar1.Visible = True

        ToolStripStatusLabel1.Text = "Modul wird geladen. Bitte warten ..."
        Me.Refresh()

        'Nun GridTB mit Inhalt füllen (1. Spalte Kategorien und Spalte 2 Parameter)
        rsBtAdo = dbOpenRsTBL(Cn, "tblBt", ADODB.CursorTypeEnum.adOpenDynamic, ADODB.LockTypeEnum.adLockOptimistic, ADODB.CursorLocationEnum.adUseClient)

        ColumnNr = 1
        AuswertarName = ""
        VorlagenNr = ""
        ck4 = ""
        tbGrenzwert = ""

        rsFDAdo.MoveFirst()

        ' Main fill loop: each template row fills one grid column, ColumnNr, starting at 1.
        Do Until rsFDAdo.EOF = True
            tbInhaltListe.Clear()
            RowCount = RowCount + 1
            ToolStripProgressBar1.Value = RowCount
            LastKat = KatName
            ' LastKat keeps the previous row's category so a change of category can be detected
            ' for the color banding.
            KatName = rsFDAdo.Fields("FDKategorie").Value & ""


            ParName = rsFDAdo.Fields("FDParameter").Value & ""
            VorlagenNr = rsFDAdo.Fields("FDVorlagenNr").Value & ""
            DBNrStr = rsFDAdo.Fields("FDDBNr").Value & ""
            HierDBName = rsFDAdo.Fields("FDVorlagenName").Value & ""
            ' Find searches forward from the current record, so the recordset is rewound first to
            ' search all of tblBt.
            rsBtAdo.MoveFirst()
            rsBtAdo.Find("DBNr = '" & DBNrStr & "' ")

            KatID = rsBtAdo.Fields("KatID").Value & ""

            ParamZuweisung = rsBtAdo.Fields("ParameterZuweisung").Value & ""

            eEinheit = rsBtAdo.Fields("eEinheit").Value & ""
            tbGrenzwert = rsBtAdo.Fields("eGrenzwertMax").Value & ""
            tbGrenzwertTW = rsBtAdo.Fields("eGrenzwertMaxTW").Value & ""
            tbGrenzwertMin = rsBtAdo.Fields("eGrenzwertMin").Value & ""
            ' In English mode the limits use a decimal point, matching the values converted the
            ' same way further down.
            If Sprache = "e" Then
                tbGrenzwert = Replace(tbGrenzwert, ",", ".")
                tbGrenzwertTW = Replace(tbGrenzwertTW, ",", ".")
                tbGrenzwertMin = Replace(tbGrenzwertMin, ",", ".")
            Else

            End If
            eKommastellen = rsBtAdo.Fields("eKommaStellen").Value & ""
            ' Empty decimals and type default to "0"; eTyp "0" or "1" is what later enables the
            ' numeric statistics.
            If eKommastellen = "" Then eKommastellen = "0"
            eTyp = rsBtAdo.Fields("eTyp").Value & ""
            If eTyp = "" Then eTyp = "0"
            eFormel = rsBtAdo.Fields("eFormel").Value & ""
            ' In VB an empty string compares equal to Nothing, so an empty or "0" formula both end
            ' up as "".
            If eFormel = Nothing Or eFormel = "0" Then eFormel = ""


            ck3 = rsBtAdo.Fields("ck3").Value & ""
            ck4 = rsBtAdo.Fields("ck4").Value & ""
            ' ck9 = "1" turns on the limit checks that count and color out-of-range values.
            ck9 = rsBtAdo.Fields("ck9").Value & "" 'Grenzwert Überschreitung
            ck11 = rsBtAdo.Fields("ck11").Value & ""
            ck13 = rsBtAdo.Fields("ck13").Value & ""
            ck14 = rsBtAdo.Fields("ck14").Value & ""
            AuswertarName = rsBtAdo.Fields("TBFilter").Value & ""

            ck4 = rsBtAdo.Fields("ck4").Value & ""


            WertDbl = 0
            AnzWerte = 0
            ' ±1e9 serve as "no value yet" markers; the summary loop compares against exactly
            ' these numbers to blank min and max.
            WertMin = 1000000000
            WertMax = -1000000000
            WertMittel = 0
            tbGldWert = 0
            tbGldMinWert = 1000000000
            Anzahl2 = 0
            tbStdZähler = 0
            Wert = "0"
            t = "#"

            GridTB.Cells(ColumnNr, 0).Value = ColumnNr
            GridTB.Cells(ColumnNr, 1).Value = KatName
            GridTB.Cells(ColumnNr, 2).Value = ParName


            GridTB.Cells(ColumnNr, 3).Value = eEinheit

            ' KatZweiteZeile toggles between 0 and 35 on each category change (0+35=35, 35+35=70,
            ' which resets to 0). Example: the first category gives 35 and KatFarbe1, the next
            ' gives 0 and KatFarbe2, and rows of the same category keep the color.
            If LastKat <> KatName Then
                KatZweiteZeile = KatZweiteZeile + 35
                If KatZweiteZeile = 70 Then KatZweiteZeile = KatZweiteZeile - 70
            End If

            If KatZweiteZeile = 35 Then
                GridTB.Cells(ColumnNr, 2).BackColorFixed = KatFarbe1
            Else
                GridTB.Cells(ColumnNr, 2).BackColorFixed = KatFarbe2
            End If

            AnzWerte = 0
            Anzahl2 = 0
            WertMittel = 0
            WertDbl = 0
            WertMax = -1000000000
            WertMin = 1000000000
            DatumUhrzeitStr = ""
            Arraywert = 0.0#
            WertArrayMin = 0.0#
            WertArrayMax = 0.0#
            MittelWert = 0.0#
            TBParamt1 = 4

            ' This parameter's rows for the day, taken from the merged helper table; their count
            ' decides whether a sliding mean is computed.
            rsDatenAdo = dbOpenRs(CnTBTemp, "SELECT DISTINCT DatumWert, DatumZeit, Wert, DBNr from tblTB " & "WHERE DatumWert = " & "'" & tbDoubleDatum.ToString & "' and DBNr  = '" & DBNrStr & "'  ORDER BY DatumWert asc", ADODB.CursorTypeEnum.adOpenDynamic, ADODB.LockTypeEnum.adLockOptimistic, ADODB.CursorLocationEnum.adUseClient)
            ReadRecordsTBR = rsDatenAdo.RecordCount()

            ' VB evaluates the For bound once, so reassigning TBParamt3 inside the loop does not
            ' change this range. Rows 4 to TBParamt3 + 4 are visited, and empty labels go to the
            ' Else branch.
            For Columns = 0 To TBParamt3
                TBParamtSec = GridTB.Cells(0, Columns + 4).Value & ""

                If TBParamtSec <> "" Then
                    ' Builds the full date and time for this row's time label, to match the
                    ' DatumZeit text stored in tblTB.
                    myDate = CDate(CStr(Datum.Date) & " " & CDate(TBParamtSec))
                    ' CStr of a Date at exactly midnight gives the date alone, so " 00:00:00" is
                    ' appended to match the stored text of that row.
                    If TBParamtSec = "00:00:00" Then
                        DatumUhrzeitStr = CStr(myDate) & " " & TBParamtSec
                    Else : DatumUhrzeitStr = CStr(myDate)
                    End If

                    ' MoveFirst on an empty recordset throws; the error is swallowed and the
                    ' following Find then ends at EOF.
                    Try
                        rsDatenAdo.MoveFirst()
                    Catch EX As Exception
                    End Try

                    ' Exact text match on DatumZeit, searching forward from the first record; EOF
                    ' means this parameter has no value at this time.
                    rsDatenAdo.Find("DatumZeit = " & "'" & DatumUhrzeitStr & "'", 0, ADODB.SearchDirectionEnum.adSearchForward)
                    If Not rsDatenAdo.EOF Then
                        Wert = rsDatenAdo.Fields("Wert").Value & ""
                        If Sprache = "e" Then
                            Wert = Replace(Wert, ",", ".")
                        Else

                        End If

                        GridTB.Cells(ColumnNr, Columns + 4).Value = Wert
                    Else
                        Wert = ""
                        GridTB.Cells(ColumnNr, Columns + 4).Value = ""
                    End If

                    ' Statistics only count values of numeric type that parse as numbers, so blank
                    ' cells and text never affect sum, min, max or mean.
                    If (eTyp = "0" Or eTyp = "1") And IsNumeric(Wert) Then
                        AnzWerte = AnzWerte + 1


                        WertDbl = WertDbl + CDbl(Wert)

                        If CDbl(Wert) < WertMin Then
                            WertMin = CDbl(Wert)
                        End If
                        If CDbl(Wert) > WertMax Then
                            WertMax = CDbl(Wert)
                        End If

                        ' A zero mean is shown blank in the summary.
                        If AnzWerte <> 0 Then
                            WertMittel = (WertDbl / AnzWerte)
                        End If

                        ' Sliding mean over ceiling(records/24) values. Example: 96 records give a
                        ' window of 4; values 1, 2, 3 and 4 average 2.5, then the oldest is
                        ' dropped and a 5 gives 2, 3, 4, 5 and 3.5. With 12 records the window is
                        ' ceiling(0.5) = 1.
                        If ReadRecordsTBR >= 12 Then

                            AnzInArry = Math.Ceiling(ReadRecordsTBR / 24)
                            tbInhaltListe.Add(Wert)
                            If tbInhaltListe.Count = AnzInArry Then
                                For y = 0 To tbInhaltListe.Count - 1

                                    Arraywert = tbInhaltListe(y)

                                    If IsNumeric(Arraywert) Then
                                        ArrayGesamtDbl = ArrayGesamtDbl + Arraywert
                                    End If
                                Next
                                Arraywert = ArrayGesamtDbl / AnzInArry
                                ' Zero means "not set yet" for the sliding min and max, so the
                                ' first window mean initialises both.
                                If WertArrayMin = 0 Then WertArrayMin = Arraywert
                                If WertArrayMax = 0 Then WertArrayMax = Arraywert
                                If Arraywert < WertArrayMin Then WertArrayMin = ArrayGesamtDbl / AnzInArry
                                If Arraywert > WertArrayMax Then WertArrayMax = ArrayGesamtDbl / AnzInArry
                                ArrayGesamtDbl = 0
                                Arraywert = 0.0#
                                ' Dropping the oldest entry keeps the list one short of full, so
                                ' each later numeric value completes the next window.
                                tbInhaltListe.RemoveAt(0)
                            End If
                        End If

                        ' The upper limit counts values equal to it (>=), while the lower limit
                        ' only counts values below it. Each hit adds to Anzahl2 and turns the cell
                        ' red.
                        If IsNumeric(tbGrenzwert) And ck9 = "1" Then
                            If CDbl(Wert) >= CDbl(tbGrenzwert) Then
                                Anzahl2 += 1
                                GridTB.Cells(ColumnNr, Columns + 4).ForeColorCell = Color.Red
                            End If
                        End If

                        If IsNumeric(tbGrenzwertMin) And ck9 = "1" Then
                            If CDbl(Wert) < CDbl(tbGrenzwertMin) Then
                                Anzahl2 += 1
                                GridTB.Cells(ColumnNr, Columns + 4).ForeColorCell = Color.Red
                            End If
                        End If


                    End If
                    ' FDVorlagenNr, when present, is used as the pixel width of this column.
                    If VorlagenNr <> "" Then
                        GridTB.Cols(ColumnNr).Width = CInt(VorlagenNr)
                    End If

                    ' Scans column 0 from row 10 down to the first empty label. Example: times in
                    ' rows 4 to 27 leave row 28 empty, which ends with TBParamt2 = 29 and
                    ' TBParamt3 = 31, so the summary block starts at row 32.
                    TBParamt2 = 10
                    Testfeld = GridTB.Cells(0, 4).Value & ""

                    Do While Testfeld <> ""
                        Testfeld = GridTB.Cells(0, TBParamt2).Value & ""
                        TBParamt2 = TBParamt2 + 1
                    Loop
                    TBParamt3 = TBParamt2 + 2
                    ' Snapshot of this column's statistics, rewritten on every visited row; the
                    ' last write, after the final time row, is what the summary loop reads.
                    tbSumWert(ColumnNr) = WertDbl.ToString
                    tbMinWert(ColumnNr) = WertMin.ToString
                    tbMittelWert(ColumnNr) = WertMittel.ToString
                    tbMaxWert(ColumnNr) = WertMax.ToString
                    AW(ColumnNr) = WertArrayMin.ToString
                    ÜW(ColumnNr) = WertArrayMax.ToString
                    AnzahlWerte(ColumnNr) = AnzWerte.ToString
                    AnzahlÜberschreitungen(ColumnNr) = Anzahl2.ToString
                    ' In English mode the stored German filter names are translated; in German the
                    ' TBFilter text is kept as it is. The summary loop accepts both forms.
                    If Sprache = "e" Then
                        If AuswertarName = "Summe" Then
                            VN(ColumnNr) = "Sum"
                        ElseIf AuswertarName = "Min" Then
                            VN(ColumnNr) = "Min"
                        ElseIf AuswertarName = "Mittelwert" Then
                            VN(ColumnNr) = "Average"
                        ElseIf AuswertarName = "Max" Then
                            VN(ColumnNr) = "Max"
                        ElseIf AuswertarName = "SlideMin" Then
                            VN(ColumnNr) = "SlideMin"
                        ElseIf AuswertarName = "SlideMax" Then
                            VN(ColumnNr) = "SlideMax"
                        End If
                    Else
                        VN(ColumnNr) = AuswertarName
                    End If

                    ' ck4 = "1" is required before the summary shows this column's sum.
                    ck4Wert(ColumnNr) = ck4
                Else 'If TBParamtSec <> "" Then

                    If Sprache = "e" Then
                        If AuswertarName = "Summe" Then
                            VN(ColumnNr) = "Sum"
                        ElseIf AuswertarName = "Min" Then
                            VN(ColumnNr) = "Min"
                        ElseIf AuswertarName = "Mittelwert" Then
                            VN(ColumnNr) = "Average"
                        ElseIf AuswertarName = "Max" Then
                            VN(ColumnNr) = "Max"
                        ElseIf AuswertarName = "GleitwertMin" Then
                            VN(ColumnNr) = "SlideMin"
                        ElseIf AuswertarName = "GleitwertMax" Then
                            VN(ColumnNr) = "SlideMax"
                        End If
                    Else
                        VN(ColumnNr) = AuswertarName
                    End If

                End If 'If TBParamtSec <> "" Then
            Next
            ' The per-parameter recordset is closed before the next template row opens its own.
            rsDatenAdo.Close()
            rsDatenAdo = Nothing

            ColumnNr = ColumnNr + 1
            rsFDAdo.MoveNext()
        Loop
        rsFDAdo.Close()
        rsFDAdo = Nothing

        rsBtAdo.Close()
        rsBtAdo = Nothing


        RowNr = GridTB.Rows.Count

        ' The last column gets the template width from the final template row read.
        If VorlagenNr <> "" Then
            GridTB.Cols(ColumnNr - 1).Width = CInt(VorlagenNr)
        End If

        ' The value rows in the summary loop use these offsets from TBParamt3: +1 sum, +2 min, +3
        ' mean, +4 max, +5 count, +6 and +7 sliding min and max, +8 filter name, +9 daily value.
        ' The labels of both languages follow that layout.
        If Sprache = "e" Then
            'Spalten unterscheiden sich im Inhalt
            GridTB.Cells(0, TBParamt3 + 1).Value = "Sum"
            GridTB.Cells(0, TBParamt3 + 1).BackColorFixed = Color.Gainsboro
            GridTB.Rows(TBParamt3 + 1).BackColorCell = Color.Gainsboro

            GridTB.Cells(0, TBParamt3 + 2).Value = "Min-Value"
            GridTB.Rows(TBParamt3 + 2).BackColorCell = Color.WhiteSmoke

            GridTB.Cells(0, TBParamt3 + 3).Value = "Average"
            GridTB.Rows(TBParamt3 + 3).BackColorCell = Color.WhiteSmoke

            GridTB.Cells(0, TBParamt3 + 4).Value = "Max-Value"
            GridTB.Rows(TBParamt3 + 4).BackColorCell = Color.WhiteSmoke

            GridTB.Cells(0, TBParamt3 + 5).Value = "Numb.(Excee.)"
            GridTB.Cells(0, TBParamt3 + 5).BackColorFixed = Color.Gainsboro
            GridTB.Rows(TBParamt3 + 5).BackColorCell = Color.Gainsboro

            'Anzahl für kleiner als Grenzwert wird gar nicht benötigt

            GridTB.Cells(0, TBParamt3 + 6).Value = "Slide Min"
            GridTB.Rows(TBParamt3 + 6).BackColorCell = Color.WhiteSmoke
            GridTB.Cells(0, TBParamt3 + 7).Value = "Slide Max"
            GridTB.Rows(TBParamt3 + 7).BackColorCell = Color.WhiteSmoke

            GridTB.Rows(TBParamt3 + 8).StringAlignHorz = dalneVia.eContentAlign.Center
            GridTB.Rows(TBParamt3 + 8).Font = New Font("Microsoft Sans Serif", 8, FontStyle.Bold)
            GridTB.Cells(0, TBParamt3 + 8).Font = New Font("Microsoft Sans Serif", 9, FontStyle.Bold)
            GridTB.Cells(0, TBParamt3 + 8).Value = "Takeover filter"
            GridTB.Rows(TBParamt3 + 8).BackColorCell = Color.Gray
            GridTB.Rows(TBParamt3 + 8).ForeColorCell = Color.White
            GridTB.Cells(0, TBParamt3 + 8).StringAlignHorz = dalneVia.eContentAlign.Near
            GridTB.Cells(0, TBParamt3 + 8).BackColorFixed = Color.Gray
            GridTB.Cells(0, TBParamt3 + 8).ForeColorFixed = Color.White

            'Dieses feld muss sein, sonst wird das Feld mit dem Gridhintergrund gefärbt
            GridTB.Cells(0, TBParamt3 + 9).Value = "Daily value"
            GridTB.Rows(TBParamt3 + 9).BackColorCell = Color.WhiteSmoke

        Else
            GridTB.Cells(0, TBParamt3 + 1).Value = "Summe"
            GridTB.Cells(0, TBParamt3 + 1).BackColorFixed = Color.Gainsboro
            GridTB.Rows(TBParamt3 + 1).BackColorCell = Color.Gainsboro

            GridTB.Cells(0, TBParamt3 + 2).Value = "Min-Wert"
            GridTB.Rows(TBParamt3 + 2).BackColorCell = Color.WhiteSmoke

            GridTB.Cells(0, TBParamt3 + 3).Value = "Mittelwert"
            GridTB.Rows(TBParamt3 + 3).BackColorCell = Color.WhiteSmoke

            GridTB.Cells(0, TBParamt3 + 4).Value = "Max-Wert"
            GridTB.Rows(TBParamt3 + 4).BackColorCell = Color.WhiteSmoke

            GridTB.Cells(0, TBParamt3 + 5).Value = "Anzahl (ÜbSchr.)"
            GridTB.Cells(0, TBParamt3 + 5).BackColorFixed = Color.Gainsboro
            GridTB.Rows(TBParamt3 + 5).BackColorCell = Color.Gainsboro

            'Anzahl für kleiner als Grenzwert wird gar nicht benötigt

            GridTB.Cells(0, TBParamt3 + 6).Value = "Gleitwert Min"
            GridTB.Rows(TBParamt3 + 6).BackColorCell = Color.WhiteSmoke
            GridTB.Cells(0, TBParamt3 + 7).Value = "Gleitwert Max"
            GridTB.Rows(TBParamt3 + 7).BackColorCell = Color.WhiteSmoke

            GridTB.Rows(TBParamt3 + 8).StringAlignHorz = dalneVia.eContentAlign.Center
            GridTB.Rows(TBParamt3 + 8).Font = New Font("Microsoft Sans Serif", 8, FontStyle.Bold)
            GridTB.Cells(0, TBParamt3 + 8).Font = New Font("Microsoft Sans Serif", 9, FontStyle.Bold)
            GridTB.Cells(0, TBParamt3 + 8).Value = "Übernahmefilter"
            GridTB.Rows(TBParamt3 + 8).BackColorCell = Color.Gray
            GridTB.Rows(TBParamt3 + 8).ForeColorCell = Color.White
            GridTB.Cells(0, TBParamt3 + 8).StringAlignHorz = dalneVia.eContentAlign.Near
            GridTB.Cells(0, TBParamt3 + 8).BackColorFixed = Color.Gray
            GridTB.Cells(0, TBParamt3 + 8).ForeColorFixed = Color.White

            'Dieses feld muss sein, sonst wird das Feld mit dem Gridhintergrund gefärbt
            GridTB.Cells(0, TBParamt3 + 9).Value = "Tageswert"
            GridTB.Rows(TBParamt3 + 9).BackColorCell = Color.WhiteSmoke

        End If


        ' Summary pass: each column's stored statistics are parsed back and written into the rows
        ' below TBParamt3.
        For ColumnNr = 1 To ColumnCount

            WertDbl = CDbl(tbSumWert(ColumnNr))
            WertMin = CDbl(tbMinWert(ColumnNr))
            WertMittel = CDbl(tbMittelWert(ColumnNr))
            WertMax = CDbl(tbMaxWert(ColumnNr))
            WertArrayMin = CDbl(AW(ColumnNr))
            WertArrayMax = CDbl(ÜW(ColumnNr))
            AnzWerte = CInt(AnzahlWerte(ColumnNr))
            Anzahl2 = CInt(AnzahlÜberschreitungen(ColumnNr))
            AuswertarName = VN(ColumnNr)
            ck4 = ck4Wert(ColumnNr)

            ' A sum is shown only when ck4 = "1" and at least one nonzero value exists.
            If WertDbl = 0 Or ck4 <> "1" Or AnzWerte = 0 Then
                GridTB.Cells(ColumnNr, TBParamt3 + 1).Value = ""
            Else
                GridTB.Cells(ColumnNr, TBParamt3 + 1).Value = WertDbl
            End If

            ' Still at the ±1e9 markers means no numeric value was seen, so min and max stay
            ' blank.
            If WertMin = 1000000000 Or AnzWerte = 0 Then
                GridTB.Cells(ColumnNr, TBParamt3 + 2).Value = ""
            Else
                GridTB.Cells(ColumnNr, TBParamt3 + 2).Value = WertMin
            End If

            If WertMittel = 0 Or AnzWerte = 0 Then
                GridTB.Cells(ColumnNr, TBParamt3 + 3).Value = ""
            Else
                GridTB.Cells(ColumnNr, TBParamt3 + 3).Value = Format(WertMittel, "0.00")
            End If

            If WertMax = -1000000000 Or AnzWerte = 0 Then
                GridTB.Cells(ColumnNr, TBParamt3 + 4).Value = ""
            Else
                GridTB.Cells(ColumnNr, TBParamt3 + 4).Value = WertMax
            End If

            'Die Anzahl Werte in die Tabelle übertragen und die Anzahl der Werte > als Grenzwert darunter schreiben
            If Anzahl2 = 0 Then
                If AnzWerte = 0 Then
                    GridTB.Cells(ColumnNr, TBParamt3 + 5).Value = ""    'Anzahl in die Tabelle übertragen
                Else
                    GridTB.Cells(ColumnNr, TBParamt3 + 5).Value = AnzWerte    'Anzahl in die Tabelle übertragen
                End If
            Else
                If AnzWerte = 0 Then
                    GridTB.Cells(ColumnNr, TBParamt3 + 5).Value = ""    'Anzahl in die Tabelle übertragen
                Else
                    GridTB.Cells(ColumnNr, TBParamt3 + 5).Value = AnzWerte & " (" & Anzahl2 & ">" & tbGrenzwert & ")"    'Anzahl in die Tabelle übertragen
                End If
            End If

            'Die AW 
            If WertArrayMin = 0 Then
                GridTB.Cells(ColumnNr, TBParamt3 + 6).Value = ""
            Else
                GridTB.Cells(ColumnNr, TBParamt3 + 6).Value = Format(WertArrayMin, "0.00")
            End If

            If WertArrayMax = 0 Then
                GridTB.Cells(ColumnNr, TBParamt3 + 7).Value = ""
            Else
                GridTB.Cells(ColumnNr, TBParamt3 + 7).Value = Format(WertArrayMax, "0.00")
            End If


            GridTB.Cells(ColumnNr, TBParamt3 + 8).Value = AuswertarName


            ' The daily value is chosen by the column's filter name; an unknown name leaves it
            ' blank.
            If AuswertarName = "Summe" Or AuswertarName = "Sum" Then
                GridTB.Cells(ColumnNr, TBParamt3 + 9).Value = WertDbl
            ElseIf AuswertarName = "Min" Or AuswertarName = "Min" Then
                If WertMin > 1000000000 Then
                    WertMin = 0
                End If
                GridTB.Cells(ColumnNr, TBParamt3 + 9).Value = WertMin
            ElseIf AuswertarName = "Mittelwert" Or AuswertarName = "Average" Then
                GridTB.Cells(ColumnNr, TBParamt3 + 9).Value = Format(WertMittel, "0.00")
            ElseIf AuswertarName = "Max" Or AuswertarName = "Max" Then
                If WertMax < -1000000000 Then
                    WertMax = 0
                End If
                GridTB.Cells(ColumnNr, TBParamt3 + 9).Value = WertMax
            ElseIf AuswertarName = "GleitwertMin" Or AuswertarName = "SlideMin" Then
                GridTB.Cells(ColumnNr, TBParamt3 + 9).Value = Format(WertArrayMin, "0.00")
            ElseIf AuswertarName = "GleitwertMax" Or AuswertarName = "SlideMax" Then
                GridTB.Cells(ColumnNr, TBParamt3 + 9).Value = Format(WertArrayMax, "0.00")
            Else
                GridTB.Cells(ColumnNr, TBParamt3 + 9).Value = ""
            End If

            ' Without any numeric value the daily value is blanked, whatever the filter chose.
            If AnzWerte = 0 Then
                GridTB.Cells(ColumnNr, TBParamt3 + 9).Value = ""
            End If

        Next

        'Überzählige Zeilen löschen wenn nötig (mehrere Tageswerte tauchen dann auf, wenn mit Leerzeile operiert wird
        TBParamt2 = 0
        TBParamt1 = 0
        ' Finds the daily-value label row in column 0 and removes the rows below it, so that label
        ' row is the last one in the grid.
        For TBPZeile = 0 To GridTB.Rows.Count
            Testfeld = GridTB.Cells(0, TBPZeile).Value & ""
            If Testfeld = "" Then TBParamt1 = TBParamt1 + 1
            If Testfeld = "Tageswert" Or Testfeld = "Daily value" Then
                TBParamt2 = GridTB.Rows.Count - TBPZeile
                If TBParamt2 > 1 Then GridTB.Rows.RemoveRange(TBPZeile + 1, TBPZeile + TBParamt2 - 1)
                Exit For
            End If
        Next

        GridTB.Rows(0).AutoHeight = dalneVia.eHeightType.AutoHeight
        GridTB.Rows(1).AutoHeight = dalneVia.eHeightType.AutoHeight
        GridTB.Rows(1).CellMerge = True

        GridTB.Rows(2).AutoHeight = dalneVia.eHeightType.AutoHeight
        GridTB.Rows(2).StringAlignHorz = dalneVia.eContentAlign.Center

        ' Header row 3 is 23 high and all data and summary rows are 19 high.
        GridTB.Rows(3).Height = 23
        For GridZeile = 4 To GridTB.Rows.Count - 1
            GridTB.Rows(GridZeile).Height = 19
        Next

        ' Counted from the bottom, with the daily-value row last: Count-9 is the sum row and
        ' Count-4 the sliding-minimum row, and each gets a solid bottom line.
        GridTB.Rows(GridTB.Rows.Count - 9).CellBorderList.Add(New dalneVia.GridCellBorder(dalneVia.eCellBorderSide.Bottom, Color.Black, 1, dalneVia.eDashStyle.Solid))

        GridTB.Rows(GridTB.Rows.Count - 4).CellBorderList.Add(New dalneVia.GridCellBorder(dalneVia.eCellBorderSide.Bottom, Color.Black, 1, dalneVia.eDashStyle.Solid))

        ' Column 0 is sized by AutoWidth, then set back to None so the width is kept, then widened
        ' by 10.
        GridTB.Cols(0).AutoWidth = dalneVia.eWidthType.AutoWidth

        GridTB.Cols(0).AutoWidth = dalneVia.eWidthType.None

        GridTB.Cols(0).Width = GridTB.Cols(0).Width + 10

        GridTB.Cols(0).StringAlignHorz = dalneVia.eContentAlign.Near

        ToolStripStatusLabel1.Text = ""

        Me.Cursor = Cursors.Default
        ToolStripProgressBar1.Value = 0
        ToolStripProgressBar1.Visible = False

        Try
            ' Set by the table-creation branch of the first pass; the notice asks for a restart
            ' after the table was created.
            If TB_BerichtMussNeuStarten = True Then
                TB_BerichtMussNeuStarten = False

                MsgBox("Bei einem Parameter ist ein Fehler aufgetreten!" & Chr(13) & Chr(10) & Chr(13) & Chr(10) & "Es wird nun versucht, den Fehler zu reparieren. " & _
                       "Dazu ist jedoch ein Neustart des Betriebstagebuchs notwendig." & Chr(13) & Chr(10) & Chr(13) & Chr(10) & "Hinweis:  Es kann immer nur 1 Parameter repariert werden. Falls nötig, wiederholen Sie den Vorgang" & Chr(13) & Chr(10) & Chr(13) & Chr(10) & "Bitte jetzt NEU starten.", MsgBoxStyle.Critical, "Fehler im Tagesbericht")

            End If
        Catch ex As Exception

        End Try


    End Sub
#End Region

End Class
