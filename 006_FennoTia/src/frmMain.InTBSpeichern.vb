' Schedules the SB cycle and stores one output value in a parameter's log table, then rolls that
' day's values up into a daily summary table. The checkbox handler starts or stops the SB timers
' and computes the next cycle start shown in lbNextZykSB. InTBSpeichern takes its input from the
' AusgabeWert, AusgabeDatum and AusgabeDBNr fields and from RowZeitTBMBSB. It looks up the
' parameter's metadata in tblBt, then writes or updates the row for that timestamp in the
' parameter's own table and trims that table. Last, it aggregates all rows of the same day
' according to TBFilter into the KatID table. The recordset fields are reopened several times, and
' each step closes the previous recordset before the next open.
Imports ADODB
Imports VB = Microsoft.VisualBasic

Partial Public Class frmMain
	Inherits System.Windows.Forms.Form

	'Deklaration der Datenbank-Connection und der Recordsets
	Public rsBtAdo As ADODB.Recordset
	''' <summary>
	''' Shared recordset, reused for the parameter table and then the KatID table; InTBSpeichern
	''' closes it and sets it to Nothing between uses.
	''' </summary>
	Public rsDatenAdo As ADODB.Recordset
    ''' <summary>
    ''' Value to store; InTBSpeichern rounds it to the configured decimal places, and an empty
    ''' string means no value, which can delete an empty row instead of writing one.
    ''' </summary>
    Private AusgabeWert As String
    ''' <summary>
    ''' Timestamp text of the value; if IsDate rejects it, InTBSpeichern returns without writing
    ''' anything.
    ''' </summary>
    Private AusgabeDatum As String
    ''' <summary>
    ''' Used only to find the tblBt row whose Parameter then selects the metadata row.
    ''' </summary>
    Private AusgabeDBNr As String
    Private NextAusgabeStartTB As Date
    Private NextAusgabeStartSB As Date
    ''' <summary>
    ''' Time-of-day text appended to the date outside csv_4 mode; "00:00:00" is turned into
    ''' "23:59:59".
    ''' </summary>
    Private RowZeitTBMBSB As String


    ''' <summary>
    ''' Checking starts both SB timers and computes the next cycle start; unchecking stops them,
    ''' resets the start to today's midnight and clears the label, with the button text following
    ''' Sprache.
    ''' </summary>
    Private Sub CBZeitsteuerungSB_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cbZeitsteuerungSB.CheckedChanged

        If cbZeitsteuerungSB.Checked = True Then

            TimerZeitsteuerungSetupSB.Start()

            TimerAbfrageZeitenSB.Start()

            '--------------------------------
            'Nächsten Start berechnen ------
            '--------------------------------

            Dim Minuten = txtMinutenSB.Text
            ' Both texts go through CInt below, so they must hold whole numbers; the cycle minute
            ' must lie in 0 to 59 to be reached from midnight within the outer loop's 61 steps.
            Dim ZyklusMinuten = txtZyklusStartMinuteSB.Text

            'Heute bei Minute des Zyklusstarts

            Dim T As DateTime
            T = Now()

            ' The search begins at today's midnight, so the first candidate is today at the cycle
            ' minute even if that time has already passed.
            Dim DatumBT As DateTime = T.Date

            bolNextAusgabeStartFlagSB = False

            ' The outer loop walks minute by minute from midnight to the cycle minute; the inner
            ' loop then adds the cycle length until the time lies after now. Example: cycle minute
            ' 5, length 15, now 10:07 gives 00:05, 00:20 … 10:05, then 10:20, which is shown.
            For Ak = 0 To 60
                If DatumBT.Minute <> CInt(ZyklusMinuten) Then
                    'Hoch zählen, bis die richtige Minute erreicht ist
                    DatumBT = DateAdd(DateInterval.Minute, +1, DatumBT)
                Else
                    'Start des Zyklus Datum/Zeit gefunden
                    NextAusgabeStartSB = DatumBT
                    'Hoch zählen, bis das nächste Datum in der Zukunft liegt
                    For i = 0 To 1500
                        'Solange Ausgabestartdatum kleiner ist als die aktuell Zeit
                        If NextAusgabeStartSB > Now Then
                            lbNextZykSB.Text = Format(NextAusgabeStartSB, "dd.MM.yyyy HH:mm")
                            bolNextAusgabeStartFlagSB = True
                            ' Leaves both loops as soon as a future start is found, so the label
                            ' keeps that value.
                            GoTo Ausstieg1
                        End If
                        NextAusgabeStartSB = DateAdd(DateInterval.Minute, CInt(Minuten), NextAusgabeStartSB)
                        'Letzten Start des Zyklus ist gefunden
                        lbNextZykSB.Text = Format(NextAusgabeStartSB, "dd.MM.yyyy HH:mm")
                        ' Label and flag are also set before leaving, so a first candidate
                        ' already in the future is shown as well.
                        bolNextAusgabeStartFlagSB = True
                    Next
                End If
            Next Ak
