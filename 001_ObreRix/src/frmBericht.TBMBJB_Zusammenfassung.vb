' Builds a summary grid for one report template: for each parameter of the template it reads the
' readings in a date range and writes minimum and maximum with their times, mean, sum, count with
' limit breaches, median and a configurable percentile into Grid1. Form state picks the range:
' BtnFlag chooses a day, a month, a quarter, a whole year or a span of months, and QuartalMonat,
' AktuJahr, AktuMonat and the up-down controls supply the values. Each pass opens the template
' rows from tblFD and the whole tblBt settings table, then walks the template in FDIndex order.
' For each parameter it looks up its settings, loops over its readings to accumulate values, and
' writes one grid slot. With the previous-years option, the outer loop runs once per year and
' appends each year's slots after the ones before. After the last pass, slots with no category are
' hidden.
Option Strict Off
Option Explicit On

Imports dalneVia

Partial Public Class frmBericht
    Inherits System.Windows.Forms.Form

    Public Sub TBMBJB_Zusammenfassung()

        Dim StartYear As Integer
        Dim EndeMonat As Integer
        Dim SondZeichen As Integer
        Dim EndeZellBerW2 As Double
        Dim EndeZellBerW4 As Double
        Dim zcoun As Integer
        Dim EndeDatum As Date
        Dim DatumWTE As Integer
        Dim StartDatum As Date
        Dim DatumWT As Integer
        Dim StartM2 As Date
        Dim StartMo As Integer
        Dim i As Integer
        Dim AnzahlZeilenGesamt As Integer
        Dim Z As Integer
        Dim MaxAnzahlZeile As Integer
        Dim MonatEnde As Integer
        Dim ck11TMP As String
        Dim ck13TMP As String
        Dim ck14TMP As String
        Dim ck19TMP As String
        Dim ck3TMP As String
        Dim ck4TMP As String
        Dim ck9TMP As String
        Dim EFormelTMP As String
        Dim PGrenzwertMaxTMP As String
        Dim PGrenzwertMaxTWTMP As String
        Dim PGrenzwertMinTMP As String
        Dim KommastellenTMP As String
        Dim ZTypTMP As String
        Dim GenauigkeitsString As String
        Dim Veraen As String
        Dim ZuweisungsTMP As String
        Dim Spalte As Integer
        Dim EinheitTMP As String
        Dim OldParaName As String
        Dim Veraenb As String
        Dim AnzTageMon As Integer
        Dim Zeile As Integer
        Dim j As Integer
        Dim JahrDatum As Date
        Dim Kat As String
        Dim OldGruName As String
        Dim PKatID As String
        Dim EndeZellBerW6 As Double
        Dim MaxZeit As String
        Dim EndeZellBerW7 As Double
        Dim MinZeit As String
        Dim EndeZellBerW5 As Double
        Dim WertZeitTMP As String
        Dim VorlageN As String
        Dim AnzKommas As Double
        Dim DBn As String
        ' Collects one parameter's numeric readings for the median and the percentile. It
        ' starts with 1001 slots (indices 0 to 1000) and grows when more are needed, and i
        ' counts how many slots are filled.
        Dim ZeileInhalt2(0 To 1000) As Double
        Dim VerSpalte As Integer
        Dim EndeZellBerW As Double
        Dim AnzSpalten As Integer
        Dim WerteKette(0 To 32) As String
        Dim Fehler As Integer
        Dim Jahre As Integer
        Dim EndeZellBerW3 As Double
        Dim EF As Double
        Dim WertTMP As String
        Dim ZeileBer As Integer
        ' Number of extra earlier years to add. It is nonzero only for a year report with the
        ' previous-years box checked. For example, udJahr 10 above udJBZfMitVorjahr gives 10, and
        ' the outer loop runs 11 passes.
        Dim Anzahl As Integer = 0

        OldParaName = ""
        AnzahlZeilenGesamt = 0

        Grid1.Font = New System.Drawing.Font("Microsoft Sans Serif", frmMain.SchriftGr, System.Drawing.FontStyle.Regular)

        OldGruName = ""
        Kat = ""
        MinZeit = ""
        MaxZeit = ""
        WertZeitTMP = ""

        MaxAnzahlZeile = 0
        MonatEnde = 12
        i = 0
        AnzKommas = 0

        'perzentil
        Try
            ' Reads the upper percentile from the settings file. If the read or the integer
            ' conversion throws, the exception is swallowed and SondZeichen keeps its Integer
            ' default of 0. That 0 then shows in the heading and makes the percentile index equal
            ' to the reading count.
            INI.iniR("My.Settings", "PerzentilMax", CStr(True), sb, sb.Capacity, INIDatei)
            MyString = sb.ToString
            SondZeichen = CInt(MyString)
        Catch ex As Exception
        End Try
        Jahre = 0

        VerSpalte = 2

        ZeileBer = 0

        If BtnFlag = "Jahr" And cbJBZFmitVorjahren.Checked = True Then
            Anzahl = udJahr.Value - udJBZfMitVorjahr.Value
        Else
            Anzahl = 0
        End If

        ' Kept fixed at the selected year, so later passes can print the span from
        ' udJBZfMitVorjahr up to this year in their heading.
        JahrDatum = "01.01." & udJahr.Value
        ' Each pass builds a full set of slots. VerSpalte is not reset between passes, so pass
        ' Jahre = 1 writes below the slots of pass 0 for the year udJahr - 1.
        For Jahre = 0 To Anzahl
            If BtnFlag = "Tag" Then
                TBAuswertungFlag = 1
                StartDatum = CDate(AktuTagBeDatum)
                EndeDatum = CDate(AktuTagBeDatum)
                ' Dates become whole OLE Automation day numbers. The day query uses the half-open
                ' range from DatumWT up to, but not including, DatumWTE = DatumWT + 1, which
                ' covers exactly one calendar day.
                DatumWT = CInt(StartDatum.ToOADate)
                DatumWTE = DatumWT + 1
                AnzTageMon = 1

                ' The selected template name is embedded with single quotes doubled. Rows come
                ' back in FDIndex order, which is the order of the grid slots.
                rsFDAdo = dbOpenRs(Cn, "SELECT * FROM tblFD WHERE FDBericht = 'T' and FDVorlagenname = '" & Replace(CStr(ListBoxTag.SelectedItem), "'", "''") & "' order by FDIndex ", ADODB.CursorTypeEnum.adOpenDynamic, ADODB.LockTypeEnum.adLockOptimistic, ADODB.CursorLocationEnum.adUseClient)

                ' An empty recordset means no template is selected or the template has no rows.
                ' The user is told in the current language, and the whole method returns before
                ' the grid is touched.
                If rsFDAdo.BOF = True Then
                    If Sprache = "e" Then
                        MsgBox("No selected daily report", MsgBoxStyle.Exclamation, "Error")
                    Else
                        MsgBox("Kein Tagesbericht ausgewählt", MsgBoxStyle.Exclamation, "Fehler")
                    End If

                    rsFDAdo.Close()
                    rsFDAdo = Nothing
                    Exit Sub
                Else
                    rsFDAdo.MoveFirst()
                End If
                ' Moving to the last record makes RecordCount reliable. That count sizes the rows
                ' added to the grid below.
                rsFDAdo.MoveLast()
                MaxAnzahlZeile = rsFDAdo.RecordCount

            ElseIf BtnFlag = "Monat" Then
                ' QuartalMonat 1 to 4 selects a quarter and 5 selects the whole year of udMonat;
                ' any other value reports a single month.
                If QuartalMonat = 1 Then

                    AktuJahr = udMonat.Value
                    StartDatum = CDate("01.01." & AktuJahr)
                    StartM2 = CDate("01.02." & AktuJahr)
                    EndeDatum = CDate("31.03." & AktuJahr)
                    ' Quarter 1 has 31 + February + 31 days, which is 90, or 91 in a leap year.
                    AnzTageMon = 31 + DaysInMonth(StartM2) + 31
                ElseIf QuartalMonat = 2 Then

                    AktuJahr = udMonat.Value
                    StartDatum = CDate("01.04." & AktuJahr)
                    EndeDatum = CDate("30.06." & AktuJahr)
                    AnzTageMon = 91
                ElseIf QuartalMonat = 3 Then

                    AktuJahr = udMonat.Value
                    StartDatum = CDate("01.07." & AktuJahr)
                    EndeDatum = CDate("30.9." & AktuJahr)
                    AnzTageMon = 92

                ElseIf QuartalMonat = 4 Then
                    AktuJahr = udMonat.Value
                    StartDatum = CDate("01.10." & AktuJahr)
                    EndeDatum = CDate("31.12." & AktuJahr)
                    AnzTageMon = 92

                ElseIf QuartalMonat = 5 Then
                    AktuJahr = udMonat.Value
                    StartDatum = CDate("01.01." & AktuJahr)
                    StartM2 = CDate("1.2." & AktuJahr)
                    EndeDatum = CDate("31.12." & AktuJahr)
                    ' The whole year has 337 days plus February, so 365 or 366.
                    AnzTageMon = 337 + DaysInMonth(StartM2)
                Else
                    AktuJahr = udMonat.Value
                    AktuMonat = AktuMonat

                    ' A month of 0 means none was chosen, so the current calendar month is used.
                    If AktuMonat = 0 Then
                        AktuMonat = Date.Now.Month
                    End If
                    StartDatum = CDate("01." & AktuMonat & "." & AktuJahr)
                    ' Day 0 of the following month is the last day of AktuMonat. For month 12,
                    ' DateSerial rolls month 13 into the next year, so the result is 31 December.
                    EndeDatum = DateSerial(AktuJahr, AktuMonat + 1, 0)
                    AnzTageMon = DaysInMonth(StartDatum)
                End If

                ' The month and quarter queries compare with <= DatumWTE, so the last day of the
                ' range is included.
                DatumWT = CInt(StartDatum.ToOADate)
                DatumWTE = CInt(EndeDatum.ToOADate)


                rsFDAdo = dbOpenRs(Cn, "SELECT * FROM tblFD WHERE FDBericht = 'M' and FDVorlagenname = '" & Replace(CStr(ListBoxMonat.SelectedItem), "'", "''") & "' order by FDIndex ", ADODB.CursorTypeEnum.adOpenDynamic, ADODB.LockTypeEnum.adLockOptimistic, ADODB.CursorLocationEnum.adUseClient)

                If rsFDAdo.BOF = True Then
                    If Sprache = "e" Then
                        MsgBox("No selected month report", MsgBoxStyle.Exclamation, "Error")
                    Else
                        MsgBox("Kein Monatsbericht ausgewählt", MsgBoxStyle.Exclamation, "Fehler")
                    End If
                    rsFDAdo.Close()
                    rsFDAdo = Nothing
                    Exit Sub
                Else
                    rsFDAdo.MoveFirst()
                End If
                rsFDAdo.MoveLast()
                MaxAnzahlZeile = rsFDAdo.RecordCount

            ElseIf BtnFlag = "Jahr" Then

                ' In this branch StartMo holds the year, and StartYear and EndeMonat hold the
                ' first and last month typed into the two text boxes. CInt throws if either box is
                ' not a number.
                StartMo = udJahr.Value - Jahre
                StartYear = CInt(txtVonMonat.Text)
                EndeMonat = CInt(txtBisMonat.Text)

                ' The string is day.month.year, built from StartYear as the month and StartMo as
                ' the year.
                StartDatum = CDate("01." & StartYear & "." & StartMo)
                ' This is the last day of month EndeMonat. For months 3 to 5 it is 31 May, so the
                ' range runs from 1 March to 31 May.
                EndeDatum = DateSerial(StartMo, EndeMonat + 1, 0)

                DatumWT = CInt(StartDatum.ToOADate)
                DatumWTE = CInt(EndeDatum.ToOADate)

                ' This is the difference of the day numbers, not an inclusive count. 1 March to 31
                ' May gives 91, although the span has 92 days.
                AnzTageMon = DatumWTE - DatumWT


                rsFDAdo = dbOpenRs(Cn, "SELECT * FROM tblFD WHERE FDBericht = 'J' and FDVorlagenname = '" & Replace(CStr(ListBoxJahr.SelectedItem), "'", "''") & "' order by FDIndex ", ADODB.CursorTypeEnum.adOpenDynamic, ADODB.LockTypeEnum.adLockOptimistic, ADODB.CursorLocationEnum.adUseClient)

                If rsFDAdo.BOF = True Then
                    If Sprache = "e" Then
                        MsgBox("No selected annual report", MsgBoxStyle.Exclamation, "Error")
                    Else
                        MsgBox("Kein Jahresbericht ausgewählt", MsgBoxStyle.Exclamation, "Fehler")
                    End If
                    rsFDAdo.Close()
                    rsFDAdo = Nothing
                    Exit Sub
                Else
                    rsFDAdo.MoveFirst()
                End If
                rsFDAdo.MoveLast()
                MaxAnzahlZeile = rsFDAdo.RecordCount

            Else
                Exit Sub
            End If


            ' The whole settings table stays open for the pass. Each parameter's settings are then
            ' found with Find instead of a separate query.
            rsBtAdo = dbOpenRsTBL(Cn, "tblBt", ADODB.CursorTypeEnum.adOpenDynamic, ADODB.LockTypeEnum.adLockOptimistic, ADODB.CursorLocationEnum.adUseClient)


            ' The 12 columns are added only on the first pass. Rows are added on every pass: one
            ' slot per template row plus two for the headers, so each year appends its own block.
            If Jahre = 0 Then Grid1.AddCols(12)
            Grid1.AddRows(MaxAnzahlZeile + 2)
            Grid1.EndEdit()
            Grid1.ControlEditInfo.Control = Nothing
            Grid1.Rows(0).Fixed = True  '1.Zeile fixieren
            Grid1.Rows(1).Fixed = True
            AnzSpalten = 0


            ' Numbers the first index of Cells from 0 to 11 in slot 0 with 1 to 12, one for each
            ' column added above.
            For Zeile = 1 To MonatEnde
                Grid1.Cells(Zeile - 1, 0).Value = Zeile

            Next

            Grid1.Rows(0).StringAlignHorz = eContentAlign.Center
            Grid1.Rows(0).Font = New System.Drawing.Font("Microsoft Sans Serif", 8, System.Drawing.FontStyle.Regular)

            ' The period caption goes into the cell at first index 0, slot 1. Day reports show the
            ' date, month reports show the quarter span or the month name, and year reports show
            ' the month span.
            If BtnFlag = "Tag" Then
                Grid1.Cells(0, 1).Value = Format(StartDatum, "dd.MM.yyyy")
            ElseIf BtnFlag = "Monat" Then
                If QuartalMonat = 1 Then
                    Grid1.Cells(0, 1).Value = "01.01.-31.03." & Format(StartDatum, "yyyy")
                ElseIf QuartalMonat = 2 Then
                    Grid1.Cells(0, 1).Value = "01.04.-30.06." & Format(StartDatum, "yyyy")
                ElseIf QuartalMonat = 3 Then
                    Grid1.Cells(0, 1).Value = "01.07.-30.09." & Format(StartDatum, "yyyy")
                ElseIf QuartalMonat = 4 Then
                    Grid1.Cells(0, 1).Value = "01.10.-31.12." & Format(StartDatum, "yyyy")
                ElseIf QuartalMonat = 5 Then
                    Grid1.Cells(0, 1).Value = "01.01.-31.12." & Format(StartDatum, "yyyy")

                Else
                    Grid1.Cells(0, 1).Value = Format(StartDatum, "MMMM  yyyy")
                End If

                ' Resetting QuartalMonat makes the next call a single-month report unless the
                ' caller sets a quarter again.
                QuartalMonat = 0

            ElseIf BtnFlag = "Jahr" Then
                ' Equal first and last month prints just that month's name. On later previous-year
                ' passes the caption spans the year range, from udJBZfMitVorjahr to the selected
                ' year.
                If StartYear = EndeMonat Then
                    Grid1.Cells(0, 1).Value = Format(EndeDatum, "MMMM")
                ElseIf Jahre = 0 Then

                    Grid1.Cells(0, 1).Value = Format(StartDatum, "MMM") & " - " & Format(EndeDatum, "MMM yyyy")

                Else
                    Grid1.Cells(0, 1).Value = Format(StartDatum, "MMM") & "-" & Format(EndeDatum, "MMM") & " " &
                    udJBZfMitVorjahr.Value & "-" & JahrDatum.Year

                End If
            End If

            ' Labels for the statistic positions 1 to 11 go in slot 1. MonatEnde is 12, so
            ' MonatEnde - 11 through MonatEnde - 1 address positions 1 to 11. The same offsets are
            ' used when each parameter's values are written.
            If Sprache = "e" Then
                Grid1.Cells(MonatEnde - 11, 1).Value = "Parameter"
                Grid1.Cells(MonatEnde - 10, 1).Value = "Dim."
                Grid1.Cells(MonatEnde - 9, 1).Value = "Min"
                Grid1.Cells(MonatEnde - 8, 1).Value = "Time"
                Grid1.Cells(MonatEnde - 7, 1).Value = "Max"
                Grid1.Cells(MonatEnde - 6, 1).Value = "Time"
                Grid1.Cells(MonatEnde - 5, 1).Value = "Average"
                Grid1.Cells(MonatEnde - 4, 1).Value = "Sum"
                Grid1.Cells(MonatEnde - 3, 1).Value = "Number"

                Grid1.Cells(MonatEnde - 2, 1).Value = "Percentile 50"
                Grid1.Cells(MonatEnde - 1, 1).Value = "Percentile " & SondZeichen

            Else
                Grid1.Cells(MonatEnde - 11, 1).Value = "Parameter"
                Grid1.Cells(MonatEnde - 10, 1).Value = "Dim."
                Grid1.Cells(MonatEnde - 9, 1).Value = "Minwert"
                Grid1.Cells(MonatEnde - 8, 1).Value = "Zeitpunkt"
                Grid1.Cells(MonatEnde - 7, 1).Value = "Maxwert"
                Grid1.Cells(MonatEnde - 6, 1).Value = "Zeitpunkt"
                Grid1.Cells(MonatEnde - 5, 1).Value = "Mittelwert"
                Grid1.Cells(MonatEnde - 4, 1).Value = "Summe"
                Grid1.Cells(MonatEnde - 3, 1).Value = "Anzahl"

                Grid1.Cells(MonatEnde - 2, 1).Value = "Perzentil 50"
                Grid1.Cells(MonatEnde - 1, 1).Value = "Perzentil " & SondZeichen
            End If

            ' Gray left borders separate the groups Dim./Min/Time, Max/Time/Average/Sum, and
            ' Number/percentiles.
            Grid1.Cols(MonatEnde - 10).CellBorderList.Add(New GridCellBorder(eCellBorderSide.Left, Color.Gray, 2, eDashStyle.Solid))
            Grid1.Cols(MonatEnde - 6).CellBorderList.Add(New GridCellBorder(eCellBorderSide.Left, Color.Gray, 2, eDashStyle.Solid))
            Grid1.Cols(MonatEnde - 3).CellBorderList.Add(New GridCellBorder(eCellBorderSide.Left, Color.Gray, 2, eDashStyle.Solid))


            Grid1.Rows(1).StringAlignHorz = eContentAlign.Center

            Grid1.Rows(1).Font = New System.Drawing.Font("Microsoft Sans Serif", frmMain.SchriftGr, System.Drawing.FontStyle.Bold)
            Grid1.Rows(1).BackColorFixed = Color.Gray
            Grid1.Rows(1).ForeColorFixed = Color.White

            Grid1.Cols(0).Font = New System.Drawing.Font("Microsoft Sans Serif", frmMain.SchriftGr, System.Drawing.FontStyle.Bold)

            Grid1.Cols(0).StringAlignHorz = eContentAlign.Near

            Grid1.Cols(1).Font = New System.Drawing.Font("Microsoft Sans Serif", frmMain.SchriftGr, System.Drawing.FontStyle.Bold)
            Grid1.Cols(1).StringAlignHorz = eContentAlign.Near
            Grid1.Cols(2).Font = New System.Drawing.Font("Microsoft Sans Serif", frmMain.SchriftGr, System.Drawing.FontStyle.Bold)
            Grid1.Cols(2).StringAlignHorz = eContentAlign.Near

            ' One template row produces one slot at VerSpalte, which starts at 2 after the two
            ' header slots.
            rsFDAdo.MoveFirst()
            Do While rsFDAdo.EOF = False

                OldGruName = Kat
                Kat = rsFDAdo.Fields("FDKategorie").Value & ""
                If Kat = Nothing Then Kat = ""

                Veraen = rsFDAdo.Fields("FDParameter").Value & ""
                If Veraen = Nothing Then Veraen = ""

                Veraenb = rsFDAdo.Fields("FDVorlagenNr").Value & ""
                If Veraenb = Nothing Then Veraenb = ""
                DBn = rsFDAdo.Fields("FDDBNr").Value & ""
                If DBn = Nothing Then DBn = ""
                VorlageN = rsFDAdo.Fields("FDVorlagenName").Value & ""
                If VorlageN = Nothing Then VorlageN = ""
                ' Holds the first parameter name seen. The group border below compares against it.
                If OldParaName = "" Then OldParaName = Veraen
                '#####################
                EFormelTMP = ""
                EinheitTMP = ""
                KommastellenTMP = "0"
                PKatID = ""
                ZTypTMP = ""
                PGrenzwertMinTMP = ""
                PGrenzwertMaxTMP = ""
                PGrenzwertMaxTWTMP = ""
                ZuweisungsTMP = ""
                ck3TMP = ""
                ck4TMP = ""
                ck9TMP = ""
                ck11TMP = ""
                ck13TMP = ""
                ck14TMP = ""
                ck19TMP = ""

                ' The search always restarts from the first record. If no tblBt row has this DBNr,
                ' Find leaves EOF set and every setting keeps the default assigned just above.
                rsBtAdo.MoveFirst()
                rsBtAdo.Find("DBNr = '" & DBn & "' ", 0, ADODB.SearchDirectionEnum.adSearchForward)
                If rsBtAdo.EOF = False Then
                    PKatID = rsBtAdo.Fields("KatID").Value & ""
                    ZuweisungsTMP = rsBtAdo.Fields("ParameterZuweisung").Value & ""
                    If ZuweisungsTMP = Nothing Then ZuweisungsTMP = ""
                    EinheitTMP = rsBtAdo.Fields("eEinheit").Value & ""
                    If EinheitTMP = Nothing Then EinheitTMP = ""

                    PGrenzwertMaxTMP = rsBtAdo.Fields("eGrenzwertMax").Value & ""
                    If PGrenzwertMaxTMP = Nothing Then PGrenzwertMaxTMP = ""
                    PGrenzwertMaxTWTMP = rsBtAdo.Fields("eGrenzwertMaxTW").Value & ""
                    If PGrenzwertMaxTWTMP = Nothing Then PGrenzwertMaxTWTMP = ""
                    PGrenzwertMinTMP = rsBtAdo.Fields("eGrenzwertMin").Value & ""
                    If PGrenzwertMinTMP = Nothing Then PGrenzwertMinTMP = ""
                    ' In English mode, decimal commas in the limits become dots. The readings are
                    ' converted the same way below, so both are compared in one notation.
                    If Sprache = "e" Then
                        PGrenzwertMaxTMP = Replace(PGrenzwertMaxTMP, ",", ".")
                        PGrenzwertMaxTWTMP = Replace(PGrenzwertMaxTWTMP, ",", ".")
                        PGrenzwertMinTMP = Replace(PGrenzwertMinTMP, ",", ".")
                    End If


                    KommastellenTMP = rsBtAdo.Fields("eKommaStellen").Value & ""
                    ' A missing decimal-places setting counts as 0. A missing type becomes "0", so
                    ' the parameter is summarised.
                    If KommastellenTMP = Nothing Or KommastellenTMP = "" Then KommastellenTMP = "0"
                    ZTypTMP = rsBtAdo.Fields("eTyp").Value & ""
                    If ZTypTMP = Nothing Or ZTypTMP = "" Then ZTypTMP = "0"
                    EFormelTMP = rsBtAdo.Fields("eFormel").Value & ""
                    If EFormelTMP = Nothing Or EFormelTMP = "0" Then EFormelTMP = ""
                    'SpeZuweisungPTMP
                    ck3TMP = rsBtAdo.Fields("ck3").Value & ""
                    If ck3TMP = Nothing Then ck3TMP = ""
                    'SpeBereichsPrüfungTMP
                    ck4TMP = rsBtAdo.Fields("ck4").Value & ""
                    If ck4TMP = Nothing Then ck4TMP = ""
                    'SpeGrenzwertenPrüfTMP
                    ck9TMP = rsBtAdo.Fields("ck9").Value & ""
                    If ck9TMP = Nothing Then ck9TMP = ""
                    'SpeAutoWertTMP
                    ck11TMP = rsBtAdo.Fields("ck11").Value & ""
                    If ck11TMP = Nothing Then ck11TMP = ""
                    'SpeMussfeldTMP
                    ck13TMP = rsBtAdo.Fields("ck13").Value & ""
                    If ck13TMP = Nothing Then ck13TMP = ""
                    'SpeKorrigiertTMP
                    ck14TMP = rsBtAdo.Fields("ck14").Value & ""
                    If ck14TMP = Nothing Then ck14TMP = ""
                    'GrenzwertMaxAlarmTMP
                    ck19TMP = rsBtAdo.Fields("ck19").Value & ""
                    If ck19TMP = Nothing Then ck19TMP = ""
                End If

                '###################


                If ZTypTMP <> "0" Then
                    ' Only type "0" parameters are summarised. For any other type, VerSpalte is
                    ' stepped back here and forward again at the loop end, so the next parameter
                    ' reuses the slot. At VerSpalte 2 there is no step back, so slot 2 is left
                    ' unwritten. A parameter without a tblBt row has type "" and is skipped this
                    ' way.
                    If VerSpalte > 2 Then VerSpalte = VerSpalte - 1

                Else
                    EndeZellBerW = 0
                    Z = 0

                    ' Minimum and maximum start at the sentinels +1e9 and -1e9. If a sentinel
                    ' survives the loop, no numeric reading was seen, and the cell stays blank.
                    EndeZellBerW7 = 1000000000
                    EndeZellBerW6 = -1000000000
                    EndeZellBerW5 = 0

                    ' Counts the readings that break the limits. It is reset for every parameter.
                    Fehler = 0

                    WertTMP = "0"

                    GenauigkeitsString = "#"

                    ' Category, parameter name and unit go into positions 0, 1 and 2 of this slot.
                    ' The category in position 0 later decides whether the slot is hidden.
                    Grid1.Cells(0, VerSpalte).Value = Kat
                    Grid1.Cells(1, VerSpalte).Value = Veraen

                    Grid1.Cells(2, VerSpalte).Value = EinheitTMP

                    ' When the category changes from the previous template row, a border is added
                    ' to this slot's row to mark a new group.
                    If OldGruName <> Kat Then
                        'gruppentrennung
                        zcoun = zcoun + 35
                        If VerSpalte > 2 Then Grid1.Rows(VerSpalte).CellBorderList.Add(New GridCellBorder(eCellBorderSide.Bottom, Color.Gainsboro, 4, eDashStyle.Solid))
                        If VerSpalte > 2 And OldParaName = Veraen Then Grid1.Rows(VerSpalte).CellBorderList.Add(New GridCellBorder(eCellBorderSide.Bottom, Color.Black, 3, eDashStyle.Solid))

                    End If
                    If zcoun = 70 Then zcoun = zcoun - 70

                    ' Day readings come from the temporary day table, one row per reading,
                    ' filtered by DBNr. Other periods read the category table named by KatID,
                    ' where each parameter is a column named by its DBNr.
                    If BtnFlag = "Tag" Then
                        rsDatenAdo = dbOpenRs(CnTBTemp, "SELECT * FROM tblTB WHERE DBNr = '" & Replace(DBn, "'", "''") & "'  AND DatumWert >= '" & DatumWT & "' and DatumWert < '" & DatumWTE & "'  ORDER BY Datumwert", ADODB.CursorTypeEnum.adOpenDynamic, ADODB.LockTypeEnum.adLockOptimistic, ADODB.CursorLocationEnum.adUseClient)

                    Else
                        rsDatenAdo = dbOpenRs(Cn, "SELECT * FROM " & PKatID & " WHERE Datumwert >= '" & DatumWT & "' and Datumwert <= '" & DatumWTE & "'  ORDER BY Datumwert", ADODB.CursorTypeEnum.adOpenDynamic, ADODB.LockTypeEnum.adLockOptimistic, ADODB.CursorLocationEnum.adUseClient)

                    End If

                    Zeile = 1
                    Do While rsDatenAdo.EOF = False
                        If BtnFlag = "Tag" Then
                            ' Day rows keep the value in Wert. Other rows keep it in the column
                            ' named by the parameter's DBNr.
                            WertTMP = rsDatenAdo.Fields("Wert").Value & ""
                        Else
                            WertTMP = rsDatenAdo.Fields(DBn).Value & ""
                        End If


                        If WertTMP = Nothing Then WertTMP = ""
                        If Sprache = "e" Then WertTMP = Replace(WertTMP, ",", ".")
                        ' Picks the display format from the decimal-places setting, 0 to 4.
                        ' KommastellenTMP is compared as a number. With 5 or more, or with no
                        ' numeric reading at all, the format stays "#".
                        If IsNumeric(WertTMP) And KommastellenTMP = 0 Then
                            GenauigkeitsString = "0"
                        ElseIf IsNumeric(WertTMP) And KommastellenTMP = 1 Then
                            GenauigkeitsString = "0.0"
                        ElseIf IsNumeric(WertTMP) And KommastellenTMP = 2 Then
                            GenauigkeitsString = "0.00"
                        ElseIf IsNumeric(WertTMP) And KommastellenTMP = 3 Then
                            GenauigkeitsString = "0.000"
                        ElseIf IsNumeric(WertTMP) And KommastellenTMP = 4 Then
                            GenauigkeitsString = "0.0000"
                        End If


                        ' The time shown next to the minimum and maximum is the time of day for
                        ' day reports and a short dd.MM.yy date otherwise. Text that is not a date
                        ' is kept as read.
                        If BtnFlag = "Tag" Then
                            WertZeitTMP = rsDatenAdo.Fields("DatumZeit").Value & ""
                            If IsDate(WertZeitTMP) = True Then
                                WertZeitTMP = CDate(WertZeitTMP).TimeOfDay.ToString
                            End If
                        Else
                            WertZeitTMP = rsDatenAdo.Fields("Datum").Value & ""
                            If IsDate(WertZeitTMP) = True Then
                                WertZeitTMP = Format(CDate(WertZeitTMP), "dd.MM.yy").ToString
                            End If

                        End If



                        If ZTypTMP = "0" Then
                            'einzelne Datenwerte ermitteln
                            If IsNumeric(WertTMP) Then
                                ' When GetDecimals reports decimals, the reading is rounded to one
                                ' place before it is stored. For example, 2.36 becomes 2.4, and
                                ' that rounded value feeds the sum, minimum, maximum and limit
                                ' checks.
                                AnzKommas = GetDecimals(CDbl(WertTMP))
                                If AnzKommas > 0 Then WertTMP = Format(CDbl(WertTMP), "0.0").ToString
                                ' Growth keeps the contents. At i = 1000 the upper bound becomes
                                ' 1001 × 2 = 2002, giving 2003 slots. The enlarged array is kept
                                ' for the remaining parameters.
                                If i >= ZeileInhalt2.GetUpperBound(0) Then ReDim Preserve ZeileInhalt2(ZeileInhalt2.Length * 2)
                                ZeileInhalt2(i) = CDbl(WertTMP)
                                i = i + 1
                            End If


                            'Anzahl
                            If IsNumeric(WertTMP) Then
                                ' Option Strict Off lets the string be added as a number. Only
                                ' numeric readings add to the sum and to the count Z.
                                EndeZellBerW = EndeZellBerW + WertTMP
                                Z = Z + 1

                            End If

                            'Mindeswert
                            If IsNumeric(WertTMP) Then
                                ' A strict < keeps the first time at which the minimum occurs. The
                                ' strict > below does the same for the maximum.
                                If CDbl(WertTMP) < EndeZellBerW7 Then
                                    EndeZellBerW7 = CDbl(WertTMP)
                                    MinZeit = WertZeitTMP

                                End If
                            End If

                            'Max
                            If IsNumeric(WertTMP) Then
                                If CDbl(WertTMP) > EndeZellBerW6 Then
                                    EndeZellBerW6 = CDbl(WertTMP)
                                    MaxZeit = WertZeitTMP
                                End If

                            End If
                            'mittelwert
                            If Z <> 0 Then
                                ' The mean is recomputed after every reading. After the loop it
                                ' equals the sum divided by the count, and it stays 0 when Z is 0.
                                EndeZellBerW5 = EndeZellBerW / Z

                            End If

                            'Überschreitung  Max
                            If IsNumeric(PGrenzwertMaxTMP) And IsNumeric(WertTMP) And ck9TMP = "1" Then
                                ' Limit checks run only when ck9 is "1" and the limit is numeric.
                                ' Readings above the maximum and below the minimum add to the same
                                ' Fehler count.
                                If CDbl(PGrenzwertMaxTMP) < CDbl(WertTMP) Then

                                    Fehler = Fehler + 1

                                End If
                            End If

                            'Überschreitung  Min
                            If IsNumeric(PGrenzwertMinTMP) And IsNumeric(WertTMP) And ck9TMP = "1" Then
                                If CDbl(PGrenzwertMinTMP) > CDbl(WertTMP) Then

                                    Fehler = Fehler + 1


                                End If
                            End If

                        End If

                        rsDatenAdo.MoveNext()
                        Zeile = Zeile + 1
                    Loop
                    rsDatenAdo.Close()
                    rsDatenAdo = Nothing

                    ' Sorts the filled slots descending. Unused slots hold 0 and stay after the
                    ' readings.
                    Array.Sort(ZeileInhalt2, 0, i)
                    ' After the descending sort, index 0 holds the largest reading.
                    Array.Reverse(ZeileInhalt2, 0, i)
                    'perzentil

                    EF = i * ((100 - SondZeichen) / 100)
                    j = 0

                    ' The loop ends with the value at index CInt(EF) of the descending list. For
                    ' example, 10 readings with SondZeichen 90 give EF = 10 × 0.1 = 1, which picks
                    ' index 1, the second-largest reading. With no readings, slot 0 is read, which
                    ' holds 0 and so shows blank.
                    For j = 0 To EF
                        EndeZellBerW4 = ZeileInhalt2(j)

                    Next

                    j = 0

                    ' With i readings this picks index CInt(i × 0.5). For example, 10 readings
                    ' give index 5, the sixth-largest value.
                    EndeZellBerW3 = i * 0.5
                    j = 0

                    For j = 0 To EndeZellBerW3
                        EndeZellBerW2 = ZeileInhalt2(j)

                    Next

                    i = 0
                    ' The count is reset and every slot is zeroed, so the next parameter starts
                    ' with an empty list. Zeroed slots also keep unused positions at 0 for the
                    ' percentile lookups.
                    Array.Clear(ZeileInhalt2, 0, ZeileInhalt2.Length)

                    ' Day reports show minimum, maximum and sum unformatted and the mean with
                    ' two decimals. Other reports use the GenauigkeitsString format.
                    If BtnFlag = "Tag" Then
                        ' A sentinel minimum means no numeric reading. Its value and time are then
                        ' blank, and the maximum is handled the same way.
                        If EndeZellBerW7 = 1000000000 Then
                            Grid1.Cells(MonatEnde - 9, VerSpalte).Value = ""
                        Else
                            Grid1.Cells(MonatEnde - 9, VerSpalte).Value = EndeZellBerW7
                        End If
                        If EndeZellBerW7 = 1000000000 Then
                            Grid1.Cells(MonatEnde - 8, VerSpalte).Value = ""
                        Else
                            Grid1.Cells(MonatEnde - 8, VerSpalte).Value = MinZeit
                        End If
                        If EndeZellBerW6 = -1000000000 Then
                            Grid1.Cells(MonatEnde - 7, VerSpalte).Value = ""
                        Else
                            Grid1.Cells(MonatEnde - 7, VerSpalte).Value = EndeZellBerW6
                        End If
                        If EndeZellBerW6 = -1000000000 Then
                            Grid1.Cells(MonatEnde - 6, VerSpalte).Value = ""
                        Else
                            Grid1.Cells(MonatEnde - 6, VerSpalte).Value = MaxZeit
                        End If
                        If EndeZellBerW5 = 0 Then
                            Grid1.Cells(MonatEnde - 5, VerSpalte).Value = ""
                        Else
                            Grid1.Cells(MonatEnde - 5, VerSpalte).Value = Format(EndeZellBerW5, "0.00")
                        End If

                        ' The sum is shown only when ck4 is "1" and the sum is not 0. A mean of
                        ' exactly 0 is also shown blank.
                        If EndeZellBerW = 0 Or ck4TMP <> "1" Then
                            Grid1.Cells(MonatEnde - 4, VerSpalte).Value = ""
                        Else
                            Grid1.Cells(MonatEnde - 4, VerSpalte).Value = EndeZellBerW
                        End If

                    Else
                        If EndeZellBerW7 = 1000000000 Then
                            Grid1.Cells(MonatEnde - 9, VerSpalte).Value = ""
                        Else
                            Grid1.Cells(MonatEnde - 9, VerSpalte).Value = Format(EndeZellBerW7, GenauigkeitsString)
                        End If
                        If EndeZellBerW7 = 1000000000 Then
                            Grid1.Cells(MonatEnde - 8, VerSpalte).Value = ""
                        Else
                            Grid1.Cells(MonatEnde - 8, VerSpalte).Value = MinZeit
                        End If
                        If EndeZellBerW6 = -1000000000 Then
                            Grid1.Cells(MonatEnde - 7, VerSpalte).Value = ""
                        Else
                            Grid1.Cells(MonatEnde - 7, VerSpalte).Value = Format(EndeZellBerW6, GenauigkeitsString)
                        End If
                        If EndeZellBerW6 = -1000000000 Then
                            Grid1.Cells(MonatEnde - 6, VerSpalte).Value = ""
                        Else
                            Grid1.Cells(MonatEnde - 6, VerSpalte).Value = MaxZeit
                        End If

                        If EndeZellBerW5 = 0 Then
                            Grid1.Cells(MonatEnde - 5, VerSpalte).Value = ""
                        Else
                            Grid1.Cells(MonatEnde - 5, VerSpalte).Value = Format(EndeZellBerW5, GenauigkeitsString)
                        End If

                        If EndeZellBerW = 0 Or ck4TMP <> "1" Then
                            Grid1.Cells(MonatEnde - 4, VerSpalte).Value = ""
                        Else
                            Grid1.Cells(MonatEnde - 4, VerSpalte).Value = Format(EndeZellBerW, GenauigkeitsString)
                        End If
                    End If


                    ' With limit breaches, the count shows the breach count and the maximum limit.
                    ' For example, 30 readings with 2 breaches against a limit of 50 show "30
                    ' /2>50".
                    If Fehler = 0 Then
                        If Z = 0 Then
                            Grid1.Cells(MonatEnde - 3, VerSpalte).Value = ""
                        Else
                            Grid1.Cells(MonatEnde - 3, VerSpalte).Value = Z
                        End If
                    Else
                        If Z = 0 Then
                            Grid1.Cells(MonatEnde - 3, VerSpalte).Value = ""
                        Else
                            Grid1.Cells(MonatEnde - 3, VerSpalte).Value = Z & " /" & Fehler & ">" & PGrenzwertMaxTMP
                        End If
                    End If
                    ' The median and percentile show blank when 0. They are then reset, so a later
                    ' parameter with no readings cannot show the previous values.
                    If EndeZellBerW2 = 0 Then
                        Grid1.Cells(MonatEnde - 2, VerSpalte).Value = ""
                    Else
                        Grid1.Cells(MonatEnde - 2, VerSpalte).Value = EndeZellBerW2

                    End If

                    EndeZellBerW2 = 0

                    If EndeZellBerW4 = 0 Then
                        Grid1.Cells(MonatEnde - 1, VerSpalte).Value = ""
                    Else
                        Grid1.Cells(MonatEnde - 1, VerSpalte).Value = EndeZellBerW4

                    End If

                    EndeZellBerW4 = 0

                    ZeileBer = ZeileBer + 1
                End If


                ' Every template row moves to the next slot. Only the type check above takes the
                ' step back.
                VerSpalte = VerSpalte + 1


                rsFDAdo.MoveNext()
            Loop
            ' Both recordsets are closed at the end of each pass and reopened by the next one.
            rsFDAdo.Close()
            rsFDAdo = Nothing

            rsBtAdo.Close()
            rsBtAdo = Nothing

            ' Row heights are fixed at 24. Columns 0 to 11 are sized to their content plus 10
            ' pixels.
            Grid1.Cols(0).CellMerge = True
            For Zeile = 1 To Grid1.Rows.Count - 1
                If Zeile = 1 Then
                    Grid1.Rows(1).Height = 24
                Else
                    Grid1.Rows(Zeile).Height = 24
                End If
            Next

            For Spalte = 0 To MonatEnde - 1
                Grid1.Cols(Spalte).AutoWidth = eWidthType.AutoWidth
                Grid1.Cols(Spalte).AutoWidth = eWidthType.AutoWidth
                Grid1.Cols(Spalte).Width = Grid1.Cols(Spalte).Width + 10
            Next
        Next

        ' Once every year has been written, each slot from 2 onward whose category cell is empty
        ' is hidden with height 0. This includes slots that skipped parameters left unwritten and
        ' surplus rows added for them.
        AnzahlZeilenGesamt = Grid1.Rows.Count - 1

        For VerSpalte = 2 To Grid1.Rows.Count - 1

            WertTMP = Grid1.Cells(0, VerSpalte).Value & ""
            If WertTMP = "" Then
                Grid1.Rows(VerSpalte).Height = 0
                WertTMP = ""
            End If
        Next
        If BtnFlag = "Jahr" And cbJBZFmitVorjahren.Checked = True Then
        End If

    End Sub

End Class
