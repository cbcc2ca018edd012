' Saves one entered value for a parameter into that parameter's table and then refreshes a per-day
' summary in the KATPAR table. InTBSpeichern checks the value against the date, type and range
' settings held in the form fields, trims the data table when it grows too large, and then
' inserts, overwrites or deletes the row for the computed timestamp. It then reads all rows of the
' same day and computes a sum, minimum, maximum, mean or sliding-window extreme, chosen by Filter,
' and writes that result into the day's row of KATPAR. The data table is reached through CnTB,
' while tblBt and KATPAR are reached through Cn.
Imports ADODB

Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' When empty, the parameter is looked up in tblBt by AusgabeDBNr instead.
    ''' </summary>
    Dim MarkParameter As String
    ''' <summary>
    ''' Used as the name of the data table opened through CnTB, as the value stored in each row's
    ''' DBNr field, and as the column name written in KATPAR.
    ''' </summary>
    Dim PAR As String

    ''' <summary>
    ''' Name of the table opened through Cn that holds one row per day, keyed by DatumWert, with PAR
    ''' as a column.
    ''' </summary>
    Dim KATPAR As String

    ''' <summary>
    ''' Lower bound compared with CSng; if the bound is not numeric, that side of the range check is
    ''' skipped.
    ''' </summary>
    Dim mWertebereichMin As String
    Dim mWertebereichMax As String
    ''' <summary>
    ''' The values "0" and "1" mark numeric types, which get rounding and reject non-numeric input.
    ''' </summary>
    Dim mTyp As String
    ''' <summary>
    ''' Only 0 to 4 decimal places produce formatted text; any other count leaves the entered value
    ''' as it is and leaves the mean empty.
    ''' </summary>
    Dim mKommaStellen As String

    ''' <summary>
    ''' Chooses the day aggregate: Summe, Min, Max, Mittelwert, GleitwertMin or GleitwertMax; any
    ''' other text writes an empty result.
    ''' </summary>
    Dim Filter As String

    ''' <summary>
    ''' Time-of-day text that is joined to the date to build the DatumZeit key in the CSV branch.
    ''' </summary>
    Dim RowZeitTBMBSB As String

    ''' <summary>
    ''' Returns without writing when the date is invalid, when a numeric-type value is not numeric,
    ''' or when the value lies outside the range; an empty AusgabeWert instead removes an empty row
    ''' for that timestamp.
    ''' </summary>
    Private Sub InTBSpeichern()

        Dim Laenge As Long = 0
        Dim AnzWerte As Integer
        Dim Wert As Double


        Dim Zeit As Date
        Dim ZeitMBSB As Date

        Dim i As Integer
        Dim n As Integer
        Dim j As Integer
        Dim ZeitStr1 As String

        Dim WertSpeicher As Double
        Dim MinGW As Double
        Dim MaxGW As Double
        Dim MinTB As Double
        Dim MaxTB As Double
        Dim MittelTB As Double

        ' These sentinels survive when no window average is found, and the result step turns them
        ' into an empty string.
        Dim GleitwertMin As Double = 100000000
        Dim GleitwertMax As Double = -100000000

        Dim Mittelwert As String
        Dim ZeitStr As String
        Dim Parameter1 As String
        Dim KatWert As String

        Dim SummeTB As Double = 0

        Dim WertTB As String = ""
        ' Called before any of the module fields above are read.
        TBParameterSetzen()

        ' solange Marked leeren  = Zuweisung aus BT
        Parameter1 = MarkParameter
        If Parameter1 = "" Then
            rsBtAdo = dbOpenRsTBL(Cn, "tblBt", CursorTypeEnum.adOpenDynamic, LockTypeEnum.adLockOptimistic, CursorLocationEnum.adUseClient)
            If rsBtAdo.EOF = False Then
                rsBtAdo.MoveFirst()
            End If
            ' Find searches forward from the current row, so MoveFirst beforehand makes it cover
            ' the whole table.
            rsBtAdo.Find("DBNr = '" & AusgabeDBNr & "' ")

            If rsBtAdo.EOF = False Then

                Parameter1 = rsBtAdo.Fields("Parameter").Value & ""
            End If
            rsBtAdo.Close()
            rsBtAdo = Nothing
        End If

        If IsDate(AusgabeDatum) Then
            Zeit = CDate(AusgabeDatum)
            Dim Datum As DateTime = CDate(AusgabeDatum)
            ' ZeitMBSB keeps only the date part at midnight, and this later serves as the day key.
            ZeitMBSB = Datum.Date
        Else
            Exit Sub
        End If

        If Sprache = "e" Then
            mWertebereichMin = Replace(mWertebereichMin, ",", ".")
            mWertebereichMax = Replace(mWertebereichMax, ",", ".")
        End If

        ' Rounds to mKommaStellen places, e.g. 3.14159 with 2 places becomes 3.14, using the
        ' current culture's separator.
        If IsNumeric(AusgabeWert) And (mTyp = "0" Or mTyp = 1) Then
            If CInt(mKommaStellen) = 0 Then
                AusgabeWert = Format(CDbl(AusgabeWert), "0")
            ElseIf CInt(mKommaStellen) = 1 Then
                AusgabeWert = Format(CDbl(AusgabeWert), "0.0")
            ElseIf CInt(mKommaStellen) = 2 Then
                AusgabeWert = Format(CDbl(AusgabeWert), "0.00")
            ElseIf CInt(mKommaStellen) = 3 Then
                AusgabeWert = Format(CDbl(AusgabeWert), "0.000")
            ElseIf CInt(mKommaStellen) = 4 Then
                AusgabeWert = Format(CDbl(AusgabeWert), "0.0000")
            End If
        End If
        If (mTyp = "0" Or mTyp = "1") And Not (AusgabeWert = "") And Not IsNumeric(AusgabeWert) Then

            Exit Sub
        End If

        ' Example: with minimum 0 and maximum 100, the value 120 exits here and nothing is
        ' written.
        If IsNumeric(AusgabeWert) And IsNumeric(mWertebereichMin) Then
            If CSng(AusgabeWert) < CSng(mWertebereichMin) Then
                Exit Sub
            End If
        End If
        If IsNumeric(AusgabeWert) And IsNumeric(mWertebereichMax) Then
            If CSng(AusgabeWert) > CSng(mWertebereichMax) Then
                Exit Sub
            End If
        End If


        '10.09.2016

        rsDatenAdo = dbOpenRs(CnTB, "SELECT * FROM " & PAR & " order by ID asc", CursorTypeEnum.adOpenDynamic, LockTypeEnum.adLockOptimistic, CursorLocationEnum.adUseClient)
        Laenge = rsDatenAdo.RecordCount
        ' Deletes rows from the lowest ID upward, so about 4500 of 110500 rows are removed and the
        ' count falls back to 106000.
        If Laenge > 110000 Then
            Do Until rsDatenAdo.RecordCount <= 106000
                rsDatenAdo.Delete(AffectEnum.adAffectCurrent)
                rsDatenAdo.MoveNext()

            Loop
        End If
        rsDatenAdo.Close()
        rsDatenAdo = Nothing


        rsDatenAdo = dbOpenRs(CnTB, "SELECT * FROM " & PAR & "", CursorTypeEnum.adOpenDynamic, LockTypeEnum.adLockOptimistic, CursorLocationEnum.adUseClient)
        ' For csv_4 and sql_server the full entered timestamp is the row key; otherwise the key is
        ' built from the date plus RowZeitTBMBSB, or taken from AusgabeDatumTB for a Tagesbericht
        ' target.
        If Typcsv4 = "csv_4" Or Typcsv4 = "sql_server" Then          'in Datenbank anfügen
            ZeitStr = ZeitMBSB
            ZeitStr1 = Zeit.ToString
            Dim datetime1 As Date = Date.Parse(ZeitStr1)
            'DatumWert  10.09.2016
            Mittelwert = CStr(datetime1.ToOADate)
            ' Holds the OLE Automation serial as text with a comma separator, e.g. 45000.75
            ' becomes "45000,75".
            Mittelwert = Replace(Mittelwert, ".", ",")
        Else 'csv1..3,sql       'in CSV
            ZeitStr = ZeitMBSB
            Dim ZeitStr2 As String
            ZeitStr2 = RowZeitTBMBSB
            ' A midnight time is stored as the last second of the same date.
            If ZeitStr2 = "00:00:00" Then
                ZeitStr2 = "23:59:59"
            End If
            If ZielTB.ToLower = "Tagesbericht".ToLower Then
                ZeitStr1 = AusgabeDatumTB.ToString

            Else
                ZeitStr1 = ZeitStr & " " & ZeitStr2
            End If
            Dim datetime1 As Date = Date.Parse(ZeitStr1)
            'DatumWert  10.09.2016
            Mittelwert = CStr(datetime1.ToOADate)
            Mittelwert = Replace(Mittelwert, ".", ",")
        End If
        ' The key must match the stored DatumZeit text exactly, so it is built the same way it is
        ' written below.
        rsDatenAdo.Find("DatumZeit = '" & ZeitStr1 & "'")
        If rsDatenAdo.EOF = False Then
            WertTB = rsDatenAdo.Fields("Wert").Value & ""
            If AusgabeWert <> "" Then 'TB01 Wert eintragen oder überschreiben
                ' The first five characters are the whole-day part of the serial, e.g. "45000,75"
                ' gives "45000", which the aggregation queries group on.
                rsDatenAdo.Fields("DatumWert").Value = Microsoft.VisualBasic.Left(Mittelwert, 5) 'Datumwert eintrage
                rsDatenAdo.Fields("DatumZeit").Value = ZeitStr1 'Datum Zeit eintragen
                rsDatenAdo.Fields("DBNr").Value = PAR 'DBNr eintragen
                ' Without the overwrite checkbox, an existing non-empty value is kept and only the
                ' key fields are refreshed.
                If cbMBWertÜberschreiben.Checked Then
                    rsDatenAdo.Fields("Wert").Value = Replace(AusgabeWert, ".", ",")
                Else
                    If WertTB = "" Then
                        rsDatenAdo.Fields("Wert").Value = Replace(AusgabeWert, ".", ",") 'neuer Wert Übernehmen
                    End If 'Wert eintragen oder überschreiben
                End If
                WertTB = ""
                InDBGeschriebenFlagTB = True

                rsDatenAdo.Update()
            Else
                ' An empty input deletes the row only when it holds no value, so stored values are
                ' never removed this way.
                If WertTB = "" Then
                    rsDatenAdo.Delete(AffectEnum.adAffectCurrent) 'TB02 Datensatz löschen
                End If
            End If
        Else
            If AusgabeWert <> "" Then
                rsDatenAdo.AddNew() 'TB03 Wert einfügen wenn AusgabeWerte Shapeselected und kein Wert vorhanden (Monatswerte)
                rsDatenAdo.Fields("DatumWert").Value = Microsoft.VisualBasic.Left(Mittelwert, 5) 'Datumwert einsetzen
                rsDatenAdo.Fields("DatumZeit").Value = ZeitStr1 'DatumZeit einsetzen
                rsDatenAdo.Fields("DBNr").Value = PAR                   'DB Nummer eintragen
                rsDatenAdo.Fields("Wert").Value = Replace(AusgabeWert, ".", ",") 'Wert einsetzen
                InDBGeschriebenFlagTB = True

                rsDatenAdo.Update()
            End If
        End If

        ' Exceptions raised while closing are ignored.
        Try
            rsDatenAdo.Close()
            rsDatenAdo = Nothing
            rsBtAdo.Close()
            rsBtAdo = Nothing
        Catch ex As Exception

        End Try
        j = 1

        MinTB = 100000000
        MinGW = 100000000
        MittelTB = 0
        MaxTB = -100000000
        MaxGW = -100000000

        'Mittelwerte berechen  10.09.2016
        Dim DatumWert As DateTime = CDate(ZeitStr)
        ' ZeitStr holds the date at midnight, so the serial is a whole number that matches the
        ' DatumWert stored for every row of that day.
        Dim dblDatumWert As Double = DatumWert.ToOADate()

        Dim strDatumWert As String = dblDatumWert.ToString
        'MinMaxMittel der Teilwerte einer Stunde/Tag berechnen

        rsDatenAdo = dbOpenRs(CnTB, "SELECT * FROM  " & PAR & " WHERE  DatumWert like '" & strDatumWert & "' ORDER BY dblDatumUhrzeit", CursorTypeEnum.adOpenDynamic, LockTypeEnum.adLockOptimistic, CursorLocationEnum.adUseClient)

        ' Sums every numeric value of the day regardless of Filter, so the Summe result comes from
        ' this same pass.
        If rsDatenAdo.EOF = False Then
            Do While rsDatenAdo.EOF = False
                WertTB = rsDatenAdo.Fields("Wert").Value & ""
                If IsNumeric(WertTB) Then
                    SummeTB = SummeTB + CDbl(WertTB)
                    If Filter = "Min" Then
                        If CDbl(WertTB) <= MinTB Then MinTB = CDbl(WertTB)
                    ElseIf Filter = "Max" Then
                        If CDbl(WertTB) >= MaxTB Then MaxTB = CDbl(WertTB)
                    ElseIf Filter = "Mittelwert" Then
                        ' j counts every row read so far, including non-numeric ones; e.g. values
                        ' 2, 4 and 6 give 12 / 3 = 4.
                        MittelTB = SummeTB / j
                    End If
                End If
                j = j + 1
                rsDatenAdo.MoveNext()
            Loop
        End If
        rsDatenAdo.Close()
        rsDatenAdo = Nothing

        'ermitteln der Werte für raschen Gleitelwert
        rsDatenAdo = dbOpenRs(CnTB, "SELECT * FROM  " & PAR & " WHERE DatumWert = '" & strDatumWert.ToString & "'  ORDER BY DatumZeit asc", CursorTypeEnum.adOpenDynamic, LockTypeEnum.adLockOptimistic, CursorLocationEnum.adUseClient)

        ' AnzWerte counts all rows, while only numeric values are appended to GMWertArrList, which
        ' this method does not clear.
        AnzWerte = rsDatenAdo.RecordCount
        WertTB = ""

        If rsDatenAdo.EOF = False Then
            Do While rsDatenAdo.EOF = False
                WertTB = rsDatenAdo.Fields("Wert").Value & ""
                If IsNumeric(WertTB) Then GMWertArrList.Add(WertTB)
                rsDatenAdo.MoveNext()
            Loop
        End If
        rsDatenAdo.Close()
        rsDatenAdo = Nothing
        Wert = 0
        Try
            i = 0
            ' With fewer than 12 rows, both extremes take the last row's value; if that value does
            ' not convert, the sentinels remain.
            If AnzWerte < 12 Then
                Try
                    GleitwertMax = CDbl(WertTB)
                    GleitwertMin = CDbl(WertTB)
                Catch ex As Exception
                End Try
                GoTo LRaßchwerte
            End If