Ausstieg1:

            cbZeitsteuerungSB.BackColor = Color.LightGreen

            If Sprache = "e" Then
                cbZeitsteuerungSB.Text = "on "
            Else
                cbZeitsteuerungSB.Text = "Ein "
            End If

        Else

            TimerZeitsteuerungSetupSB.Stop()

            TimerAbfrageZeitenSB.Stop()

            NextAusgabeStartSB = Now.Date

            lbNextZykSB.Text = "-"

            cbZeitsteuerungSB.BackColor = Color.LightPink

            If Sprache = "e" Then
                cbZeitsteuerungSB.Text = "off "
            Else
                cbZeitsteuerungSB.Text = "Aus "
            End If

        End If


    End Sub


	''' <summary>
	''' Shows the overwrite warning only when the box ends up checked, in English or German
	''' depending on Sprache.
	''' </summary>
	Private Sub CBWertÜberschreiben_MouseUp(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs)
		If CBWertÜberschreiben.CheckState = System.Windows.Forms.CheckState.Checked Then
			If Sprache = "e" Then
				MsgBox("Note! An already existing value in the operating log is " & Chr(13) & Chr(10) & "overwritten with the new value from the data source!", MsgBoxStyle.Exclamation)
			Else
				MsgBox("Achtung!   Ein schon vorhandener Wert im Betriebstagebuch wird" & Chr(13) & Chr(10) & "mit dem neuen Wert aus der Datenquelle überschrieben!", MsgBoxStyle.Exclamation)
			End If
		End If
	End Sub


	''' <summary>
	''' Stores one value for the parameter found via AusgabeDBNr and then recomputes that day's
	''' aggregate for it. Returns early without writing if AusgabeDatum is not a date, or if a
	''' numeric value lies outside eWertebereichMin/Max.
	''' </summary>
	Private Sub InTBSpeichern()
		Dim AnzahlWerte As Long = 0

		Dim intAnzahl As Integer = 0
		Dim intAnzahlGleitwert As Integer = 0
		Dim intGleitwert As Integer = 0
		Dim intNummerGleitwert As Integer = 0

		Dim NewDatumBT As Date

		Dim KatID As String
		Dim eTyp As String
		Dim eEinheit As String
		Dim eKommaStellen As String
		Dim ck4 As String
		Dim dbNr As String
		Dim eWMin As String
		Dim eWMax As String
		Dim TBFilter As String
		Dim ArrListeSumme As New System.Collections.ArrayList
		Dim ArrListeSumme4 As New System.Collections.ArrayList
		Dim dblSumme As Double = 0
		Dim dbl4Summe As Double
		' Start values act as sentinels: a min or max still at ±100000000 after the loops means no
		' value was seen, and the result becomes an empty string.
		Dim dblMin As Double = 100000000
		Dim dblMax As Double = -100000000
        Dim DatumBT As Date
        Dim Parameter As String = ""
		Dim DBNrGesucht As String = ""

		Dim strDatum As String
		Dim strDatumZeichenfolge As String
		Dim DatumBTZ1K As Date
		Dim strDatumZeit As String

		'Import des Wertes in die einzelne Tabelle
		'------------------------------------

		rsBtAdo = dbOpenRsTBL(Cn, "tblBt", CursorTypeEnum.adOpenDynamic, LockTypeEnum.adLockOptimistic, CursorLocationEnum.adUseClient)

		If Not rsBtAdo.EOF Then
			rsBtAdo.MoveFirst()
		End If

		' Parameter stays empty if no tblBt row has this DBNr.
		rsBtAdo.Find("DBNr = '" & AusgabeDBNr & "' ")

		If Not rsBtAdo.EOF Then
			Parameter = rsBtAdo.Fields("Parameter").Value & ""
		End If

		If IsDate(AusgabeDatum) = True Then
			DatumBT = CDate(AusgabeDatum)
			NewDatumBT = CDate(AusgabeDatum).Date
		Else
			rsBtAdo.Close()
			Exit Sub
		End If

		rsBtAdo.Close()
		' Reopened so the second Find starts again from the first row; the metadata comes from the
		' first row whose Parameter matches, which need not be the row found by DBNr.
		rsBtAdo = dbOpenRsTBL(Cn, "tblBt", CursorTypeEnum.adOpenDynamic, LockTypeEnum.adLockOptimistic, CursorLocationEnum.adUseClient)

		rsBtAdo.MoveFirst()

		rsBtAdo.Find("Parameter = '" & Parameter & "' ")

        dbNr = rsBtAdo.Fields("DBNr").Value & ""
        KatID = rsBtAdo.Fields("KatID").Value & ""
        eTyp = rsBtAdo.Fields("eTyp").Value & ""
        eKommaStellen = rsBtAdo.Fields("eKommaStellen").Value & ""
        ' Empty decimal places and empty type default to 0 so the later CInt calls and type tests
        ' work.
        If eKommaStellen = "" Then
            eKommaStellen = "0"
        End If
        If eTyp = "" Then
            eTyp = "0"
        End If


        eEinheit = rsBtAdo.Fields("eEinheit").Value & ""
        eWMin = rsBtAdo.Fields("eWertebereichMin").Value & ""
        eWMax = rsBtAdo.Fields("eWertebereichMax").Value & ""
        ck4 = rsBtAdo.Fields("ck4").Value & ""
        TBFilter = rsBtAdo.Fields("TBFilter").Value & ""

        ' In English mode, commas in the range limits become points before the numeric checks.
        If Sprache = "e" Then
            eWMin = Replace(eWMin, ",", ".")
            eWMax = Replace(eWMax, ",", ".")
        End If

        ' Numeric values of type 0 or 1 are rounded to 0 to 4 decimals; any other decimal setting
        ' leaves the text unchanged. Example: 12.346 with two places becomes 12.35.
        If IsNumeric(AusgabeWert) And (eTyp = "0" Or eTyp = 1) Then

            If CInt(eKommaStellen) = 0 Then
                AusgabeWert = Format(CDbl(AusgabeWert), "0")
            ElseIf CInt(eKommaStellen) = 1 Then
                AusgabeWert = Format(CDbl(AusgabeWert), "0.0")
            ElseIf CInt(eKommaStellen) = 2 Then
                AusgabeWert = Format(CDbl(AusgabeWert), "0.00")
            ElseIf CInt(eKommaStellen) = 3 Then
                AusgabeWert = Format(CDbl(AusgabeWert), "0.000")
            ElseIf CInt(eKommaStellen) = 4 Then
                AusgabeWert = Format(CDbl(AusgabeWert), "0.0000")
            End If

        End If


        ' Type 0 with non-empty, non-numeric text skips all storing and aggregation. Every other
        ' case passes the range check, which tests only numeric values against numeric limits.
        If eTyp = "0" And AusgabeWert <> "" And Not IsNumeric(AusgabeWert) Then
        Else

            If IsNumeric(AusgabeWert) And IsNumeric(eWMin) Then
                If CSng(AusgabeWert) < CSng(eWMin) Then

                    rsBtAdo.Close()
                    Exit Sub
                End If
            End If

            If IsNumeric(AusgabeWert) And IsNumeric(eWMax) Then
                If CSng(AusgabeWert) > CSng(eWMax) Then
                    rsBtAdo.Close()
                    Exit Sub
                End If
            End If

            'Datenbank öffnen
            rsDatenAdo = dbOpenRs(CnTB, "SELECT * FROM " & dbNr & " order by ID asc", CursorTypeEnum.adOpenDynamic, LockTypeEnum.adLockOptimistic, CursorLocationEnum.adUseClient)

            'Anzahl Datensätze feststellen
            AnzahlWerte = rsDatenAdo.RecordCount

            'Wenn Anzahl Datensätze größer als 110.000 ist, werden die ältesten Datensätze bis auf 106.000 gelöscht
            If AnzahlWerte > 110000 Then

' Deletes from the lowest ID upward while more than 106000 rows remain, so trimming starts only
' once the table exceeds 110000 rows.
FoundDataset2:
                If rsDatenAdo.RecordCount <= 106000 Then
                Else


                    'Ältesten Datensatz löschen
                    rsDatenAdo.Delete()
                    rsDatenAdo.MoveNext()

                    GoTo FoundDataset2
                End If

            End If

            rsDatenAdo.Close()
            rsDatenAdo = Nothing

            'Datenbank öffnen
            rsDatenAdo = dbOpenRs(CnTB, "SELECT * FROM " & dbNr & "", CursorTypeEnum.adOpenDynamic, LockTypeEnum.adLockOptimistic, CursorLocationEnum.adUseClient)

            'Datumsformat erstellen
            If Typcsv4 = "csv_4" Then
                'Aufbereitung für die Zeitwerte
                strDatum = NewDatumBT

                ' In csv_4 mode the full timestamp of AusgabeDatum is used, and its OLE Automation
                ' date text gets a comma as decimal separator.
                strDatumZeichenfolge = DatumBT.ToString()
                DatumBTZ1K = DateTime.Parse(strDatumZeichenfolge)
                strDatumZeit = DatumBTZ1K.ToOADate()

                strDatumZeit = Replace(strDatumZeit, ".", ",")

            Else

                'Aufbereitung für die Zeitwerte
                Dim strTime As String

                strDatum = NewDatumBT

                strTime = RowZeitTBMBSB

                ' Midnight is booked as 23:59:59, so the value stays in the same day's serial and
                ' the same DatumWert group.
                If strTime = "00:00:00" Then
                    strTime = "23:59:59"
                End If

                ' A Tagesbericht target takes its timestamp from AusgabeDatumTB instead of the row
                ' time.
                If ZielTB.ToLower = "Tagesbericht".ToLower Then
                    strDatumZeichenfolge = AusgabeDatumTB.ToString
                Else
                    strDatumZeichenfolge = strDatum & " " & strTime
                End If

                DatumBTZ1K = DateTime.Parse(strDatumZeichenfolge)

                strDatumZeit = DatumBTZ1K.ToOADate()

                strDatumZeit = Replace(strDatumZeit, ".", ",")
            End If

            ' Find compares the stored DatumZeit text exactly, so the timestamp must be formatted
            ' the same way as when the row was written.
            rsDatenAdo.Find("DatumZeit = '" & strDatumZeichenfolge & "'")

            Dim strVergleichWert As String = ""

            If Not rsDatenAdo.EOF Then

                strVergleichWert = rsDatenAdo.Fields("Wert").Value & ""
                If AusgabeWert <> "" Then

                    ' DatumWert keeps the first five characters of the OA date, which is the
                    ' whole-day serial for five-digit serials: "45000,75" becomes "45000". It
                    ' groups all rows of one day.
                    rsDatenAdo.Fields("DatumWert").Value = VB.Left(strDatumZeit, 5)
                    rsDatenAdo.Fields("DatumZeit").Value = strDatumZeichenfolge
                    rsDatenAdo.Fields("DBNr").Value = dbNr

                    ' The metadata fields are rewritten either way; a non-empty stored value is
                    ' replaced only when the overwrite option is checked.
                    If cbMBWertÜberschreiben.Checked = True Then
                        rsDatenAdo.Fields("Wert").Value = Replace(AusgabeWert, ".", ",")

                    Else
                        If strVergleichWert = "" Then
                            rsDatenAdo.Fields("Wert").Value = Replace(AusgabeWert, ".", ",")
                        End If
                    End If

                    strVergleichWert = ""
                    InDBGeschriebenFlagTB = True
                    rsDatenAdo.Update()
                Else
                    'Wertzuweisung ist leer, deshalb wird der Datensatz gelöscht
                    If strVergleichWert = "" Then
                        ' An empty incoming value removes the row only if its stored value is
                        ' empty as well; a filled row is kept.
                        rsDatenAdo.Delete()
                    End If

                End If

            Else
                '------------------------------------------------------------
                'Speichersteuerung  Beginn
                '-----------------------------------------------------------
                'Wenn Wert None ist  speichern der Ausgabe WErte wird unterbunden
                '-------------------
                If AusgabeWert <> "" Then

                    ' A missing timestamp gets a new row only for a non-empty value.
                    rsDatenAdo.AddNew()

                    rsDatenAdo.Fields("DatumWert").Value = VB.Left(strDatumZeit, 5)

                    rsDatenAdo.Fields("DatumZeit").Value = strDatumZeichenfolge
                    'DBNr speichern
                    '--------------
                    rsDatenAdo.Fields("DBNr").Value = dbNr
                    'Wert speichern
                    '--------------
                    rsDatenAdo.Fields("Wert").Value = Replace(AusgabeWert, ".", ",")

                    InDBGeschriebenFlagTB = True
                    rsDatenAdo.Update()

                End If
            End If


            ' Close errors are ignored so the aggregation below still runs.
            Try
                rsDatenAdo.Close()
                rsDatenAdo = Nothing

                rsBtAdo.Close()
                rsBtAdo = Nothing
            Catch ex As Exception

            End Try

            'Übergabezeichenfolge als Suchbasis für die nächste Datenbank wird erstellt

            Dim i1 As Integer = 1   'Anzahl der Werte. i1 wird später ab 1 hochgezählt

            Dim dblSumme1 As Double = 0

            Dim dblMin1 As Double = 100000000

            Dim dblGleitwertMW As Double = 0

            Dim dblMax1 As Double = -100000000

            Dim dblMinGMax As Double = 100000000

            Dim dblMaxGMax As Double = -100000000

            Dim strDatumAa As Date

            ' strDatum holds only the date, so the OA serial is whole and s is its integer text,
            ' such as "45000", which matches the DatumWert written above.
            strDatumAa = CDate(strDatum)

            Dim r As Double
            Dim s As String

            r = strDatumAa.ToOADate()

            s = r.ToString()

            Dim t As Long
            Dim MD As String

            t = CLng(s) + 1

            MD = t.ToString()

            'Die Datenbank wird geöffnet, hier jedoch nur, um die Min, Max und den MW des Kurzzeitverlaufes zu berechnen
            rsDatenAdo = dbOpenRs(CnTB, "SELECT * FROM  " & dbNr & " WHERE  DatumWert like '" & s & "'", CursorTypeEnum.adOpenDynamic, LockTypeEnum.adLockOptimistic, CursorLocationEnum.adUseClient)

            ' A single pass over the day's rows: Summe adds every numeric value, Min and Max track
            ' extremes, and Mittelwert keeps a running mean. i1 counts every row, numeric or not,
            ' so the divisor includes non-numeric rows. Example: values 2, 4, 6 give 12 / 3 = 4.
            If Not rsDatenAdo.EOF Then

                Do While Not rsDatenAdo.EOF
                    Dim strWert As String

                    strWert = rsDatenAdo.Fields("Wert").Value & ""

                    If IsNumeric(strWert) Then


                        ' strWert is added and compared as text, which VB converts to Double.
                        dblSumme1 += strWert

                        If TBFilter = "Min" Then
                            If strWert < dblMin1 Then
                                dblMin1 = strWert
                            End If
                        ElseIf TBFilter = "Max" Then
                            If strWert > dblMax1 Then
                                dblMax1 = strWert
                            End If
                        ElseIf TBFilter = "Mittelwert" Then
                            dblGleitwertMW = dblSumme1 / (i1)
                        ElseIf TBFilter = "GleitwertMin" Then
                            If strWert < dblMin1 Then
                                dblMin1 = strWert
                            End If
                        ElseIf TBFilter = "GleitwertMax" Then
                            If strWert > dblMax1 Then
                                dblMax1 = strWert
                            End If
                        End If

                    End If

                    i1 += 1
                    rsDatenAdo.MoveNext()
                Loop
            End If

            rsDatenAdo.Close()
            rsDatenAdo = Nothing

            ' Reread in DatumZeit order for the moving mean; RecordCount counts all rows, but only
            ' numeric values enter ArrListeSumme4.
            rsDatenAdo = dbOpenRs(CnTB, "SELECT * FROM  " & dbNr & " WHERE DatumWert = '" & s.ToString() & "'  ORDER BY DatumZeit asc", CursorTypeEnum.adOpenDynamic, LockTypeEnum.adLockOptimistic, CursorLocationEnum.adUseClient)

            intAnzahlGleitwert = rsDatenAdo.RecordCount

            If Not rsDatenAdo.EOF Then
                Do While Not rsDatenAdo.EOF
                    Dim Wert As String
                    Wert = rsDatenAdo.Fields("Wert").Value & ""
                    If IsNumeric(Wert) Then
                        ArrListeSumme4.Add(Wert)
                    End If
                    rsDatenAdo.MoveNext()
                Loop
            End If

            rsDatenAdo.Close()
            rsDatenAdo = Nothing

            'Zur Bearbeitungszeit des Gleitwertmittelwertes
            Try
                intNummerGleitwert = 0
                ' With at least 12 rows, a mean over a window of Ceiling(count / 24) consecutive
                ' values slides one step at a time, and its min and max are kept. Example: 96 rows
                ' give window 4, averaging values 0–3, 1–4 and so on. Once the window reaches past
                ' the list end, the index raises, and the empty Catch ends the loop with the
                ' extremes found so far.
                If intAnzahlGleitwert >= 12 Then
FoundDataset8:
                    intGleitwert = Math.Ceiling(intAnzahlGleitwert / 24)
                    For iCount = 0 To intGleitwert - 1
                        dbl4Summe = CDbl(ArrListeSumme4.Item((intNummerGleitwert) + iCount))
                        If IsNumeric(dbl4Summe) = True Then
                            dblSumme += dbl4Summe
                        End If
                        dbl4Summe = dblSumme / intGleitwert
                    Next iCount
                    If dbl4Summe < dblMin Then
                        dblMin = dbl4Summe
                    End If
                    If dbl4Summe > dblMax Then
                        dblMax = dbl4Summe
                    End If
                    dblSumme = 0
                    dbl4Summe = 0
                    intNummerGleitwert = intNummerGleitwert + 1
                    If intNummerGleitwert <> intAnzahlGleitwert Then
                        GoTo FoundDataset8
                    End If
                End If
            Catch ex As Exception

            End Try

            Dim sWert As String = ""

            ' GleitwertMin and GleitwertMax report the moving-mean extremes dblMin and dblMax, not
            ' dblMin1 and dblMax1 from the first pass.
            If TBFilter = "Summe" Then

                sWert = dblSumme1.ToString()

            ElseIf TBFilter = "Min" Then

                If dblMin1 = 100000000 Then
                    sWert = ""
                Else
                    sWert = dblMin1.ToString()
                End If
            ElseIf TBFilter = "Max" Then

                If dblMax1 = -100000000 Then
                    sWert = ""
                Else
                    sWert = dblMax1.ToString()
                End If

            ElseIf TBFilter = "GleitwertMin" Then

                dblMinGMax = dblMin

                If dblMinGMax = 100000000 Then
                    sWert = ""
                Else
                    sWert = dblMinGMax.ToString()
                End If
            ElseIf TBFilter = "GleitwertMax" Then

                dblMaxGMax = dblMax
                If dblMaxGMax = -100000000 Then
                    sWert = ""
                Else
                    sWert = dblMaxGMax.ToString()
                End If

            ElseIf TBFilter = "Mittelwert" Then
                ' For Mittelwert, decimal settings outside 0 to 4 leave sWert empty.
                If CInt(eKommaStellen) = 0 Then
                    sWert = Format(dblGleitwertMW, "0")
                ElseIf CInt(eKommaStellen) = 1 Then
                    sWert = Format(dblGleitwertMW, "0.0")
                ElseIf CInt(eKommaStellen) = 2 Then
                    sWert = Format(dblGleitwertMW, "0.00")
                ElseIf CInt(eKommaStellen) = 3 Then
                    sWert = Format(dblGleitwertMW, "0.000")
                ElseIf CInt(eKommaStellen) = 4 Then
                    sWert = Format(dblGleitwertMW, "0.0000")
                End If
            Else
                sWert = ""
            End If

            ' KatID names a table with one row per day, keyed by DatumWert, and a column named
            ' after dbNr that receives the day's aggregate.
            rsDatenAdo = dbOpenRsTBL(Cn, KatID, CursorTypeEnum.adOpenDynamic, LockTypeEnum.adLockOptimistic, CursorLocationEnum.adUseClient)

            If Not rsDatenAdo.EOF Then
                rsDatenAdo.MoveFirst()
            End If

            rsDatenAdo.Find("Datumwert = '" & s & "' ")

            If Not rsDatenAdo.EOF Then
                'DatenSatz gefunden
                DBNrGesucht = rsDatenAdo.Fields(dbNr).Value & ""
                If DBNrGesucht = "" Then
                    ' An empty cell is filled only when cbTagInMonat is checked; a filled cell is
                    ' replaced only when both cbTagInMonat and cbMBWertÜberschreiben are checked.
                    If cbTagInMonat.Checked = True Then
                        rsDatenAdo.Fields(dbNr).Value = Replace(sWert, ".", ",")
                        rsDatenAdo.Update()
                    End If

                Else
                    'Vorhandenen Wert ersetzen mit neuem Wert nur wenn die Option eingeschalte ist
                    If cbTagInMonat.Checked = True And cbMBWertÜberschreiben.Checked = True Then
                        rsDatenAdo.Fields(dbNr).Value = Replace(sWert, ".", ",")
                        rsDatenAdo.Update()
                    End If

                End If

            Else
                'Datensatz neu aufnehmen

                rsDatenAdo.AddNew()

                'Ausgabe-Monatsberichtsdatum
                rsDatenAdo.Fields("Datum").Value = Format(NewDatumBT, "dd.MM.yyyy")

                'Ausgabe-Datumswert
                rsDatenAdo.Fields("DatumWert").Value = s

                'Parameter-Wert
                rsDatenAdo.Fields(dbNr).Value = Replace(sWert, ".", ",")

                ' A missing day row is created regardless of cbTagInMonat, holding the date text,
                ' the day serial and the value with comma decimals.
                rsDatenAdo.Update()


            End If


            rsDatenAdo.Close()
            rsDatenAdo = Nothing

        End If

    End Sub


End Class
