' Recomputes one column of the report grid Grid1: the focused column, for the parameter whose name
' sits in its cell at index 2, over the current month or year as chosen by BtnFlag. It reads
' settings from tblBt (the weather-key and Methylenblau_Probe assignments, then the row matching
' the template's FDDBNr) and the template row from tblFD. It also reads a per-day weather key from
' the weather table and the day values from the parameter's own table. The day values go into rows
' 4 onward, tallying sum, minimum, mean, maximum and limit hits over all days and again over days
' whose weather key is 1 or 2. Ten summary cells below the day rows are then filled, and the tblFD
' and tblBt recordsets are closed. It relies on form state (BtnFlag, AktuMonat, AktuJahr, Sprache,
' Cn, Grid1) and sets gJahresTage in the year view.
Option Strict Off
Option Explicit On
Imports dalneVia
Imports ADODB
Partial Public Class frmBericht
	Inherits System.Windows.Forms.Form
	
	''' <summary>
	''' Any BtnFlag other than "Monat" or "Jahr" leaves the method before any data table is queried
	''' or any grid cell is written.
	''' </summary>
	Public Sub MB_SpalteAktualisieren()
		
		Dim I As Integer
		Dim PSeite, PZeile, PFarbe, PTyp, PStatistischeAuswertung As String
		Dim PWHerkunft, PWDBNr As String
		Dim PWParameter As String
		Dim Musterfarbe, PEinheit, PGrenzWMax, PGrenzwMin, PFormel, PFormelFaktor As String
		Dim Wertsumme, WtMax, WtMin, WtMittel As Double
		Dim PArchiv As String
		Dim Anz As Integer
		Dim WertsummeMB, WtMaxMB, WtMinMB, WtMittelMB As Double
		Dim AnzMB As Integer
		' Protokoll is indexed by day offset from SqlDatumBegin, so index 0 is the first day of
		' the range.
		Dim Protokoll(400) As String
		Dim PMBSpaltenBr As String
		Dim PFDKategorie As String = ""
		Dim j As Integer
		Dim PKatID As String
        Dim x, x2 As Integer
        Dim pBgrDecPlaces As String
		
		Dim intEndMonth As Integer
		Dim SqlDatumBegin As Integer
		Dim SqlDatumEnde As Integer
		Dim StartDate As Date
		Dim EndDate As Date

        Dim PMB_Param, PParameterGrid, PParamater, PDBNr, PVorlage As String
        Dim PParamaterZuweisung, PGrenzWMaxTW, PAbgekürzteSpaltenbez, PMBArchiv As String
        Dim PParameterStr, GenauigkeitsString As String
        Dim AnzWtmwxMax, AnzWtmwxMaxTW As Integer
        Dim Zellfarbe As System.Drawing.Color

		If BtnFlag = "Monat" Then
			StartDate = CDate("01." & AktuMonat & "." & AktuJahr)
			' Day 0 of the following month is the last day of this one, so EndDate for February
			' 2024 is 29.02.2024.
			EndDate = DateSerial(AktuJahr, AktuMonat + 1, 0)
			intEndMonth = DaysInMonth(StartDate)
			' Dates are compared as whole OLE Automation day numbers, which is why the weather and
			' data queries below filter on integer bounds.
			SqlDatumBegin = StartDate.ToOADate
			SqlDatumEnde = EndDate.ToOADate
        ElseIf BtnFlag = "Jahr" Then 
			StartDate = CDate("01.01." & AktuJahr)
			EndDate = CDate("31.12." & AktuJahr)
			intEndMonth = DaysInMonth(StartDate)
            SqlDatumBegin = StartDate.ToOADate
			SqlDatumEnde = EndDate.ToOADate
			' Adding one makes gJahresTage count the days of the year: for 2023 the end is begin +
			' 364, so gJahresTage becomes 365 (366 in a leap year). That count then drives the
			' loop length and the position of the year summary.
			SqlDatumEnde = SqlDatumEnde + 1
			gJahresTage = SqlDatumEnde - SqlDatumBegin
			intEndMonth = gJahresTage
		End If


        ' tblBt stays open until the end of the method, because it is searched three times: for
        ' the weather key, for the Methylenblau_Probe parameter and for the row of the selected
        ' parameter.
        rsBtAdo = dbOpenRsTBL(Cn, "tblBt", ADODB.CursorTypeEnum.adOpenDynamic, ADODB.LockTypeEnum.adLockOptimistic, ADODB.CursorLocationEnum.adUseClientBatch)


        PWParameter = "" 'Wetterschlüssel
        PWHerkunft = ""
		PWDBNr = ""
		PArchiv = ""
		PMB_Param = ""
		rsBtAdo.MoveFirst()
		' Each Find starts from MoveFirst, so a search is not limited to records after an earlier
		' match; a miss leaves EOF set and the defaults of empty strings.
		rsBtAdo.Find("Parameterzuweisung = 'Wetterschlüssel' ")
		If rsBtAdo.EOF = False Then
            PWParameter = rsBtAdo.Fields("Parameter").Value & ""
            PWHerkunft = rsBtAdo.Fields("KatID").Value & ""
			PWDBNr = rsBtAdo.Fields("DBNr").Value & ""
        End If

        PMB_Param = ""
		rsBtAdo.MoveFirst()
		' PMB_Param is compared with the template's FDParameter below; only that parameter gets
		' the counting branch for eTyp "2".
		rsBtAdo.Find("Parameterzuweisung = 'Methylenblau_Probe' ")
		If rsBtAdo.EOF = False Then
			PMB_Param = rsBtAdo.Fields("Parameter").Value & ""
		End If
		
        If BtnFlag = "Monat" Then
            x2 = Grid1.FocusCell.X
            PParameterGrid = Grid1.Cells(x2, 2).Value
            ' Single quotes in the template name and the parameter name are doubled so they stay
            ' inside the SQL string literals. Only the first tblFD record, in FDIndex order, is
            ' used below.
            rsFDAdo = dbOpenRs(Cn, "SELECT * FROM tblFD WHERE FDBericht = " & "'" & "M" & "'" & " and FDVorlagenname = '" & Replace(CStr(ListBoxMonat.SelectedItem), "'", "''") & "' " & " and FDParameter = '" & Replace(PParameterGrid, "'", "''") & "'" & " order by FDIndex ", ADODB.CursorTypeEnum.adOpenDynamic, ADODB.LockTypeEnum.adLockOptimistic, ADODB.CursorLocationEnum.adUseClientBatch)
        ElseIf BtnFlag = "Jahr" Then
            x2 = Grid1.FocusCell.X
            PParameterGrid = Grid1.Cells(x2, 2).Value
            rsFDAdo = dbOpenRs(Cn, "SELECT * FROM tblFD WHERE FDBericht = " & "'" & "J" & "'" & " and FDVorlagenname = '" & Replace(CStr(ListBoxJahr.SelectedItem), "'", "''") & "' " & " and FDParameter = '" & Replace(PParameterGrid, "'", "''") & "'" & " order by FDIndex ", ADODB.CursorTypeEnum.adOpenDynamic, ADODB.LockTypeEnum.adLockOptimistic, ADODB.CursorLocationEnum.adUseClientBatch)
        Else
            Exit Sub
        End If
		
		If PWHerkunft <> "" Then
			' The weather table and its key field both come from the tblBt row assigned as
			' Wetterschlüssel. Without that row no weather keys are loaded, every Protokoll entry
			' stays empty, and the weather-day tallies stay blank.
			rsDatenAdo = dbOpenRs(Cn, "SELECT * FROM " & PWHerkunft & " WHERE Datumwert >= '" & SqlDatumBegin & "' and Datumwert <= '" & SqlDatumEnde & "' " & " ORDER BY Datumwert", ADODB.CursorTypeEnum.adOpenDynamic, ADODB.LockTypeEnum.adLockOptimistic, ADODB.CursorLocationEnum.adUseClientBatch)
			If rsDatenAdo.EOF = False Then
				rsDatenAdo.MoveFirst()
			End If
            j = 0
            While rsDatenAdo.EOF = False
                ' Protokoll(n) holds the key of day n of the range, so a day without a record
                ' keeps an empty key. Its 401 entries cover a year range.
                Protokoll(CInt(rsDatenAdo.Fields("Datumwert").Value) - SqlDatumBegin) = rsDatenAdo.Fields(PWDBNr).Value & ""
                rsDatenAdo.MoveNext()
                j = j + 1
            End While
			rsDatenAdo.Close()
			rsDatenAdo = Nothing
		End If
		
		x = x2
        ' x keeps the focused column, so all colouring and summary writes target the column whose
        ' parameter was looked up.
        PFDKategorie = rsFDAdo.Fields("FDKategorie").Value & "" ' PKatID
        PParamater = rsFDAdo.Fields("FDParameter").Value & ""
		PDBNr = rsFDAdo.Fields("FDDBNr").Value & "" ' PDBNr

        PVorlage = rsFDAdo.Fields("FDVorlagenName").Value & "" ' PVorlage für den Wetterbtn
		rsBtAdo.MoveFirst()
		' The column settings come from the tblBt row whose DBNr equals the template's FDDBNr;
		' that DBNr is also the field name read from the data table.
		rsBtAdo.Find("DBNr = '" & PDBNr & "' ")
		PMBSpaltenBr = rsBtAdo.Fields("MBSpaltenBr").Value & "" ' PMBSpaltenBr
		PKatID = rsBtAdo.Fields("KatID").Value & "" ' PKatID
		PParamaterZuweisung = rsBtAdo.Fields("ParameterZuweisung").Value & "" ' PParamaterZuweisung
		PEinheit = rsBtAdo.Fields("eEinheit").Value & "" ' PEinheit
		PGrenzWMax = rsBtAdo.Fields("eGrenzwertMax").Value & "" ' PGrenzWMax
		PGrenzWMaxTW = rsBtAdo.Fields("eGrenzwertMaxTW").Value & "" ' 10.10.08
		PGrenzwMin = rsBtAdo.Fields("eGrenzwertMin").Value & "" ' PGrenzwMin
		PFormelFaktor = rsBtAdo.Fields("eFormelFaktor").Value & "" ' PFormelFaktor
		' In language "e", a decimal comma in the stored limits and factor is turned into a dot
		' before IsNumeric and CDbl read them, so "1,5" becomes "1.5".
		If Sprache = "e" Then
			PGrenzWMax = Replace(PGrenzWMax, ",", ".")
			PGrenzWMaxTW = Replace(PGrenzWMaxTW, ",", ".") ' 10.10.08
			PGrenzwMin = Replace(PGrenzwMin, ",", ".")
			PFormelFaktor = Replace(PFormelFaktor, ",", ".")
		End If
        pBgrDecPlaces = rsBtAdo.Fields("eKommaStellen").Value & ""
        ' An empty decimal-place setting counts as 0, so the comparisons with 0 to 4 below have a
        ' number to convert.
        If pBgrDecPlaces = "" Then pBgrDecPlaces = "0"
        PFormel = rsBtAdo.Fields("eFormel").Value & ""
        PTyp = rsBtAdo.Fields("eTyp").Value & "" ' PTyp could be nothing.
        ' An empty eTyp is treated as "0", the full statistics branch.
        If PTyp = "" Then PTyp = "0" ' ansonsten Fehler
        PStatistischeAuswertung = rsBtAdo.Fields("ck3").Value & "" ' PStatistischeAuswertung
        Musterfarbe = rsBtAdo.Fields("ck4").Value & "" ' Musterfarbe
        PMBArchiv = rsBtAdo.Fields("ck9").Value & "" ' Archivierung 
        PSeite = rsBtAdo.Fields("ck11").Value & "" ' Seite
        PZeile = rsBtAdo.Fields("ck13").Value & "" ' Zeile
        PFarbe = rsBtAdo.Fields("ck14").Value & "" ' Farbe
        PAbgekürzteSpaltenbez = rsBtAdo.Fields("ck19").Value & ""
        Wertsumme = 0
		Anz = 0
		' These sentinels mark "no numeric value seen": a minimum still at 1e9 or a maximum still
		' at -1e9 leaves its summary cell blank instead of printing the sentinel.
		WtMax = -1000000000
		WtMin = 1000000000
		WtMittel = 0
		WertsummeMB = 0
		AnzMB = 0
		WtMaxMB = -1000000000
		WtMinMB = 1000000000
		WtMittelMB = 0

        AnzWtmwxMax = 0
        AnzWtmwxMaxTW = 0
        PParameterStr = "0"
        ' "#" stays as the display format only if no day yields a numeric value matched by one of
        ' the decimal-place cases.
        GenauigkeitsString = "#"
        ' The data table is named by the tblBt KatID, and its rows are read in date order over the
        ' same range as the weather keys.
        rsDatenAdo = dbOpenRs(Cn, "SELECT * FROM " & PKatID & " WHERE Datumwert >= '" & SqlDatumBegin & "' and Datumwert <= '" & SqlDatumEnde & "' " & " ORDER BY Datumwert", ADODB.CursorTypeEnum.adOpenDynamic, ADODB.LockTypeEnum.adLockOptimistic, ADODB.CursorLocationEnum.adUseClientBatch)
        If rsDatenAdo.EOF = False Then
            rsDatenAdo.MoveFirst()
        End If

        'SPALTE EINLESEN ANFANG
        For I = 4 To intEndMonth + 3
            Try
                PParameterStr = rsDatenAdo.Fields(PDBNr).Value & ""
            Catch ex As Exception
                ' Once the data rows run out (reading past EOF throws), the loop ends here,
                ' and the summary rows below are written from the days read so far.
                Exit For
            End Try

            ' The language conversion runs before IsNumeric and the numeric comparisons, which
            ' rely on Option Strict Off to turn the string into a number.
            If Sprache = "e" Then
                PParameterStr = Replace(PParameterStr, ",", ".")
            End If


            'MB Spalten Format
            If IsNumeric(PParameterStr) And pBgrDecPlaces = 0 Then 'no decimal point
                ' The format is set only on a numeric day and then stays for later days. Settings
                ' above 4 keep whatever format was chosen before, so with no earlier match it
                ' stays "#".
                GenauigkeitsString = "0"
            ElseIf IsNumeric(PParameterStr) And pBgrDecPlaces = 1 Then '1 decimal point
                GenauigkeitsString = "0.0"
            ElseIf IsNumeric(PParameterStr) And pBgrDecPlaces = 2 Then '2 decimal point
                GenauigkeitsString = "0.00"
            ElseIf IsNumeric(PParameterStr) And pBgrDecPlaces = 3 Then '3 decimal point
                GenauigkeitsString = "0.000"
            ElseIf IsNumeric(PParameterStr) And pBgrDecPlaces = 4 Then '4 decimal point
                GenauigkeitsString = "0.0000"
            End If

            ' eTyp "0" gathers the full statistics. eTyp "2" only counts, and only for the
            ' Methylenblau_Probe parameter. Any other type reads the rows but tallies nothing.
            If PTyp = "0" Then
                'Statische Auswertung über ganzen Monat AnfangG
                If IsNumeric(PParameterStr) Then
                    ' Only numeric values enter the sum, count, minimum and maximum, so empty or
                    ' text days are skipped. For example, values 2, "", 4 give sum 6, count 2,
                    ' mean 3.
                    Wertsumme = Wertsumme + PParameterStr
                    Anz = Anz + 1
                End If
                If IsNumeric(PParameterStr) Then
                    If PParameterStr < WtMin Then
                        WtMin = PParameterStr
                    End If
                End If
                If IsNumeric(PParameterStr) Then
                    If PParameterStr > WtMax Then
                        WtMax = PParameterStr
                    End If
                End If
                ' The mean is recomputed after every day, so after the loop it holds the mean of
                ' all numeric days read.
                If Anz <> 0 Then
                    WtMittel = Wertsumme / Anz
                End If
                ' Limit checks run only when ck9 is "1". A value above the maximum limit and one
                ' below the minimum limit both add to the same AnzWtmwxMax counter and turn the
                ' cell text red.
                If IsNumeric(PGrenzWMax) And IsNumeric(PParameterStr) And PMBArchiv = "1" Then
                    If CDbl(PGrenzWMax) < PParameterStr Then
                        AnzWtmwxMax = AnzWtmwxMax + 1
                        Grid1.Cells(x, I).ForeColorCell = System.Drawing.Color.Red
                    End If
                End If
                If IsNumeric(PGrenzwMin) And IsNumeric(PParameterStr) And PMBArchiv = "1" Then
                    If CDbl(PGrenzwMin) > PParameterStr Then
                        AnzWtmwxMax = AnzWtmwxMax + 1
                        Grid1.Cells(x, I).ForeColorCell = System.Drawing.Color.Red
                    End If
                End If
                'Statische Auswertung über ganzen Monat Ende

                If Protokoll(I - 4) = "1" Or Protokoll(I - 4) = "2" Then
                    'statistische Auswertung eigentore
                    If (PStatistischeAuswertung = "1") And (PParameterStr <> "") Then
                        ' With ck3 set to "1", any non-empty value on such a day is given the
                        ' background TWFarbe.
                        Me.Grid1.Cells(x, I).BackColorCell = TWFarbe
                    End If
                    'Statische Auswertung Woche Anfang
                    If IsNumeric(PParameterStr) Then
                        ' This second set of tallies covers only days whose weather key is "1" or
                        ' "2". Its limit check uses only the TW maximum limit.
                        WertsummeMB = WertsummeMB + PParameterStr
                        AnzMB = AnzMB + 1
                    End If
                    If IsNumeric(PParameterStr) Then
                        If PParameterStr < WtMinMB Then
                            WtMinMB = PParameterStr
                        End If
                    End If
                    If IsNumeric(PParameterStr) Then
                        If PParameterStr > WtMaxMB Then
                            WtMaxMB = PParameterStr
                        End If
                    End If
                    If AnzMB <> 0 Then
                        WtMittelMB = WertsummeMB / AnzMB
                    End If
                    If IsNumeric(PGrenzWMaxTW) And IsNumeric(PParameterStr) And PMBArchiv = "1" Then
                        If CDbl(PGrenzWMaxTW) < PParameterStr Then
                            AnzWtmwxMaxTW = AnzWtmwxMaxTW + 1
                            Grid1.Cells(x, I).ForeColorCell = System.Drawing.Color.Red
                        End If
                    End If
                End If

            ElseIf PTyp = "2" And PParamater = PMB_Param Then
                'Art der Auswertung 
                'ist Summiert Anfang

                If IsNumeric(PParameterStr) Then
                    ' For eTyp "2", AnzWtmwxMax counts numeric days and Anz counts non-empty days.
                    ' With 20 non-empty days of which 18 are numeric, the count cell reads "20 /
                    ' 18>" followed by the maximum limit.
                    AnzWtmwxMax = AnzWtmwxMax + 1
                End If
                If PParameterStr <> "" Then
                    Anz = Anz + 1
                End If

                'ist Summiert Ende
            End If


            ' The recordset advances once per row. When the records run out, the next field read
            ' throws and ends the loop.
            rsDatenAdo.MoveNext()

        Next
        'SPALTE EINLESEN ENDE
        rsDatenAdo.Close()
        rsDatenAdo = Nothing

        'BERECHNUNG DER AUSWERTUNGSSPALTEN (ABSOLUTZAHL WTMAX...)
        If BtnFlag = "Monat" Then


            'statistische Auswertung über ganzen Monat anfang
            If Wertsumme = 0 Or Musterfarbe <> "1" Then
                ' The sum is shown only when ck4 is "1" and the sum is not zero. A mean of exactly
                ' zero is likewise shown as blank.
                Grid1.Cells(x, 35).Value = ""
            Else
                Grid1.Cells(x, 35).Value = Format(Wertsumme, GenauigkeitsString)
            End If
            ' In the month view the summary rows are fixed at 35 to 44, after the at most 31 day
            ' rows from 4 to 34, whatever the month's length.
            If WtMin = 1000000000 Then
                Grid1.Cells(x, 36).Value = ""
            Else
                Grid1.Cells(x, 36).Value = Format(WtMin, GenauigkeitsString)
            End If
            If WtMittel = 0 Then
                Grid1.Cells(x, 37).Value = ""
            Else
                Grid1.Cells(x, 37).Value = Format(WtMittel, GenauigkeitsString)
            End If
            If WtMax = -1000000000 Then
                Grid1.Cells(x, 38).Value = ""
            Else
                Grid1.Cells(x, 38).Value = Format(WtMax, GenauigkeitsString)
            End If
            ' The count cell shows just the count when no limit was hit. Otherwise it shows count,
            ' hits and the maximum limit, e.g. Anz 30 with 2 hits and limit 5 gives "30 / 2>5".
            ' Hits below the minimum limit are included in that number.
            If AnzWtmwxMax = 0 Then
                If Anz = 0 Then
                    Grid1.Cells(x, 39).Value = ""
                Else
                    Grid1.Cells(x, 39).Value = Anz
                End If
            Else
                If Anz = 0 Then
                    Grid1.Cells(x, 39).Value = ""
                Else
                    Grid1.Cells(x, 39).Value = Anz & " / " & AnzWtmwxMax & ">" & PGrenzWMax & ""
                End If
            End If


            'statistische Auswertung über ganzen Monat ende
            'statistische Auswertung Woche anfang
            If WertsummeMB = 0 Or Musterfarbe <> "1" Then
                ' Rows 40 to 44 repeat sum, minimum, mean, maximum and count for the weather-key
                ' days, with the TW maximum limit in the count text.
                Grid1.Cells(x, 40).Value = ""
            Else
                Grid1.Cells(x, 40).Value = Format(WertsummeMB, GenauigkeitsString)
            End If
            If WtMinMB = 1000000000 Then
                Grid1.Cells(x, 41).Value = ""
            Else
                Grid1.Cells(x, 41).Value = Format(WtMinMB, GenauigkeitsString)
            End If
            If WtMittelMB = 0 Then
                Grid1.Cells(x, 42).Value = ""
            Else
                Grid1.Cells(x, 42).Value = Format(WtMittelMB, GenauigkeitsString)
            End If
            If WtMaxMB = -1000000000 Then
                Grid1.Cells(x, 43).Value = ""
            Else
                Grid1.Cells(x, 43).Value = Format(WtMaxMB, GenauigkeitsString)
            End If
            If AnzWtmwxMaxTW = 0 Then
                If AnzMB = 0 Then
                    Grid1.Cells(x, 44).Value = ""
                Else
                    Grid1.Cells(x, 44).Value = AnzMB
                End If
            Else
                If AnzMB = 0 Then
                    Grid1.Cells(x, 44).Value = ""
                Else
                    Grid1.Cells(x, 44).Value = AnzMB & " / " & AnzWtmwxMaxTW & ">" & PGrenzWMaxTW & ""
                End If
            End If
            'statistische Auswertung Woche ende
        ElseIf BtnFlag = "Jahr" Then
            If Wertsumme = 0 Or Musterfarbe <> "1" Then
                ' In the year view the summary follows the last day row: for a 365-day year the
                ' day rows are 4 to 368 and the ten summary cells are rows 369 to 378.
                Grid1.Cells(x, gJahresTage + 4).Value = ""
            Else
                Grid1.Cells(x, gJahresTage + 4).Value = Format(Wertsumme, GenauigkeitsString)
            End If
            If WtMin = 1000000000 Then
                Grid1.Cells(x, gJahresTage + 5).Value = ""
            Else
                Grid1.Cells(x, gJahresTage + 5).Value = Format(WtMin, GenauigkeitsString)
            End If
            If WtMittel = 0 Then
                Grid1.Cells(x, gJahresTage + 6).Value = ""
            Else
                Grid1.Cells(x, gJahresTage + 6).Value = Format(WtMittel, GenauigkeitsString)
            End If
            If WtMax = -1000000000 Then
                Grid1.Cells(x, gJahresTage + 7).Value = ""
            Else
                Grid1.Cells(x, gJahresTage + 7).Value = Format(WtMax, GenauigkeitsString)
            End If
            If AnzWtmwxMax = 0 Then
                If Anz = 0 Then
                    Grid1.Cells(x, gJahresTage + 8).Value = ""
                Else
                    Grid1.Cells(x, gJahresTage + 8).Value = Anz
                End If
            Else
                If Anz = 0 Then
                    Grid1.Cells(x, gJahresTage + 8).Value = ""
                Else
                    Grid1.Cells(x, gJahresTage + 8).Value = Anz & " / " & AnzWtmwxMax & ">" & PGrenzWMax & ""
                End If
            End If


            'statistische Auswertung über ganzen Monat ende
            'statistische Auswertung Woche anfang
            If WertsummeMB = 0 Or Musterfarbe <> "1" Then
                Grid1.Cells(x, gJahresTage + 9).Value = ""
            Else
                Grid1.Cells(x, gJahresTage + 9).Value = Format(WertsummeMB, GenauigkeitsString)
            End If
            If WtMinMB = 1000000000 Then
                Grid1.Cells(x, gJahresTage + 10).Value = ""
            Else
                Grid1.Cells(x, gJahresTage + 10).Value = Format(WtMinMB, GenauigkeitsString)
            End If
            If WtMittelMB = 0 Then
                Grid1.Cells(x, gJahresTage + 11).Value = ""
            Else
                Grid1.Cells(x, gJahresTage + 11).Value = Format(WtMittelMB, GenauigkeitsString)
            End If
            If WtMaxMB = -1000000000 Then
                Grid1.Cells(x, gJahresTage + 12).Value = ""
            Else
                Grid1.Cells(x, gJahresTage + 12).Value = Format(WtMaxMB, GenauigkeitsString)
            End If
            If AnzWtmwxMaxTW = 0 Then
                If AnzMB = 0 Then
                    Grid1.Cells(x, gJahresTage + 13).Value = ""
                Else
                    Grid1.Cells(x, gJahresTage + 13).Value = AnzMB
                End If
            Else
                If AnzMB = 0 Then
                    Grid1.Cells(x, gJahresTage + 13).Value = ""
                Else
                    Grid1.Cells(x, gJahresTage + 13).Value = AnzMB & " / " & AnzWtmwxMaxTW & ">" & PGrenzWMaxTW & ""
                End If
            End If
            'statistische Auswertung Woche ende
        End If

        ' The data recordsets are already closed inside their own blocks; only the template and
        ' tblBt recordsets remain open up to this point.
        rsFDAdo.Close()
        rsFDAdo = Nothing
        rsBtAdo.Close()
        rsBtAdo = Nothing
	End Sub
	
End Class