LAll:
            ' The window width is one twenty-fourth of the day's row count, rounded up; e.g. 48
            ' rows give windows of 2 values, (0,1), (1,2) and so on.
            n = Math.Ceiling(AnzWerte / 24)
            For j = 0 To n - 1
                WertSpeicher = CDbl(GMWertArrList.Item(i + j))
                If IsNumeric(WertSpeicher) Then Wert += WertSpeicher
                WertSpeicher = Wert / n
            Next
            ' Each window average updates the running extremes.
            If WertSpeicher < GleitwertMin Then GleitwertMin = WertSpeicher
            If WertSpeicher > GleitwertMax Then GleitwertMax = WertSpeicher
            Wert = 0 : WertSpeicher = 0
            i = i + 1
            ' Start positions advance one at a time; any exception, such as an index past the
            ' list, ends the scan and keeps the extremes found so far.
            If i <> AnzWerte Then
                GoTo LAll
            End If
LRaßchwerte:
        Catch ex As Exception
        End Try
        Mittelwert = ""
        'MinMaxmittel des Gleitwertes (JahresTag, Monatswerte,Tagewerte)eintragen
        If Filter = "Summe" Then
            Mittelwert = SummeTB.ToString
        ElseIf Filter = "Min" Then
            ' The untouched sentinel means no numeric value was found, so an empty string is
            ' written.
            If MinTB = 100000000 Then
                Mittelwert = ""
            Else
                Mittelwert = MinTB.ToString
            End If
        ElseIf Filter = "Max" Then
            If MaxTB = -100000000 Then
                Mittelwert = ""
            Else
                Mittelwert = MaxTB.ToString
            End If
        ElseIf Filter = "GleitwertMin" Then
            MinGW = GleitwertMin
            If MinGW = 100000000 Then
                Mittelwert = ""
            Else
                Mittelwert = MinGW.ToString
            End If
        ElseIf Filter = "GleitwertMax" Then
            MaxGW = GleitwertMax
            If MaxGW = -100000000 Then
                Mittelwert = ""
            Else
                Mittelwert = MaxGW.ToString
            End If
        ElseIf Filter = "Mittelwert" Then
            ' The mean is rounded the same way as the entered value; a place count outside 0 to 4
            ' leaves it empty.
            If CInt(mKommaStellen) = 0 Then
                Mittelwert = Format(MittelTB, "0")
            ElseIf CInt(mKommaStellen) = 1 Then
                Mittelwert = Format(MittelTB, "0.0")
            ElseIf CInt(mKommaStellen) = 2 Then
                Mittelwert = Format(MittelTB, "0.00")
            ElseIf CInt(mKommaStellen) = 3 Then
                Mittelwert = Format(MittelTB, "0.000")
            ElseIf CInt(mKommaStellen) = 4 Then
                Mittelwert = Format(MittelTB, "0.0000")
            End If
        Else
            Mittelwert = ""
        End If
        rsDatenAdo = dbOpenRsTBL(Cn, KATPAR, CursorTypeEnum.adOpenDynamic, LockTypeEnum.adLockOptimistic, CursorLocationEnum.adUseClient)
        If rsDatenAdo.EOF = False Then
            rsDatenAdo.MoveFirst()
        End If
        ' Rows of KATPAR are matched on the same whole-day serial string used in the aggregation
        ' queries.
        rsDatenAdo.Find("Datumwert = '" & strDatumWert & "' ")
        If rsDatenAdo.EOF = False Then
            KatWert = rsDatenAdo.Fields(PAR).Value & ""
            ' An empty cell is filled only when cbTagInMonat is checked, and an existing value is
            ' replaced only when the overwrite checkbox is checked as well.
            If KatWert = "" Then
                If cbTagInMonat.Checked Then
                    rsDatenAdo.Fields(PAR).Value = Replace(Mittelwert, ".", ",")
                    rsDatenAdo.Update()
                End If
            Else
                If cbTagInMonat.Checked And cbMBWertÜberschreiben.Checked Then
                    rsDatenAdo.Fields(PAR).Value = Replace(Mittelwert, ".", ",")
                    rsDatenAdo.Update()
                End If
            End If
        Else
            ' A missing day row is always created, whatever the checkbox settings are.
            rsDatenAdo.AddNew()
            ' Datum stores the date as day.month.year text next to the numeric DatumWert key.
            rsDatenAdo.Fields("Datum").Value = Format(ZeitMBSB, "dd.MM.yyyy")
            rsDatenAdo.Fields("DatumWert").Value = strDatumWert
            rsDatenAdo.Fields(PAR).Value = Replace(Mittelwert, ".", ",")
            rsDatenAdo.Update()
        End If
        rsDatenAdo.Close()
        rsDatenAdo = Nothing
    End Sub

End Class
