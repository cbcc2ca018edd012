' Builds the single-parameter evaluation on the report form. It turns the chosen period type and
' year into a date range and looks up the chosen parameter's settings in tblBt. It then reads that
' parameter's values for the range, either from a table on the main connection or, for the daily
' report, from a separate Jet database, and lists them in a six-column grid. The values go into
' two parallel string arrays (value and date), which feed both the statistics labels and the grid
' rows. Each numeric value also gets a text bar of '|' characters scaled against the maximum. The
' code uses form-level state set elsewhere: MessprogZR, Sprache, the connection Cn and the shared
' fields rsBtAdo, rsDatenAdo and CnTB.
Imports ADODB
Imports dalneVia


Partial Public Class frmBerichtW
    Inherits System.Windows.Forms.Form


#Region "RecherchierenEinzelparameter"
    ''' <summary>
    ''' Does all its work in one pass and returns nothing. Results appear only in GroupBox19's
    ''' caption, GridEinzParameter and the lbEP labels. It exits early when no parameter or no
    ''' period type is chosen.
    ''' </summary>
    Public Sub EinzelParameterAuswertung()

        Dim ZielDatum As Date, Startdatum As Date
        Dim i, AnzVon, AnzBis, StartLong, EndLong, EndlichesDatum As Integer, AnzEinZeilen, DifferenzAnzahlTage, wert5, wert6 As Integer
        Dim Y5 As Integer, AnzBeträgeSumme As Integer, ZR, Para, PD, NK As String, PaYN As String
        Dim x, y As Double, MaxVoll As Double, Reihe As Double, Ix2 As Integer
        Dim ZRDaten() As String, PaDaten() As String, ZrParameterAdd As String = ""
        Dim PDNr, BelNr, EoderW, ck4 As String

        Dim rowH, NK1 As String

        Dim stop1, ZRNr, Rec, CX, z, eingabereihe, WertAnzeigen, zwe, lp, WertLaenge, Anzahl As Integer
        Dim MessparameterZrEgrenzen, bel, ZeileNr, aga As String, MinGrenze, MaxGrenze As Double, ZRParameter As String
        Dim ZwGrenzeMin, ZwGrenzeMax, ag, masbegrenzungs, Minimalwert, Maximalwert, mw As Double

        Dim MinWert, MaxWert, Mittelwert, SummeWert As Double, MinWertDat, MaxWertDat, ckEeinheit As String
        Dim Pa, DatZw, dbname, wertanz, wertstr, Str1, DBParam As String
        DatZw = ""
        ckEeinheit = ""
        NK = "0"
        ck4 = "0"


        Dim Recs As ADODB.Recordset

        ' With no parameter chosen, the method returns before any control changes.
        If cbxParaAuswahl.Text = "" Then Exit Sub

        ' The year from the spin control is joined into "day.month." strings. Converting these
        ' strings to Date relies on the current culture reading the day first.
        CX = Convert.ToInt32(udDTPWeitere.Value)

        ' Each quarter or year case sets an inclusive start and end date and the group box
        ' caption. For example, Q2 with year 2024 gives 1.4.2024 to 30.6.2024.
        If MessprogZR = "Q1" Then
            Startdatum = "1.1." & CX
            ZielDatum = "31.3." & CX
            GroupBox19.Text = "Einzelparameter - Auswertungszeitraum  -  1. Quartal " & CX
        ElseIf MessprogZR = "Q2" Then
            Startdatum = "1.4." & CX
            ZielDatum = "30.6." & CX
            GroupBox19.Text = "Einzelparameter - Auswertungszeitraum  -  2. Quartal " & CX
        ElseIf MessprogZR = "Q3" Then
            Startdatum = "1.7." & CX
            ZielDatum = "30.9." & CX
            GroupBox19.Text = "Einzelparameter - Auswertungszeitraum  -  3. Quartal " & CX
        ElseIf MessprogZR = "Q4" Then
            Startdatum = "1.10." & CX
            ZielDatum = "31.12." & CX
            GroupBox19.Text = "Einzelparameter - Auswertungszeitraum  -  4. Quartal " & CX
        ElseIf MessprogZR = "Jahr" Then
            Startdatum = "1.1." & CX
            ZielDatum = "31.12." & CX
            GroupBox19.Text = "Einzelparameter - Auswertungszeitraum  -  Jahr " & CX
        ElseIf MessprogZR = "Monat" Then
            GroupBox19.Text = "Einzelparameter - Auswertungszeitraum  -  " & cbEinzParameterMonate.Text & " " & CX
            ' SelectedIndex 0 to 11 picks January to December. The end date is Startdatum plus one
            ' less than DaysInMonth's result. If that result is 29 for index 1 in 2024, the range
            ' is 1.2.2024 to 29.2.2024.
            If cbEinzParameterMonate.SelectedIndex = 0 Then
                Startdatum = "1.1." & CX
                Dim Januar As Integer = DaysInMonth(Startdatum) - 1
                ZielDatum = DateAdd(DateInterval.Day, Januar, Startdatum)
            ElseIf cbEinzParameterMonate.SelectedIndex = 1 Then
                Startdatum = "1.2." & CX
                Dim Januar As Integer = DaysInMonth(Startdatum) - 1
                ZielDatum = DateAdd(DateInterval.Day, Januar, Startdatum)
            ElseIf cbEinzParameterMonate.SelectedIndex = 2 Then
                Startdatum = "1.3." & CX
                Dim Januar As Integer = DaysInMonth(Startdatum) - 1
                ZielDatum = DateAdd(DateInterval.Day, Januar, Startdatum)
            ElseIf cbEinzParameterMonate.SelectedIndex = 3 Then
                Startdatum = "1.4." & CX
                Dim Januar As Integer = DaysInMonth(Startdatum) - 1
                ZielDatum = DateAdd(DateInterval.Day, Januar, Startdatum)
            ElseIf cbEinzParameterMonate.SelectedIndex = 4 Then
                Startdatum = "1.5." & CX
                Dim Januar As Integer = DaysInMonth(Startdatum) - 1
                ZielDatum = DateAdd(DateInterval.Day, Januar, Startdatum)
            ElseIf cbEinzParameterMonate.SelectedIndex = 5 Then
                Startdatum = "1.6." & CX
                Dim Januar As Integer = DaysInMonth(Startdatum) - 1
                ZielDatum = DateAdd(DateInterval.Day, Januar, Startdatum)
            ElseIf cbEinzParameterMonate.SelectedIndex = 6 Then
                Startdatum = "1.7." & CX
                Dim Januar As Integer = DaysInMonth(Startdatum) - 1
                ZielDatum = DateAdd(DateInterval.Day, Januar, Startdatum)
            ElseIf cbEinzParameterMonate.SelectedIndex = 7 Then
                Startdatum = "1.8." & CX
                Dim Januar As Integer = DaysInMonth(Startdatum) - 1
                ZielDatum = DateAdd(DateInterval.Day, Januar, Startdatum)
            ElseIf cbEinzParameterMonate.SelectedIndex = 8 Then
                Startdatum = "1.9." & CX
                Dim Januar As Integer = DaysInMonth(Startdatum) - 1
                ZielDatum = DateAdd(DateInterval.Day, Januar, Startdatum)
            ElseIf cbEinzParameterMonate.SelectedIndex = 9 Then
                Startdatum = "1.10." & CX
                Dim Januar As Integer = DaysInMonth(Startdatum) - 1
                ZielDatum = DateAdd(DateInterval.Day, Januar, Startdatum)
            ElseIf cbEinzParameterMonate.SelectedIndex = 10 Then
                Startdatum = "1.11." & CX
                Dim Januar As Integer = DaysInMonth(Startdatum) - 1
                ZielDatum = DateAdd(DateInterval.Day, Januar, Startdatum)
            ElseIf cbEinzParameterMonate.SelectedIndex = 11 Then
                Startdatum = "1.12." & CX
                Dim Januar As Integer = DaysInMonth(Startdatum) - 1
                ZielDatum = DateAdd(DateInterval.Day, Januar, Startdatum)
            End If
        End If

        ' An empty period type leaves the screen unchanged. With no month chosen both dates stay at
        ' the Date default.
        If MessprogZR = "" Then Exit Sub
        Para = cbxParaAuswahl.Text
        ' Moves the end one day later so it works as the exclusive bound of the "<" in both
        ' queries. Q1 2024 then runs from 1.1.2024 to 1.4.2024, so DifferenzAnzahlTage is 91.
        ZielDatum = DateAdd(DateInterval.Day, 1, ZielDatum)
        DifferenzAnzahlTage = DateDiff(DateInterval.Day, Startdatum, ZielDatum)
        'Berechnung ZNr. Beginn
        StartLong = Startdatum.ToOADate
        EndLong = ZielDatum.ToOADate

        rsBtAdo = dbOpenRsTBL(Cn, "tblBt", CursorTypeEnum.adOpenDynamic, LockTypeEnum.adLockOptimistic, CursorLocationEnum.adUseClient)

        ' Array upper bounds are inclusive, so each array has DifferenzAnzahlTage + 1 slots, 92 in
        ' the Q1 2024 example. The monthly branch fills these arrays. The daily branch replaces
        ' them with arrays sized to its row count.
        Dim rowTagesBericht(DifferenzAnzahlTage), DatumZtagesBericht(DifferenzAnzahlTage) As String

        ZRParameter = ""
        PD = ""
        If rsBtAdo.EOF = False Then rsBtAdo.MoveFirst()
        ' Find searches from the current row, which is why the cursor is moved to the first row
        ' before it. Single quotes in the name are doubled so the criterion string stays intact.
        rsBtAdo.Find("Parameter = '" & Replace(Para, "'", "''") & "'")
        If rsBtAdo.EOF = False Then
            Para = rsBtAdo.Fields("Parameter").Value & ""
            ' KatID names the table read for the monthly report. DBNr names the value column in
            ' that table, and for the daily report it names the table in the separate database.
            ' eEinheit is the unit text, ck4 = "1" turns on the sum label, and eKommaStellen sets
            ' the decimal places.
            ZRParameter = rsBtAdo.Fields("KatID").Value & ""
            PD = rsBtAdo.Fields("DBNr").Value & ""
            ckEeinheit = rsBtAdo.Fields("eEinheit").Value & ""
            ck4 = rsBtAdo.Fields("ck4").Value & ""
            NK = rsBtAdo.Fields("eKommaStellen").Value & ""
            If NK = "" Then NK = "0"
            If rbEinzParaMonatsbericht.Checked = True Then ' Monatsbericht
                ' Only rows with a non-empty value in column PD are stored. Ix2 therefore ends as
                ' the number of stored entries, and both arrays stay aligned by index.
                rsDatenAdo = dbOpenRs(Cn, "SELECT * FROM " & ZRParameter & " WHERE Datumwert >= '" & StartLong & "' and Datumwert < '" & EndLong & "'  ORDER BY Datumwert", CursorTypeEnum.adOpenDynamic, LockTypeEnum.adLockOptimistic, CursorLocationEnum.adUseClient)

                Ix2 = 0

                If rsDatenAdo.EOF = False Then rsDatenAdo.MoveFirst()
                Do While Not rsDatenAdo.EOF
                    If Sprache = "e" Then
                        ' With language "e", decimal commas in the stored text become points
                        ' before the value is kept.
                        PaYN = Replace(rsDatenAdo.Fields(PD).Value & "", ",", ".")
                    Else
                        PaYN = rsDatenAdo.Fields(PD).Value & ""
                    End If
                    rowH = rsDatenAdo.Fields("Datum").Value & ""
                    If PaYN <> "" Then

                        rowTagesBericht(Ix2) = PaYN
                        DatumZtagesBericht(Ix2) = rsDatenAdo.Fields("Datum").Value & ""
                        Ix2 = Ix2 + 1
                    End If
                    rsDatenAdo.MoveNext()
                Loop

                rsDatenAdo.Close()

                rsDatenAdo = Nothing
            ElseIf rbEinzParaTagesbericht.Checked = True Then  'tagesbericht
                ' Any error while opening or reading is swallowed. Entries stored before the error
                ' stay counted in Ix2, and if nothing was read, the grid gets no data rows.
                Try

                    ' Daily values come from a separate Jet database whose path is taken from
                    ' frmBericht. The connection is opened and closed within this branch.
                    CnTB = New ADODB.Connection
                    With CnTB
                        .Provider = "Microsoft.Jet.OLEDB.4.0"
                        .CursorLocation = CursorLocationEnum.adUseClient
                        .Properties("Data Source").Value = frmBericht.DBNameTB_Weitere
                        .Open()
                    End With
                    rsDatenAdo = dbOpenRs(CnTB, "SELECT * FROM " & PD & " WHERE Datumwert >= '" & StartLong & "' and Datumwert < '" & EndLong & "'  ORDER BY DatumWert, ID", CursorTypeEnum.adOpenDynamic, LockTypeEnum.adLockOptimistic, CursorLocationEnum.adUseClient)
                    ' With a client-side cursor, RecordCount holds the row count. The arrays are
                    ' resized to that count plus 20, which discards the day-sized arrays from
                    ' above.
                    Anzahl = rsDatenAdo.RecordCount
                    ReDim rowTagesBericht(Anzahl + 20), DatumZtagesBericht(Anzahl + 20)


                    Ix2 = 0

                    If rsDatenAdo.EOF = False Then rsDatenAdo.MoveFirst()
                    Do While Not rsDatenAdo.EOF
                        If Sprache = "e" Then
                            PaYN = Replace(rsDatenAdo.Fields("Wert").Value & "", ",", ".")
                        Else
                            PaYN = rsDatenAdo.Fields("Wert").Value & ""
                        End If
                        ' Same as the monthly loop, but it reads Wert and DatumZeit, so the date
                        ' column holds both date and time.
                        rowH = rsDatenAdo.Fields("DatumZeit").Value & ""
                        If PaYN <> "" Then
                            rowTagesBericht(Ix2) = PaYN
                            DatumZtagesBericht(Ix2) = rowH
                            Ix2 = Ix2 + 1
                        End If
                        rsDatenAdo.MoveNext()
                    Loop

                    rsDatenAdo.Close()


                    rsDatenAdo = Nothing
                    Try
                        CnTB.Close()
                        CnTB = Nothing
                    Catch ex As Exception

                    End Try

                Catch ex As Exception

                End Try



            End If


        End If
        ' The lookup recordset is closed whether or not the parameter was found. If it was not
        ' found, Ix2 stays 0 and only the header row is built.
        rsBtAdo.Close()
        rsBtAdo = Nothing

        ' eKommaStellen 0 to 4 becomes the matching number format pattern. Any other value is
        ' passed to Format unchanged. If the parameter is not found in tblBt or has no decimal
        ' places set, NK is "0".
        If NK = 0 Then
            NK = "0"
        ElseIf NK = 1 Then
            NK = "0.0"
        ElseIf NK = 2 Then
            NK = "0.00"
        ElseIf NK = 3 Then
            NK = "0.000"
        ElseIf NK = 4 Then
            NK = "0.0000"
        End If


        ' The grid is rebuilt on every call. Its columns are number, date, value, unit, negative
        ' bar and positive bar, under one fixed header row.
        GridEinzParameter.Rows.Clear()
        GridEinzParameter.Cols.Clear()

        GridEinzParameter.AddCols(6)
        GridEinzParameter.AddRows(1)



        GridEinzParameter.Rows(0).Fixed = True
        GridEinzParameter.Rows(0).Font = New Font("Microsoft Sans Serif", 9, FontStyle.Bold)
        GridEinzParameter.Rows(0).BackColorFixed = Color.Gray
        GridEinzParameter.Rows(0).ForeColorFixed = Color.White
        GridEinzParameter.Rows(0).Height = 25
        GridEinzParameter.Cols(0).StringAlignHorz = eContentAlign.Far
        GridEinzParameter.Cols(1).StringAlignHorz = eContentAlign.Far
        GridEinzParameter.Cols(2).StringAlignHorz = eContentAlign.Far
        GridEinzParameter.Cols(3).StringAlignHorz = eContentAlign.Near
        GridEinzParameter.Cols(4).StringAlignHorz = eContentAlign.Center
        GridEinzParameter.Cols(5).StringAlignHorz = eContentAlign.Near
        GridEinzParameter.Cols(0).Width = 50
        If rbEinzParaTagesbericht.Checked = True Then
            GridEinzParameter.Cols(1).Width = 150 ' Breite ändern wegen Datum u. Zeit
        Else
            GridEinzParameter.Cols(1).Width = 100
        End If
        GridEinzParameter.Cols(2).Width = 100
        GridEinzParameter.Cols(3).Width = 80
        GridEinzParameter.Cols(4).Width = 100
        GridEinzParameter.Cols(5).Width = 500

        ' All following loops run over indices 0 to AnzEinZeilen - 1 of the two arrays.
        AnzEinZeilen = Ix2
        EoderW = ""
        WertAnzeigen = 0
        WertLaenge = 0

        ' Wertebreich bestimmen, WertAnzeigen enthält die größte Länge

        For Y5 = 0 To AnzEinZeilen - 1

            EoderW = rowTagesBericht(Y5) & ""

            WertLaenge = Len(EoderW)
            If WertLaenge > WertAnzeigen Then
                WertAnzeigen = WertLaenge

            End If

        Next

        ' The value column gets ten pixels per character of the longest stored value, with a
        ' minimum of 100. A longest value of "1234.5678" (9 characters) gives 90, which is raised
        ' to 100.
        GridEinzParameter.Cols(2).Width = WertAnzeigen * 10
        If GridEinzParameter.Cols(2).Width < 100 Then
            GridEinzParameter.Cols(2).Width = 100
        End If



        ' Überschriften
        GridEinzParameter.Cells(0, 0).Value = "Nr."
        ' Cells takes the column first and then the row, and row 0 is the header.
        GridEinzParameter.Cells(1, 0).Value = "Datum"
        GridEinzParameter.Cells(2, 0).Value = "Wert"
        GridEinzParameter.Cells(3, 0).Value = "Dim"
        GridEinzParameter.Cells(4, 0).Value = ""
        GridEinzParameter.Cells(5, 0).Value = ""

        ' Min.-,Mittel- und Maximalwert ermitteln
        EoderW = "0"

        ' The ±1e9 sentinels mean "no numeric value seen yet" and are checked again before the
        ' labels are filled. Non-numeric entries are skipped, so AnzBeträgeSumme counts numeric
        ' entries only.
        MaxWert = -1000000000.0
        MinWert = 1000000000.0
        SummeWert = 0
        AnzBeträgeSumme = 0
        Mittelwert = 0.0
        MaxWertDat = ""
        MinWertDat = ""

        For Y5 = 0 To AnzEinZeilen - 1
            EoderW = rowTagesBericht(Y5) & ""

            If IsNumeric(EoderW) Then

                ' The string in EoderW is converted to a number for comparison with the Double, so
                ' the comparison is numeric, not textual.
                If EoderW > MaxWert Then
                    MaxWert = EoderW
                    MaxWertDat = DatumZtagesBericht(Y5)
                End If
                If EoderW < MinWert Then
                    MinWert = EoderW
                    MinWertDat = DatumZtagesBericht(Y5)
                End If

                SummeWert = SummeWert + EoderW
                AnzBeträgeSumme = AnzBeträgeSumme + 1
            End If
        Next

        ' Format rounds to the NK pattern and the text is converted back to Double. The labels and
        ' the bar scale therefore use rounded values: 12.36 with "0.0" becomes 12.4.
        MinWert = Format(MinWert, NK)

        ' The mean is the sum divided by the count of numeric entries. For example, 3, 5 and 10
        ' with "0.00" give 6.
        Mittelwert = (Format(SummeWert / AnzBeträgeSumme, NK))

        MaxWert = Format(MaxWert, NK)
        SummeWert = Format(SummeWert, NK)

        ' EoderW holds the last entry the loop read, or "0" when there were no entries. The labels
        ' show values only when that text is numeric; otherwise they show bare captions.
        If IsNumeric(EoderW) Then
            ' A minimum still equal to the sentinel means no numeric value was found, so the label
            ' shows no number or date.
            If MinWert = 1000000000.0 Then
                lbEPMinWert.Text = "Min-Wert:   "
            Else : lbEPMinWert.Text = "Min-Wert:   " & MinWert & " " & ckEeinheit & "    am " & MinWertDat & ""
            End If

            lbEPMittelWert.Text = "Mittelwert:   " & Mittelwert & " " & ckEeinheit
            If MaxWert = -1000000000.0 Then
                lbEPMaxWert.Text = "Max-Wert:   "
            Else : lbEPMaxWert.Text = "Max-Wert:   " & MaxWert & " " & ckEeinheit & "    am " & MaxWertDat & ""
            End If
            ' The sum is shown only for parameters whose ck4 setting is "1".
            If ck4 = "1" Then
                lbEPSumWert.Text = "Summe:   " & SummeWert & " " & ckEeinheit
            Else : lbEPSumWert.Text = "Summe:   "
            End If

            lbEPAnzWerte.Text = "Anzahl:   " & AnzBeträgeSumme
        Else
            lbEPMinWert.Text = "Min-Wert:"
            lbEPMittelWert.Text = "Mittelwert:"
            lbEPMaxWert.Text = "Max-Wert:"
            lbEPSumWert.Text = "Summe:"
            lbEPAnzWerte.Text = "Anzahl:"


        End If

        Dim Wert, WertZw, Str As String

        Dim Wertzweck As Integer, WertAbs As Integer
        Wertzweck = 0
        WertAbs = 0
        ' Each stored entry becomes one grid row at index Ix2 + 1, below the header.
        For Ix2 = 0 To AnzEinZeilen - 1


            Wert = ""
            Str = ""
            Wert = rowTagesBericht(Ix2) & ""
            WertZw = DatumZtagesBericht(Ix2) & ""


            GridEinzParameter.AddRows(1)

            GridEinzParameter.Rows(Ix2 + 1).Height = 22
            ' Numeric values are centred, and other text is left-aligned.
            If IsNumeric(Wert) Then
                GridEinzParameter.Cells(2, Ix2 + 1).StringAlignHorz = eContentAlign.Center
                GridEinzParameter.Cells(3, Ix2 + 1).StringAlignHorz = eContentAlign.Near
            Else : GridEinzParameter.Cells(2, Ix2 + 1).StringAlignHorz = eContentAlign.Near
            End If
            ' The number column counts from 1.
            GridEinzParameter.Cells(0, Ix2 + 1).Value = (Ix2 + 1).ToString()
            GridEinzParameter.Cells(1, Ix2 + 1).Value = WertZw
            If IsNumeric(Wert) Then
                ' Values are shown rounded to the parameter's decimal places, while the arrays
                ' keep the text as read.
                GridEinzParameter.Cells(2, Ix2 + 1).Value = Format(CDbl(Wert), NK)
                If Wert < 0 Then
                    WertAbs = -(Wert)

                    If MaxWert = 0 Then
                        Wertzweck = 100    'Schutz falls Wert 0,00 enthält
                    Else
                        ' The bar length is 1 + |value| / MaxWert * 100, converted to Integer.
                        ' WertAbs is an Integer, so the value is rounded before the division. A
                        ' value of 25 with MaxWert 50 gives 51 bars, and a value equal to MaxWert
                        ' gives 101.
                        Wertzweck = 1 + (WertAbs / MaxWert * 100)
                    End If

                Else : WertAbs = 0 + Wert
                    ' A maximum of 0 would divide by zero, so the bar length is fixed at 100
                    ' instead.
                    If MaxWert = 0 Then
                        Wertzweck = 100    'Schutz falls Wert 0,00 enthält
                    Else
                        Wertzweck = 1 + (WertAbs / MaxWert * 100)
                    End If

                End If
                ' A zero value gets no bar, whatever the calculation above gave.
                If Wert = 0 Then
                    Wertzweck = 0


                Else

                End If
                ' Negative values get their bar in column 4 and positive values in column 5. The
                ' "-" and "+" headers of those columns are set only once a negative value appears.
                If Wert < 0 Then
                    GridEinzParameter.Cells(4, 0).Value = "-  "
                    GridEinzParameter.Cells(5, 0).Value = "  +"
                    WertZw = New String("|"c, Wertzweck)
                    GridEinzParameter.Cells(4, Ix2 + 1).ForeColorCell = Color.Blue
                    GridEinzParameter.Cells(4, Ix2 + 1).Font = New Font("Microsoft Arial", 8, FontStyle.Bold)
                    GridEinzParameter.Cells(4, Ix2 + 1).Value = WertZw
                Else
                    If Wert = 0 Then
                        GridEinzParameter.Cells(4, Ix2 + 1).Value = ""
                        GridEinzParameter.Cells(5, Ix2 + 1).Value = ""


                    Else
                        WertZw = New String("|"c, Wertzweck)
                        GridEinzParameter.Cells(5, Ix2 + 1).ForeColorCell = Color.Blue
                        GridEinzParameter.Cells(5, Ix2 + 1).Font = New Font("Microsoft Arial", 8, FontStyle.Bold)
                        GridEinzParameter.Cells(5, Ix2 + 1).Value = WertZw
                    End If
                End If
            Else
                ' Non-numeric entries are shown as read, with no bar.
                GridEinzParameter.Cells(2, Ix2 + 1).Value = Wert
                GridEinzParameter.Cells(4, Ix2 + 1).Value = ""
                GridEinzParameter.Cells(5, Ix2 + 1).Value = ""

            End If
            ' Each row repeats the parameter's unit from tblBt.
            GridEinzParameter.Cells(3, Ix2 + 1).Value = ckEeinheit
            ' Column widths are recalculated after every row so the bar columns fit the longest
            ' bar so far.
            GridEinzParameter.Cols(4).AutoWidth = eWidthType.AutoWidth
            GridEinzParameter.Cols(5).AutoWidth = eWidthType.AutoWidth
        Next  ' Ix2
        PictureBox19.Width = EndlichesDatum


    End Sub

#End Region
End Class
