' Computes a one-year extraneous-water evaluation by the sliding-minimum method within the partial
' frmBerichtW form. It shows the result day by day in GridWeitere and as four curves in Chart1,
' and stores the yearly and monthly figures in tblFW. FremdwasserGM runs as a single pass: it
' reads the window length and the year's annual figures, then loads the daily weather key and
' daily outflow from the tables that tblBt points to. It derives the per-day columns, then fills
' the summary rows and the result block from those columns. Later blocks read their inputs back
' from grid cells written by earlier blocks, so their order matters. Cells are addressed column
' first, row second, and each day occupies one row from row 6 onward.
Imports System.Windows.Forms.DataVisualization.Charting

Partial Public Class frmBerichtW
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Uses the year chosen in udDTPWeitere and the connection Cn. Each recordset variable is
    ''' closed and set to Nothing before the same variable is opened again.
    ''' </summary>
    Public Sub FremdwasserGM()
        Dim FWGM As Integer, Monatstage As Integer, i As Integer, Istwert As Integer
        Dim Maximum As Double, Maxima1 As Double, Maxima2 As Double  'real
        Dim i0 As Integer
        Dim Wert As String  'string
        Dim tFWAnteil As String, FremdWasserA As String, FWZelle As String
        ' The arrays hold indices 0 to 380, which covers a leap year plus the extra offset
        ' Monatstage. pTmMax keeps the daily outflow text as stored, while pTmMax2 keeps a numeric
        ' copy that is sorted later.
        Dim pTmMax(380) As String, pTmMax2(380) As Double
        Dim TagesAbwAbfl As String, FWZufluss As String
        Dim erstesdatum As Date, letztesdatum As Date
        Dim EndeMonat As Integer
        Dim Tagesabfluss As String   'string
        Dim minTagesAbflussHW As String, Summe As Double, z As Integer
        Dim BT As String, Parameter As String, Katnummer As String
        Dim datumsstart As Integer, datumsende As Integer
        Dim WetterKat As String, WetterDB As String, WetterKatNr As String
        Dim Diff As String
        Dim Minimum As String, Minimum1 As String
        Dim Datum1 As Date
        Dim pTm(380) As String, Zaehler As Double, Anteil As String
        Dim FWBestimmung As String
        Dim FWAbfluss As String, JahresSummeFW As String, FWAbflussJahr As String
        Dim SS As String, FWA As String, MaxFW As String, MinFW As String
        Dim PRmonate As String, prText As String, a As Integer, FWAnteil2 As String
        ' pTm1, PRatum and PRCode are indexed by the day offset from 1 January: weather key,
        ' formatted date and the offset itself.
        Dim pTm1(380) As String, PRatum(380) As String, PRCode(380) As String
        Dim XX As Double, TWAbfluss As Double, SummeQT As String
        ' Ave ends up as the mean of the three highest daily flows in l/s, and ang as the yearly
        ' mean QS,d read from the statistics.
        Dim Ave As Double, ang As Double, andQ As String
        Dim TagNr As Integer
        Dim Jahr As String, Gleitzeit As String

        Maximum = 0
        Maxima1 = 0
        Maxima2 = 0

        frmMain.DSF = "Weitere_FWGM"

        PanelWeitere.Visible = True
        PanelWeitere.Dock = DockStyle.Fill

        'Datenfenster leeren
        GridWeitere.Rows.Clear()
        GridWeitere.Cols.Clear()

        ' 10 columns (0 to 9) and 382 rows: six header rows, day rows from 6 up to 372 for a leap
        ' year, and the result block in rows 373 to 378.
        GridWeitere.AddCols(10)
        GridWeitere.AddRows(200 + 180 + 2)

        'Zeilenkopf
        GridWeitere.Rows(0).Height = 22
        GridWeitere.Rows(1).Height = 22
        GridWeitere.Rows(2).Height = 22
        GridWeitere.Rows(3).Height = 22
        GridWeitere.Rows(4).Height = 22
        GridWeitere.Rows(5).Height = 22

        ' Rows 0 to 4 are the summary rows and row 5 holds the captions; together with columns 0
        ' (day number) and 1 (date) they are marked fixed.
        GridWeitere.Rows(0).Fixed = True
        GridWeitere.Rows(1).Fixed = True
        GridWeitere.Rows(2).Fixed = True
        GridWeitere.Rows(3).Fixed = True
        GridWeitere.Rows(4).Fixed = True
        GridWeitere.Rows(5).Fixed = True

        'Spaltenkopf
        GridWeitere.Cols(0).Fixed = True
        GridWeitere.Cols(1).Fixed = True

        GridWeitere.Show()

        ' The sliding window length in days comes from the tblKA row whose Grunddaten is
        ' FWGM_Gleitzeit; appending "" turns a Null field into an empty string.
        rsKAAdo = dbOpenRsTBL(Cn, "tblKA", ADODB.CursorTypeEnum.adOpenDynamic, ADODB.LockTypeEnum.adLockOptimistic, ADODB.CursorLocationEnum.adUseClient)
        rsKAAdo.MoveFirst()
        rsKAAdo.Find("Grunddaten = 'FWGM_Gleitzeit' ")
        Gleitzeit = rsKAAdo.Fields("GdWerte").Value & ""
        rsKAAdo.Close()
        rsKAAdo = Nothing

        ' An empty setting falls back to 21 days. Any other text is used as it stands and must be
        ' numeric, because Gleitzeit later serves directly as a loop bound and in a divisor.
        If Gleitzeit = "" Then
            Gleitzeit = "21"
            TextBox1.Text = "21"
        Else
            TextBox1.Text = Gleitzeit
        End If

        rsFDAdo = dbOpenRsTBL(Cn, "tblFW", ADODB.CursorTypeEnum.adOpenDynamic, ADODB.LockTypeEnum.adLockOptimistic, ADODB.CursorLocationEnum.adUseClient)

        ' Jahr, the selected year as text, both keys the tblFW row and builds the first and last
        ' date of the year.
        Jahr = Me.udDTPWeitere.Value.ToString()
        rsFDAdo.Find("fwJahr = '" & Jahr & "' ")
        If rsFDAdo.EOF = False Then
            ' FWGM_SWAbfluss is treated as a yearly volume in m³, since dividing it by days × 86.4
            ' later yields QS,d in l/s; with no row for the year it becomes 0.
            TextBox2.Text = rsFDAdo.Fields("FWGM_SWAbfluss").Value & ""
            ' For English the comma separator is swapped for a dot so the text matches the English
            ' number format.
            If Sprache = "e" Then
                TextBox2.Text = Replace(TextBox2.Text, ",", ".")
            End If
        Else
            TextBox2.Text = "0"
        End If

        ' The first Find left the cursor on the year's row or at EOF, so MoveFirst is called only
        ' when not at EOF before searching again. FW_Res1 is the mixed-water flow QM in l/s used
        ' by the fsQM labels.
        If rsFDAdo.EOF = False Then rsFDAdo.MoveFirst()
        rsFDAdo.Find("fwJahr = '" & Jahr & "' ")
        If rsFDAdo.EOF = False Then
            tbQMMischwasserabfluss.Text = rsFDAdo.Fields("FW_Res1").Value & ""
            If Sprache = "e" Then
                tbQMMischwasserabfluss.Text = Replace(tbQMMischwasserabfluss.Text, ",", ".")
            End If
        Else
            tbQMMischwasserabfluss.Text = "0"
        End If

        rsFDAdo.Close()
        rsFDAdo = Nothing

        ' SS stays a string; a non-numeric field gives 0, and with it a QS,d of 0 on every day.
        If IsNumeric(TextBox2.Text) Then
            SS = TextBox2.Text
        Else
            SS = 0
        End If

        'Fenster formatieren 
        '-------------------
        For i0 = 0 To 4
            GridWeitere.Rows(i0).Font = New System.Drawing.Font("Microsoft Sans Serif", 9, FontStyle.Bold)
            GridWeitere.Rows(i0).BackColorFixed = Color.Gray
            GridWeitere.Rows(i0).ForeColorFixed = Color.White
        Next

        ' Row 5 carries the long column captions, so it is made taller than the other header rows.
        GridWeitere.Rows(5).Height = 55
        GridWeitere.Cols(0).StringAlignHorz = dalneVia.eContentAlign.Near
        GridWeitere.Cols(0).Font = New System.Drawing.Font("Microsoft Sans Serif", 9, FontStyle.Regular)
        GridWeitere.Cols(0).BackColorFixed = Color.Gray
        GridWeitere.Cols(0).ForeColorFixed = Color.White

        ' This centres every column, overriding the Near alignment just set on column 0.
        For i0 = 0 To 9
            GridWeitere.Cols(i0).StringAlignHorz = dalneVia.eContentAlign.Center
        Next

        ' Column 1, rows 0 to 4, labels the summary rows (maximum, second and third highest, mean,
        ' minimum), and column 2 shows "-" there; row 5 holds the captions of columns 0 to 9 for
        ' the day rows.
        If Sprache = "e" Then
            'Bezeichnungen Spaltenkopf
            '----------------------------------------------------------
            GridWeitere.Cells(1, 0).Value = "Maximum"
            GridWeitere.Cells(1, 1).Value = "2. Maximum"
            GridWeitere.Cells(1, 2).Value = "3. Maximum"
            GridWeitere.Cells(1, 3).Value = "Average"
            GridWeitere.Cells(1, 4).Value = "Minimum"

            GridWeitere.Cells(2, 0).Value = "-"
            GridWeitere.Cells(2, 1).Value = "-"
            GridWeitere.Cells(2, 2).Value = "-"
            GridWeitere.Cells(2, 3).Value = "-"
            GridWeitere.Cells(2, 4).Value = "-"
            '----------------------------------------
            GridWeitere.Cells(0, 5).Value = "No.:"
            GridWeitere.Cells(1, 5).Value = "Date"
            GridWeitere.Cells(2, 5).Value = "Weather"
            GridWeitere.Cells(3, 5).Value = "Daily outflow Qd [m3/d]"
            GridWeitere.Cells(4, 5).Value = "Daily outflow Qd [l/s]"
            GridWeitere.Cells(5, 5).Value = "Daily wastewater outflow QS,d [l/s]"
            GridWeitere.Cells(6, 5).Value = "Mathem. parameter QF,d + QR,d [l/s]"
            GridWeitere.Cells(7, 5).Value = "Daily extr. water outflow  QF,d [l/s]"
            GridWeitere.Cells(8, 5).Value = "Extraneouswater content [%]"
            GridWeitere.Cells(9, 5).Value = "Daily dry weather outflow QT,d [l/s]"
        Else
            'Bezeichnungen Spaltenkopf
            '----------------------------------------------------------
            GridWeitere.Cells(1, 0).Value = "Maximum"
            GridWeitere.Cells(1, 1).Value = "2. Höchstwert"
            GridWeitere.Cells(1, 2).Value = "3. Höchstwert"
            GridWeitere.Cells(1, 3).Value = "Mittelwert"
            GridWeitere.Cells(1, 4).Value = "Minimum"

            GridWeitere.Cells(2, 0).Value = "-"
            GridWeitere.Cells(2, 1).Value = "-"
            GridWeitere.Cells(2, 2).Value = "-"
            GridWeitere.Cells(2, 3).Value = "-"
            GridWeitere.Cells(2, 4).Value = "-"
            '----------------------------------------
            GridWeitere.Cells(0, 5).Value = "LfdNr.:"
            GridWeitere.Cells(1, 5).Value = "Datum"
            GridWeitere.Cells(2, 5).Value = "Wetter"
            GridWeitere.Cells(3, 5).Value = "Täglicher Abfluss Qd [m3/d]"
            GridWeitere.Cells(4, 5).Value = "Täglicher Abfluss Qd [l/s]"
            GridWeitere.Cells(5, 5).Value = "Täglicher Schmutzwasser- abfluss QS,d [l/s]"
            GridWeitere.Cells(6, 5).Value = "Rechengröße QF,d + QR,d [l/s]"
            GridWeitere.Cells(7, 5).Value = "Täglicher Fremdwasser- abfluss QF,d [l/s]"
            GridWeitere.Cells(8, 5).Value = "Fremdwasser- anteil FWA [%]"
            GridWeitere.Cells(9, 5).Value = "Täglicher Trockenwetter- abfluss QT,d [l/s]"
        End If

        'Bildung des Kalenderjahres
        '--------------------------
        erstesdatum = CDate("1.1." & Me.udDTPWeitere.Value.ToString())
        letztesdatum = CDate("31.12." & udDTPWeitere.Value.ToString())

        ' Monatstage counts the days of the whole year: DateDiff from 1 January to 31 December
        ' plus 1, so a leap year gives 366.
        Monatstage = DateDiff(DateInterval.Day, erstesdatum, letztesdatum) + 1
        Label36.Text = Monatstage.ToString()
        ' The OLE Automation serials of both dates as whole numbers; Datumwert in the data tables
        ' is compared with them, and a day's offset is Datumwert minus datumsstart.
        datumsstart = erstesdatum.ToOADate()
        datumsende = letztesdatum.ToOADate()

        WetterKatNr = ""
        WetterDB = ""
        BT = ""
        Katnummer = ""
        FWA = ""
        FWBestimmung = ""
        Tagesabfluss = ""
        minTagesAbflussHW = ""

        'Datenübernahme Bericht Werte für mathematischen Parameter
        '---------------------------------------------------------
        rsBtAdo = dbOpenRsTBL(Cn, "tblBt", ADODB.CursorTypeEnum.adOpenDynamic, ADODB.LockTypeEnum.adLockOptimistic, ADODB.CursorLocationEnum.adUseClient)
        rsBtAdo.MoveFirst()
        rsBtAdo.Find("Parameterzuweisung = 'Wetterschlüssel'")

        If rsBtAdo.EOF = False Then
            WetterKat = rsBtAdo.Fields("Parameter").Value & ""
            WetterKatNr = rsBtAdo.Fields("KatID").Value & ""
            WetterDB = rsBtAdo.Fields("DBNr").Value & ""
        End If

        rsBtAdo.MoveFirst()
        rsBtAdo.Find("Parameterzuweisung = 'Tagesabwasserdurchfluss_m3/d' ")
        If rsBtAdo.EOF = False Then
            Parameter = rsBtAdo.Fields("Parameter").Value & ""
            Katnummer = rsBtAdo.Fields("KatID").Value & ""
            BT = rsBtAdo.Fields("DBNr").Value & ""
        End If

        rsBtAdo.MoveFirst()
        rsBtAdo.Find("Parameterzuweisung = 'Fremdwasserzufluss_l/s' ")
        If rsBtAdo.EOF = False Then
            FWZufluss = rsBtAdo.Fields("Parameter").Value & ""
            FWBestimmung = rsBtAdo.Fields("KatID").Value & ""
            FWA = rsBtAdo.Fields("DBNr").Value & ""
        End If

        rsBtAdo.Close()
        rsBtAdo = Nothing


        'Wetterschlüssel
        If WetterKatNr <> "" Then
            ' The table name from tblBt goes straight into the SQL text.
            rsDatenAdo = dbOpenRs(Cn, "SELECT * FROM " + WetterKatNr + " WHERE Datumwert >= '" + CStr(datumsstart) + "' and Datumwert <= '" + CStr(datumsende) + "'  ORDER BY Datumwert", ADODB.CursorTypeEnum.adOpenDynamic, ADODB.LockTypeEnum.adLockOptimistic, ADODB.CursorLocationEnum.adUseClient)
            a = 0
            Dim zaehler1 As Integer

            Wert = ""

            If rsDatenAdo.EOF = False Then
                rsDatenAdo.MoveFirst()
            End If
            Do While rsDatenAdo.EOF = False
                ' Each value lands at its own day offset, so a missing day leaves an empty slot
                ' instead of shifting the days after it.
                a = CInt(rsDatenAdo.Fields("Datumwert").Value) - datumsstart
                Wert = rsDatenAdo.Fields(WetterDB).Value & ""
                If Wert = "1" Or Wert = "2" Then
                    zaehler1 = zaehler1 + 1
                End If
                pTm1(a) = rsDatenAdo.Fields(WetterDB).Value & ""
                rsDatenAdo.MoveNext()
                a = a + 1
            Loop

            rsDatenAdo.Close()
            rsDatenAdo = Nothing
        End If


        If Katnummer <> "" Then
            ' Loads the daily outflow in m³/d for the year into the same day-offset slots.
            rsDatenAdo = dbOpenRs(Cn, "SELECT * FROM " + Katnummer + " WHERE Datumwert >= '" + CStr(datumsstart) + "' and Datumwert <= '" + CStr(datumsende) + "'  ORDER BY Datumwert", ADODB.CursorTypeEnum.adOpenDynamic, ADODB.LockTypeEnum.adLockOptimistic, ADODB.CursorLocationEnum.adUseClient)
            a = 0
            Wert = ""

            If rsDatenAdo.EOF = False Then
                rsDatenAdo.MoveFirst()
            End If
            Do While rsDatenAdo.EOF = False
                a = CInt(rsDatenAdo.Fields("Datumwert").Value) - datumsstart
                Wert = rsDatenAdo.Fields(BT).Value & ""
                If Sprache = "e" Then
                    Wert = Replace(Wert, ",", ".")
                End If
                pTmMax(a) = rsDatenAdo.Fields(BT).Value & ""
                ' Non-numeric text becomes 0 in pTmMax2, so such days sort toward the bottom and
                ' never count among the three highest.
                If IsNumeric(pTmMax(a)) = True Then
                    pTmMax2(a) = pTmMax(a)
                Else
                    pTmMax2(a) = 0
                End If
                rsDatenAdo.MoveNext()
                a = a + 1
            Loop

            rsDatenAdo.Close()
            rsDatenAdo = Nothing

        End If
        ' Sorting all 381 slots ascending and then reversing gives descending order, so indices 0
        ' to 2 hold the three largest daily flows; unused slots are 0. Dividing by 86.4 (86,400 s
        ' per day over 1000 l per m³) converts m³/d to l/s: 2592, 1728 and 864 m³/d give 30, 20
        ' and 10 l/s and Ave 20. A failure leaves all of them at 0.
        Try
            Array.Sort(pTmMax2)
            Array.Reverse(pTmMax2)
            Maximum = pTmMax2(0)
            Maxima1 = pTmMax2(1)
            Maxima2 = pTmMax2(2)
            Ave = ((Maximum / 86.4) + (Maxima1 / 86.4) + (Maxima2 / 86.4)) / 3 'Mittelwertbildung
        Catch ex As Exception

        End Try

        'Fremdwasserzufluss_l/s
        If FWBestimmung <> "" Then
            ' The inflow table is read for its dates: PRatum gets each row's date as text and
            ' PRCode its day offset.
            rsDatenAdo = dbOpenRs(Cn, "SELECT * FROM " + FWBestimmung + " WHERE Datumwert >= '" + CStr(datumsstart) + "' and Datumwert <= '" + CStr(datumsende) + "'  ORDER BY Datumwert", ADODB.CursorTypeEnum.adOpenDynamic, ADODB.LockTypeEnum.adLockOptimistic, ADODB.CursorLocationEnum.adUseClient)
            a = 0
            Wert = ""

            If rsDatenAdo.EOF = False Then
                rsDatenAdo.MoveFirst()
            End If
            Do While rsDatenAdo.EOF = False
                a = CInt(rsDatenAdo.Fields("Datumwert").Value) - datumsstart
                Wert = rsDatenAdo.Fields(FWA).Value & ""
                If Sprache = "e" Then
                    Wert = Replace(Wert, ",", ".")
                End If
                pTm(a) = rsDatenAdo.Fields(FWA).Value & ""
                PRatum(a) = Format(CDate(rsDatenAdo.Fields("Datum").Value & ""), "dd.MM.yyy")
                PRCode(a) = a

                rsDatenAdo.MoveNext()
                a = a + 1
            Loop

            rsDatenAdo.Close()
            rsDatenAdo = Nothing
        Else
            ' Without an inflow table the dates are generated instead. Offsets 0 to Monatstage
            ' give Monatstage + 1 entries, the last being 1 January of the following year; that
            ' extra row is cleared after the daily loop.
            For a = 0 To Monatstage
                If a = 0 Then
                    PRatum(a) = Format(erstesdatum, "dd.MM.yyy")
                Else
                    Datum1 = DateAdd(DateInterval.Day, a, erstesdatum)
                    PRatum(a) = Format(Datum1, "dd.MM.yyy")
                End If
                PRCode(a) = a
            Next
        End If

        'Füllung der Wettertabelle
        'Datum
        '---------------------------------------------------------------------------------------
        i0 = 0

        ' One pass per day offset i writes row i + 6. The loop runs to Monatstage, one past 31
        ' December.
        For i = 0 To Monatstage
            i0 = i0 + 1
            ' Column 0 numbers the days from 1. For the extra last offset the row above gets i,
            ' the same number it already holds, so the extra row itself gets no number.
            If i = Monatstage Then
                GridWeitere.Cells(0, i + 2 + 3).Value = i
            Else
                GridWeitere.Cells(0, i + 2 + 4).Value = i + 1
            End If
            GridWeitere.Cells(1, i + 2 + 4).Value = PRatum(i)
            '------------
            'Wetterkennziffer
            '------------
            Tagesabfluss = pTmMax(i)

            If Tagesabfluss <> "" Then
                ' Rounds the day's m³/d to a whole number with CLng, then converts it to l/s. When
                ' a day has no value, minTagesAbflussHW keeps the previous day's figure; only
                ' before the first value is it set to 0.
                minTagesAbflussHW = Format(CLng(Tagesabfluss) / 86.4, "0.00")
            End If
            ' QS,d is identical on every day: the yearly wastewater volume spread evenly. For
            ' example, SS = 365000 m³ over 365 days gives 1000 m³/d, or 11.57 l/s.
            andQ = Format(CDbl(SS) / (Monatstage * 86.4), "0.00")
            If minTagesAbflussHW = "" Then minTagesAbflussHW = "0"
            ' Diff is the QF,d + QR,d quantity. A flow below 90 % of QS,d leaves the cell empty, a
            ' flow from 90 % up to QS,d gives 0, and a higher flow gives the excess. With QS,d
            ' 11.57 the limit is 10.41: a flow of 10.00 is blank, 11.00 gives 0, and 15.00 gives
            ' 3.43.
            If CDbl(minTagesAbflussHW) < (0.9 * CDbl(andQ)) Then
                Diff = ""
            ElseIf CDbl(minTagesAbflussHW) >= CDbl(andQ) Then
                Diff = Format(CDbl(minTagesAbflussHW) - CDbl(andQ), "0.00")
            Else
                Diff = "0"
            End If
            ' Columns 2 to 6 of the day row hold the weather key, the raw m³/d text, Qd in l/s,
            ' QS,d and Diff.
            GridWeitere.Cells(2, i + 2 + 4).Value = pTm1(i)
            GridWeitere.Cells(3, i + 2 + 4).Value = Tagesabfluss
            GridWeitere.Cells(4, i + 2 + 4).Value = minTagesAbflussHW
            GridWeitere.Cells(5, i + 2 + 4).Value = andQ
            GridWeitere.Cells(6, i + 2 + 4).Value = Diff

            '-----------------------
            'Fremdwasserzufluß l/s
            '-----------------------
            Minimum = "0"
            Minimum1 = ""

            For FWGM = 0 To Gleitzeit - 1
                Istwert = i + 2 + 4 - FWGM

                If Istwert >= 6 Then
                    Minimum = GridWeitere.Cells(6, Istwert).Value & ""
                    If Minimum1 = "" Then
                        Minimum1 = Minimum
                    End If
                    If Minimum1 <> "" And Minimum <> "" Then
                        If CDbl(Minimum) < CDbl(Minimum1) Then
                            Minimum1 = Minimum
                        End If
                    End If
                End If
            Next
            If IsNumeric(Minimum1) = True Then
                GridWeitere.Cells(7, i + 2 + 4).Value = Format(CDbl(Minimum1), "0.00")
            End If
        Next

        ' After the loop i is Monatstage + 1, so row i + 5 is the extra row of offset Monatstage.
        ' Clearing all its cells keeps it out of every later sum and out of the chart.
        For i0 = 0 To 9
            GridWeitere.Cells(i0, i + 2 + 3).Value = ""
        Next
        Summe = 0

        'Summe Fremdwasserzufluß
        '------------------------
        For z = Monatstage To Gleitzeit Step -1
            Wert = GridWeitere.Cells(7, z + 5).Value & ""
            If IsNumeric(Wert) = True Then
                Summe += CDbl(Wert)
            End If
        Next

        'Durchschnittlicher Fremdwasserzufluss
        '-------------------------------------------
        For i = 0 To Gleitzeit - 2
            Anteil = Format(Summe / (Monatstage - CInt(Gleitzeit) + 1), "0.00")
            GridWeitere.Cells(7, i + 2 + 4).Value = Anteil
        Next

        'Fremdwasseranteil
        '-------------------------------------------
        For i = 0 To Monatstage
            tFWAnteil = GridWeitere.Cells(7, i + 2 + 4).Value & ""
            TagesAbwAbfl = GridWeitere.Cells(5, i + 2 + 4).Value & ""
            If tFWAnteil <> "" And TagesAbwAbfl <> "" Then
                Zaehler = CSng(tFWAnteil) / (CSng(TagesAbwAbfl) + CSng(tFWAnteil)) * 100
                GridWeitere.Cells(8, i + 2 + 4).Value = Format(Zaehler, "0.00")
                TWAbfluss = CSng(TagesAbwAbfl) + CSng(tFWAnteil)
                GridWeitere.Cells(9, i + 2 + 4).Value = Format(TWAbfluss, "0.00")
            End If
        Next

        'Höchstwert zählen
        '---------------------
        PRmonate = "0"
        prText = "0"
        MaxFW = "0"
        FWAnteil2 = "0"
        MinFW = "10000000"

        ' Fills summary rows 0, 3 and 4 of columns 3 to 9 with the maximum, mean and minimum of
        ' the non-empty day cells. The cells are rewritten after each value, so they end up with
        ' the figures for the whole column, and a column with no values gets none. MinFW starts at
        ' 10000000 so the first value replaces it.
        For FWGM = 3 To 9

            PRmonate = "0"
            prText = "0"
            MaxFW = "0"
            FWAnteil2 = "0"
            MinFW = "10000000"
            For i = 0 To Monatstage
                FWZelle = GridWeitere.Cells(FWGM, i + 2 + 4).Value & ""
                If FWZelle <> "" Then
                    prText = CInt(prText) + 1
                    PRmonate = PRmonate + CDbl(FWZelle)
                    ' MaxFW, MinFW, PRmonate and prText are strings, and VB converts them to
                    ' numbers in each comparison and sum.
                    If CDbl(FWZelle) > MaxFW Then
                        MaxFW = CDbl(FWZelle)
                    End If
                    FWAnteil2 = Format(PRmonate / CInt(prText), "0.00")
                    If CDbl(FWZelle) < MinFW Then
                        MinFW = CDbl(FWZelle)
                    End If
                    GridWeitere.Cells(FWGM, 0).Value = MaxFW
                    ' Rows 1 and 2 take the second and third largest daily flows from the sorted
                    ' array: raw m³/d in column 3 and rounded l/s in column 4. Column 5 leaves
                    ' them untouched and keeps its running mean QS,d in ang, and columns 6 to 9
                    ' are blanked.
                    If FWGM = 3 Then
                        GridWeitere.Cells(FWGM, 1).Value = Maxima1.ToString()
                        GridWeitere.Cells(FWGM, 2).Value = Maxima2.ToString()
                    ElseIf FWGM = 4 Then
                        GridWeitere.Cells(FWGM, 1).Value = Format(Maxima1 / 86.4, "0").ToString()
                        GridWeitere.Cells(FWGM, 2).Value = Format(Maxima2 / 86.4, "0").ToString()
                    ElseIf FWGM = 5 Then
                        If IsNumeric(FWAnteil2) Then ang = FWAnteil2
                    Else
                        GridWeitere.Cells(FWGM, 1).Value = ""
                        GridWeitere.Cells(FWGM, 2).Value = ""
                    End If
                    GridWeitere.Cells(FWGM, 3).Value = FWAnteil2
                    GridWeitere.Cells(FWGM, 4).Value = MinFW
                End If
            Next
        Next

        'Summe
        '----
        Summe = 0
        z = 0
        ' Sums QF,d over all day rows 6 to Monatstage + 5, including the mean-filled start days.
        For z = 6 To Monatstage + 3 + 2
            Wert = GridWeitere.Cells(7, z).Value & ""
            If Wert <> "" Then
                Summe = CSng(Summe) + CSng(Wert)
            End If
        Next
        ' Rows 373 to 378 form the result block, with the caption in column 6 and the value in
        ' column 7.
        GridWeitere.Cells(6, 373).Value = "Summe:"
        GridWeitere.Cells(7, 373).Value = Format(Summe, "0.00")

        'andere Wertesummen
        '------------------
        SummeQT = 0
        ' Sums QT,d over the same rows, walking upward from the cleared extra row; the total in
        ' column 9, row 373 is rewritten after each value.
        For z = Monatstage + 4 + 2 To 6 Step -1
            Wert = GridWeitere.Cells(9, z).Value & ""
            If Wert <> "" Then
                SummeQT = CStr(CDbl(SummeQT) + CDbl(Wert))
                GridWeitere.Cells(9, 373).Value = Format(CDbl(SummeQT), "0.00")
            End If
        Next

        'Fremdwasserabfluß Abfluß/ Monat
        '---------------------------------
        GridWeitere.Cells(6, 374).Value = "QF,d,aM [l/s] :"
        ' QF,d,aM is the yearly mean extraneous-water inflow in l/s; for example, a sum of 1825
        ' over 365 days gives 5.00.
        JahresSummeFW = Format(Summe / Monatstage, "0.00")
        GridWeitere.Cells(7, 374).Value = JahresSummeFW

        'Gesamtabfluß Q d, a M l/s
        '---------------------------------
        andQ = GridWeitere.Cells(5, 3).Value & ""
        GridWeitere.Cells(6, 375).Value = "QT,d,aM [l/s] :"
        Dim FWGMAServe As String

        FWGMAServe = Format(CDbl(andQ) + CDbl(JahresSummeFW), "0.00")
        GridWeitere.Cells(7, 375).Value = FWGMAServe & ""

        'Fremdwasseranteil FWA %
        '-------------------------------
        GridWeitere.Cells(6, 376).Value = "FWA [%] :"
        ' The yearly FWA % is QF,d,aM / QT,d,aM × 100 with one decimal, so 5.00 / 16.57 gives
        ' 30.2. It also replaces the mean of the daily shares in column 8, row 3.
        FremdWasserA = Format((CDbl(JahresSummeFW) / FWGMAServe) * 100, "0.0")
        GridWeitere.Cells(7, 376).Value = FremdWasserA
        GridWeitere.Cells(8, 3).Value = FremdWasserA

        'jährliche Summe Fremdwasserzufluss
        '------------------------------------
        GridWeitere.Cells(6, 377).Value = "JSM [m3/a]:"
        ' Yearly volumes in m³: l/s × 86.4 gives m³/d, multiplied by the days of the year. JSM
        ' uses QT,d,aM and FW-Abfluss uses QF,d,aM; for example, 5.00 l/s over 365 days gives
        ' 157680 m³.
        FWAbfluss = Format(FWGMAServe * 86.4 * Monatstage, "0").ToString()
        GridWeitere.Cells(7, 377).Value = FWAbfluss

        'FW-Abfluss
        '-------------------------------
        GridWeitere.Cells(6, 378).Value = "FW-Abfluss[m3/a]:"
        FWAbflussJahr = Format(CDbl(JahresSummeFW) * 86.4 * Monatstage, "0").ToString()
        GridWeitere.Cells(7, 378).Value = FWAbflussJahr

        ' Only the German branch sets Label85 to Label88, and the QM labels appear only when QM
        ' from FW_Res1 is numeric.
        If Sprache = "e" Then
            Label28.Text = "Extraneous water content report (EWC) sliding minimum   " & Jahr
            Label30.Text = "EWC =  " & FremdWasserA & "  %"
            Label31.Text = "AAW =  " & FWAbfluss & "  m³/a"
        Else
            Label28.Text = "Fremdwasserbestimmung " + Jahr + " mit Gleitendem Minimum"
            Label30.Text = "FWA - FW-Anteil [%]: " + FremdWasserA
            Label31.Text = "JSMW [m³/a]:  " & FWAbfluss
            Label85.Text = "FW-Abfluss [m³/a]:  " & FWAbflussJahr
            If IsNumeric(tbQMMischwasserabfluss.Text) And IsNumeric(JahresSummeFW) Then
                ' fsQM is (QM - QF,d,aM) divided by ang, the mean QS,d. The next label compares
                ' Ave, the mean of the three highest daily flows in l/s, with QM, and QM × 3.6 ×
                ' 24 converts l/s to m³/d.
                Label86.Text = "fsQM:  " & Format((tbQMMischwasserabfluss.Text - JahresSummeFW) / ang, "0.0")
                Label87.Text = "Mittel der 3 Höchstwerte/QM [%]:  " & Format(Ave / tbQMMischwasserabfluss.Text * 100, "0")
                Label88.Text = "QM Mischwasserabfluss [m³/d]:  " & Format(CDbl(tbQMMischwasserabfluss.Text) * 3.6 * 24, "0")
            End If
        End If

        'einschreiben des FWAnteil in tblFW
        '------------------------------------
        rsFDAdo = dbOpenRsTBL(Cn, "tblFW", ADODB.CursorTypeEnum.adOpenDynamic, ADODB.LockTypeEnum.adLockOptimistic, ADODB.CursorLocationEnum.adUseClient)
        ' Writes the yearly FWA % into the year's tblFW row, creating the row with fwJahr when
        ' none exists.
        If rsFDAdo.EOF = False Then rsFDAdo.MoveFirst()
        rsFDAdo.Find("fwJahr = '" & Jahr & "' ")

        ' The decimal separator is swapped before writing: a dot becomes a comma for English, and
        ' a comma becomes a dot otherwise.
        If Sprache = "e" Then
            FremdWasserA = Replace(FremdWasserA, ".", ",")
        Else
            FremdWasserA = Replace(FremdWasserA, ",", ".")
        End If
        If rsFDAdo.EOF = False Then
            rsFDAdo.Fields("FWAnteilGM").Value = FremdWasserA
            rsFDAdo.Update()
        Else
            rsFDAdo.AddNew()
            rsFDAdo.Fields("fwJahr").Value = Jahr
            rsFDAdo.Fields("FWAnteilGM").Value = FremdWasserA
            rsFDAdo.Update()
        End If

        'einschreiben der FWA jahr in tblFW
        '------------------------------------
        Try
            ' Searches from the first row again to store JSM in FWAnteilGM_JSM; any error in this
            ' block is ignored.
            If rsFDAdo.EOF = False Then rsFDAdo.MoveFirst()
            rsFDAdo.Find("fwJahr = '" & Jahr & "' ")
            If rsFDAdo.EOF = False Then
                rsFDAdo.Fields("FWAnteilGM_JSM").Value = FWAbfluss
                rsFDAdo.Update()
            Else
                rsFDAdo.AddNew()
                rsFDAdo.Fields("FWAnteilGM_JSM").Value = FWAbfluss
                rsFDAdo.Update()
            End If
        Catch ex As Exception

        End Try

        'einschreiben des Monatswertes
        '------------------------------------
        Try
            Dim MNr As Integer, FWA2 As Double, prText2 As Integer, Monate As String
            ' Writes the monthly mean of the daily FWA % (column 8) to one tblFW field per month.
            ' FWGM is reused as the count of day rows already consumed, starting at 0 for January.
            ' January takes rows 6 to 36 and the inner loop exits with i0 = 37, so FWGM becomes 31
            ' and February starts at row 37.
            MNr = 0
            XX = 0
            Monate = ""
            FWGM = 0
            For MNr = 1 To 12
                ' DateSerial converts Jahr from text, and EndeMonat is the month's length, 28 to
                ' 31.
                EndeMonat = DaysInMonth(DateSerial(Jahr, MNr, 1))
                FWA2 = 0
                prText2 = 0
                ' Each month covers EndeMonat rows. FWGM then moves on by exactly EndeMonat, so
                ' the next month starts on its own first day.
                For i0 = FWGM + 6 To FWGM + EndeMonat + 5
                    ' The field name is built from the German month abbreviation, as the columns
                    ' are named in every language. March is written to FWMär by name instead.
                    Monate = "FW" & DateSerial(Jahr, MNr, 1).ToString("MMM", New Globalization.CultureInfo("de-DE"))
                    Wert = ""
                    Wert = GridWeitere.Cells(8, i0).Value
                    If IsNumeric(Wert) Then
                        ' FWA2 is a Double, so the running sum keeps the decimals.
                        FWA2 = FWA2 + Wert
                        prText2 = prText2 + 1
                    End If
                Next
                FWGM = i0 - 6
                ' XX is the mean over the month's numeric FWA cells only; blank days are not
                ' counted.
                XX = FWA2 / prText2

                ' No MoveFirst precedes this Find: it searches from the current record, so it
                ' relies on the earlier writes having left the cursor on or before the year's row.
                rsFDAdo.Find("fwJahr = '" & Jahr & "' ")

                ' A month is skipped when the year's row is not found, and any exception ends the
                ' monthly loop without a message.
                If rsFDAdo.EOF = False Then
                    If MNr = 3 Then
                        rsFDAdo.Fields("FWMär").Value = Format(XX, "0.00")
                        rsFDAdo.Update()
                    Else
                        rsFDAdo.Fields(Monate).Value = Format(XX, "0.00")
                        rsFDAdo.Update()
                    End If
                End If
            Next
        Catch ex As Exception

        End Try
        rsFDAdo.Close()
        rsFDAdo = Nothing

        ' Columns 0 to 2 are switched to automatic width and back to None, then widened by 5 from
        ' the width they now report; columns 3 to 9 get a fixed 105.
        GridWeitere.Cols(0).AutoWidth = dalneVia.eWidthType.AutoWidth
        GridWeitere.Cols(1).AutoWidth = dalneVia.eWidthType.AutoWidth
        GridWeitere.Cols(2).AutoWidth = dalneVia.eWidthType.AutoWidth

        GridWeitere.Cols(0).AutoWidth = dalneVia.eWidthType.None
        GridWeitere.Cols(1).AutoWidth = dalneVia.eWidthType.None
        GridWeitere.Cols(2).AutoWidth = dalneVia.eWidthType.None
        GridWeitere.Cols(0).Width = GridWeitere.Cols(0).Width + 5
        GridWeitere.Cols(1).Width = GridWeitere.Cols(1).Width + 5
        GridWeitere.Cols(2).Width = GridWeitere.Cols(2).Width + 5

        For i0 = 3 To 9
            GridWeitere.Cols(i0).Width = 105
        Next

        'Grafik vorbereiten
        '------------------
        TagNr = 0
        Chart1.Dock = DockStyle.Fill
        Chart1.ChartAreas.Clear()
        Chart1.Series.Clear()
        Chart1.ChartAreas.Add(1)
        Chart1.Series.Add(1)
        Chart1.Series.Add(2)
        Chart1.Series.Add(3)
        Chart1.Series.Add(4)

        Chart1.ChartAreas(0).AxisY.Title = "Zulauf l/s"
        Chart1.ChartAreas(0).AxisX.Title = "Tage"
        ' X-axis labels are spaced every 50 days.
        Chart1.ChartAreas(0).AxisX.Interval = 50

        Chart1.Series(0).Color = Color.Black
        Chart1.Series(0).LegendText = "Qd [l/s]"
        Chart1.Series(0).ChartType = DataVisualization.Charting.SeriesChartType.Point
        Chart1.Series(0).BorderWidth = 1

        Chart1.Series(1).Color = Color.DarkOrange
        Chart1.Series(1).LegendText = "QS,d [l/s]"
        Chart1.Series(1).ChartType = DataVisualization.Charting.SeriesChartType.Spline
        Chart1.Series(1).BorderWidth = 1
        '---------------------------- 
        Chart1.Series(2).Color = Color.SkyBlue
        Chart1.Series(2).LegendText = "QF,d [l/s]"
        Chart1.Series(2).ChartType = DataVisualization.Charting.SeriesChartType.Point
        Chart1.Series(2).BorderWidth = 1

        Chart1.Series(3).Color = Color.Red
        Chart1.Series(3).LegendText = "QT,d [l/s]"
        Chart1.Series(3).ChartType = DataVisualization.Charting.SeriesChartType.Spline
        Chart1.Series(3).BorderWidth = 2
        '-------------------------------

        TagNr = 0
        ' Walks rows 6 to Monatstage + 6. TagNr counts every row, so a blank cell leaves a gap at
        ' its day instead of shifting the later points, and the cleared last row adds no points.
        For i0 = 6 To Monatstage + 6
            TagNr = TagNr + 1
            Wert = ""
            Wert = GridWeitere.Cells(4, i0).Value

            If IsNumeric(Wert) Then
                Chart1.Series(0).Points.AddXY(TagNr, CDbl(Wert))
            End If

            Wert = Chart1.Series.Count

            Wert = ""
            Wert = GridWeitere.Cells(5, i0).Value
            If IsNumeric(Wert) Then
                Chart1.Series(1).Points.AddXY(TagNr, CDbl(Wert))
            End If

            Wert = ""
            Wert = GridWeitere.Cells(7, i0).Value

            If IsNumeric(Wert) Then
                Chart1.Series(2).Points.AddXY(TagNr, CDbl(Wert))
            End If

            Wert = ""
            Wert = GridWeitere.Cells(9, i0).Value
            If IsNumeric(Wert) Then
                Chart1.Series(3).Points.AddXY(TagNr, CDbl(Wert))
            End If
        Next

    End Sub

End Class
