' Checks whether any maintenance interval or any planner entry is due for the plant selected in
' cbMainAnlage, and marks the help buttons and the INI file when one is. The database path is
' found by plant name, and the connection is held in the shared CnPW. Each maintenance-list DB
' number is matched to its tblBt row, which has up to three interval slots. Each slot is tested
' against elapsed days and against measured values since its start date. Afterwards, tblArbeit
' entries with SchichtID '0' are scanned for a date of today or earlier. The WakaInfo and
' PlanerInfo flags are cleared at the start and written back to the INI at the end.
Imports ADODB
Imports ObreRix.modAllgemein
Imports ObreRix.basINI
Imports ObreRix.modSQL
Imports ObreRix.basDiverse
Imports ObreRix.KHPE50
Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

    ' INFO  Wartung und Planer---------------------------------------------

    Sub InfoWakaPlanerCheck()
        Dim WakaListeDBNr As String, AnzReihen As Integer
        Dim zelleInfo As Integer = 0, BT As String
        Dim wblite As Double, WErfassen As String, Sp As String, WblatterMax As Double
        Dim PrüfDatum As String, Kategorien As String, Parameter As String, KatID As String, eTyp As String
        Dim Waka1 As String, DatumID As Long, Waka1Tage As String, Waka1Bh As String
        Dim Waka1StartDatum As String, Waka1Rest As String
        Dim Waka2 As String, Waka2Tage As String, Waka2Bh As String
        Dim Waka2StartDatum As String, Waka2Rest As String
        Dim Waka3 As String, Waka3Tage As String, Waka3Bh As String
        Dim Waka3StartDatum As String, Waka3Rest As String
        Dim WakaInfoBt As String = "", WakaInfoVB As String = "", WakaInfoTB As String = ""
        Dim MaxMeldungenInfo As Boolean
        ' Each slot has its own accumulator and remainder variables (plain, 2 and 3). The
        ' accumulators are summed with +=, so they must be zeroed after each slot is evaluated.
        Dim WErfassenLetzterWert As Double, CntSp As Long, WkindR As Long, WkindW As Double
        Dim WErfassenLetzterWert2 As Double, CntSp2 As Long, WkindR2 As Long, WkindW2 As Double
        Dim WErfassenLetzterWert3 As Double, CntSp3 As Long, WkindR3 As Long, WkindW3 As Double

        ' Datum ist OAdate ohne Uhrzeit letzter Simulationstag

        INI.iniW("My.Settings", "BoolWakaInfo", False, INIDatei)
        ' Both INI flags are cleared before any checks run, so an early Exit Sub (for example, no
        ' database path) leaves them False.
        INI.iniW("My.Settings", "BoolPlanerInfo", False, INIDatei)

        ' These form-level flags are read again at the end of the method to choose the icon and
        ' the INI values. Only a due interval or a due entry sets them to True.
        WakaInfo = False
        PlanerInfo = False

        ' Any exception here, such as an array shorter than 21 entries, is swallowed. In that case
        ' PfadZurDB keeps whatever value it had before this method ran.
        Try
            ' DB Datei 
            zelleInfo = 0
            ' Walks indices 0 to 20 and stops at the first plant name that equals the combo box
            ' text.
            Do
                NameAnlage = ArrNameAnlage(zelleInfo)
                If NameAnlage <> "" Then
                    If NameAnlage = Me.cbMainAnlage.Text Then
                        PfadZurDB = ArrDBPfad(zelleInfo)
                        Exit Do
                    End If
                End If
                zelleInfo += 1
            Loop Until zelleInfo > 20     'auf maximal 20 Anlagen ausgelegt
        Catch ex As Exception
        End Try

        'Betriebstagebuch.mdb aufmachen:
        Dim DBOeffnung As String

        ' With no path found, nothing below runs, so both flags stay False.
        If PfadZurDB = "" Then
            Exit Sub
        End If

        ' DB Oeffnen und Connection zur DB herstellen-----------------------------------
        CnPW = New ADODB.ConnectionClass

        ' If the Jet database cannot be opened, the main form and the report form are closed and
        ' the whole application exits. This is not just a return from this method.
        Try  'Kennwort füe DB wird abgefragt
            With CnPW
                .Provider = "Microsoft.Jet.OLEDB.4.0"
                .CursorLocation = ADODB.CursorLocationEnum.adUseClient
                .Properties("Data Source").Value = PfadZurDB
                .Open()
            End With
        Catch ex As Exception
            Me.Close()
            frmBericht.Close()
            System.Windows.Forms.Application.Exit()
            System.Windows.Forms.Application.ExitThread()
            Exit Sub
        End Try

        ' Rechtsklick Hilfe Menü: -------------------------------------------
        ' Übersicht Wartung setzen

        INI.iniR("My.Settings", "ckWakaInfo", True, sb, sb.Capacity, INIDatei)
        ' The INI text read into sb is converted for the Boolean comparison that follows. The
        ' maintenance check only runs when ckWakaInfo is set.
        MyBool = sb.ToString       'Boolean Variable aus REG bzw INI auslesen
        If MyBool = True Then
            MaxMeldungenInfo = False
            WErfassen = "" : PrüfDatum = "" : BT = "" : Kategorien = ""

            ' Concatenating '' with the field turns Null into an empty string, so only rows with a
            ' non-empty WakaListeDBNr are returned, in ID order.
            rsInfoAdo = dbOpenRs(CnPW, "SELECT WakaListeDBNr FROM tblWartungSetup where '' & [WakaListeDBNr] > '' order by ID", ADODB.CursorTypeEnum.adOpenDynamic, ADODB.LockTypeEnum.adLockOptimistic, ADODB.CursorLocationEnum.adUseClient)
            If rsInfoAdo.EOF = True Then
                rsInfoAdo.Close()
                rsInfoAdo = Nothing
                WakaInfo = False
            Else

                AnzReihen = rsInfoAdo.RecordCount

                ' All tblBt rows are loaded once. Each maintenance-list entry is then located in
                ' this recordset with Find, instead of running one query per entry.
                rsBtAdo = dbOpenRs(CnPW, "SELECT * FROM tblBt ORDER BY ParKatSort ASC ", ADODB.CursorTypeEnum.adOpenDynamic, ADODB.LockTypeEnum.adLockOptimistic, ADODB.CursorLocationEnum.adUseClient)
                rsBtAdo.MoveFirst()

                zelleInfo = 1

                Dim WErster As Double = 0, WDiff As Double = 0, WLetzterTagWert As String = ""

                rsInfoAdo.MoveFirst()
                Do Until rsInfoAdo.EOF = True
                    WakaListeDBNr = rsInfoAdo.Fields("WakaListeDBNr").Value & ""
                    If WakaListeDBNr <> "" Then 'belegt
                        rsBtAdo.MoveFirst()
                        ' Find searches forward from the current row, which is why MoveFirst runs
                        ' before it. If there is no match, EOF becomes true and the entry is
                        ' skipped.
                        rsBtAdo.Find("DBNr = '" & WakaListeDBNr & "' ")
                        If rsBtAdo.EOF = False Then
                            Kategorien = rsBtAdo.Fields("Kategorien").Value & ""
                            Parameter = rsBtAdo.Fields("Parameter").Value & ""
                            KatID = rsBtAdo.Fields("KatID").Value & ""
                            eTyp = rsBtAdo.Fields("eTyp").Value & ""
                            ' An empty eTyp is treated as type "0", so its values are summed
                            ' instead of spanned.
                            If eTyp = "" Then eTyp = "0" 'sonst bei ? Exception
                            'Datumsüberprüfung wegen Simulatiosenden im Vergangenen
                            Dim date1 = Now().Date ' Nur das Datum ausgewertet,Reduzierung wenn Uhrzeit 0 
                            ' DatumID is today's OA date with no time part. For example, today at
                            ' 15:00 gives a whole number, so rows dated today still pass the "<=
                            ' DatumID" bound in the queries below.
                            DatumID = date1.ToOADate 'ohne Uhrzeit da sonst immer > wenn Uhrzeit programmierung

                            ' All three slots are read the same way. Blanking a slot's start date
                            ' when it has neither a day count nor a Bh limit makes the slot's If
                            ' below skip it entirely.
                            Waka1 = rsBtAdo.Fields("Waka1").Value & ""
                            Waka1Tage = rsBtAdo.Fields("Waka1Tage").Value & ""
                            Waka1Bh = rsBtAdo.Fields("Waka1Bh").Value & ""
                            Waka1StartDatum = rsBtAdo.Fields("Waka1StartDatum").Value & ""
                            ' Wenn keine Tage oder Bh angegeben sind, kein startDatum abfragen:
                            If Waka1Tage = "" And Waka1Bh = "" Then Waka1StartDatum = ""

                            Waka2 = rsBtAdo.Fields("Waka2").Value & ""
                            Waka2Tage = rsBtAdo.Fields("Waka2Tage").Value & ""
                            Waka2Bh = rsBtAdo.Fields("Waka2Bh").Value & ""
                            Waka2StartDatum = rsBtAdo.Fields("Waka2StartDatum").Value & ""
                            If Waka2Tage = "" And Waka2Bh = "" Then Waka2StartDatum = ""

                            Waka3 = rsBtAdo.Fields("Waka3").Value & ""
                            Waka3Tage = rsBtAdo.Fields("Waka3Tage").Value & ""
                            Waka3Bh = rsBtAdo.Fields("Waka3Bh").Value & ""
                            Waka3StartDatum = rsBtAdo.Fields("Waka3StartDatum").Value & ""
                            If Waka3Tage = "" And Waka3Bh = "" Then Waka3StartDatum = ""


                            ' Slot 1 is evaluated only when it has a start date.
                            If Waka1StartDatum <> "" Then   'wenn definiert

                                ' Without a KatID there is no measurement table to read. In that
                                ' case the accumulator stays at its current value, which is 0
                                ' after the reset further down.
                                If KatID <> "" Then 'wenn Meßst
                                    'hole max WErte, Timediff und Kumuwerte
                                    WErster = 0 : WDiff = 0
                                    ' The table name comes from KatID, and the rows are limited
                                    ' from the slot's start date up to today, in ascending date
                                    ' order.
                                    rsDatenAdo = dbOpenRs(CnPW, "SELECT * FROM " & KatID & " WHERE Datumwert >= '" & Waka1StartDatum & "' and Datumwert <= '" & DatumID & "' ORDER BY Datumwert", ADODB.CursorTypeEnum.adOpenDynamic, ADODB.LockTypeEnum.adLockOptimistic, ADODB.CursorLocationEnum.adUseClient)
                                    If rsDatenAdo.EOF = False Then
                                        rsDatenAdo.MoveFirst()
                                    End If
                                    Do While rsDatenAdo.EOF = False
                                        ' The measurement column is named after the
                                        ' maintenance-list DB number itself.
                                        Sp = rsDatenAdo.Fields(WakaListeDBNr).Value() & ""
                                        If Sprache = "e" Then
                                            ' For Sprache "e", commas become dots before IsNumeric
                                            ' and CDbl. Rows that are still not numeric are
                                            ' ignored.
                                            Sp = Replace(Sp, ",", ".") 'bei Timestring
                                        End If
                                        If IsNumeric(Sp) Then
                                            If eTyp = "0" Then ' temp
                                                ' Type "0" sums every value in the range. For
                                                ' example, 2.5, 3 and 4 give 9.5.
                                                WErfassenLetzterWert += CDbl(Sp)
                                            ElseIf eTyp = "1" Then 'kwh
                                                ' Type "1" takes the first non-zero value as the
                                                ' start and the largest value as the peak. For
                                                ' example, 100, 130, 120 give WErster 100 and WDiff
                                                ' 130. A leading 0 is passed over as a start,
                                                ' because WErster = 0 means no start has been set
                                                ' yet.
                                                If WErster = 0 Then WErster = CDbl(Sp) : WDiff = WErster
                                                If CDbl(Sp) > WDiff Then WDiff = CDbl(Sp)
                                            End If
                                        End If
                                        rsDatenAdo.MoveNext()
                                    Loop
                                    ' For type "1" the measured amount is the peak minus the
                                    ' start, which is 30 in the example above.
                                    If eTyp = "1" Then WErfassenLetzterWert = WDiff - WErster
                                    rsDatenAdo.Close()
                                    rsDatenAdo = Nothing
                                End If
                                ' weitere Abfragen Wakaaktion
                                If DatumID >= CDbl(Waka1StartDatum) Then

                                    ' Days elapsed since the slot started. For example, start
                                    ' 44990 and DatumID 45000 give 10.
                                    CntSp = DatumID - CDbl(Waka1StartDatum)
                                    'wenn nur Tage:dann Durchlauf
                                    If Waka1Tage <> "" And Waka1Bh = "" Then
                                        ' Days only: the remainder is the allowed days minus
                                        ' elapsed days. With 7 allowed and 10 elapsed the result
                                        ' is -3, so the slot is due. Exit Do leaves the whole
                                        ' entry loop, because one due interval is enough to raise
                                        ' the flag.
                                        WkindR = CDbl(Waka1Tage) - CntSp
                                        If WkindR < 0 Then
                                            WakaInfo = True
                                            Exit Do
                                        End If
                                        'wenn nur Bh der letzte Eintrag EH
                                    ElseIf Waka1Tage = "" And Waka1Bh <> "" Then
                                        'wenn nur Bh: die letzte Span Dif von MaxBetriebsstunden
                                        If IsNumeric(Waka1Bh) Then
                                            ' Bh only: the remainder is the limit minus the
                                            ' measured amount. For example, 500 - 520 = -20, which
                                            ' is due.
                                            WkindW = CDbl(Waka1Bh) - WErfassenLetzterWert
                                        End If
                                        If WkindW < 0 Then
                                            WakaInfo = True
                                            Exit Do
                                        End If
                                    ElseIf Waka1Tage <> "" And Waka1Bh <> "" Then
                                        ' With both limits set, the slot is due as soon as either
                                        ' remainder is negative.
                                        WkindR = CDbl(Waka1Tage) - CntSp
                                        If IsNumeric(Waka1Bh) Then
                                            WkindW = CDbl(Waka1Bh) - WErfassenLetzterWert
                                        End If

                                        If WkindR < 0 Or WkindW < 0 Then
                                            WakaInfo = True
                                            Exit Do
                                        End If
                                    End If

                                End If

                            End If
                            ' Zeroes slot 1's running sum so it does not carry into the next row's
                            ' slot 1.
                            WErfassenLetzterWert = 0
                            ' Slot 2 repeats the slot 1 logic with its own start date, limits and
                            ' variables.
                            If Waka2StartDatum <> "" Then   'wenn definiert

                                If KatID <> "" Then 'wenn Meßst
                                    'hole max WErte, Timediff und Kumuwerte
                                    WErster = 0 : WDiff = 0
                                    ' This query has the same shape as slot 1's, bounded by
                                    ' Waka2StartDatum instead.
                                    rsDatenAdo = dbOpenRs(CnPW, "SELECT * FROM " & KatID & " WHERE Datumwert >= '" & Waka2StartDatum & "' and Datumwert <= '" & DatumID & "'  ORDER BY Datumwert", ADODB.CursorTypeEnum.adOpenDynamic, ADODB.LockTypeEnum.adLockOptimistic, ADODB.CursorLocationEnum.adUseClient)

                                    If rsDatenAdo.EOF = False Then
                                        rsDatenAdo.MoveFirst()
                                    End If
                                    Do While rsDatenAdo.EOF = False
                                        Sp = rsDatenAdo.Fields(WakaListeDBNr).Value() & ""
                                        If Sprache = "e" Then
                                            Sp = Replace(Sp, ",", ".") 'bei Timestring
                                        End If

                                        If IsNumeric(Sp) Then
                                            If eTyp = "0" Then ' temp
                                                ' As in slot 1, type "0" sums the values while type
                                                ' "1" tracks the first and peak values.
                                                WErfassenLetzterWert2 += CDbl(Sp)
                                            ElseIf eTyp = "1" Then 'kwh
                                                If WErster = 0 Then WErster = CDbl(Sp) : WDiff = WErster
                                                If CDbl(Sp) > WDiff Then WDiff = CDbl(Sp)
                                            End If
                                        End If
                                        rsDatenAdo.MoveNext()
                                    Loop
                                    If eTyp = "1" Then WErfassenLetzterWert2 = WDiff - WErster
                                    rsDatenAdo.Close()
                                    rsDatenAdo = Nothing
                                End If
                                ' weitere Abfragen Wakaaktion
                                If DatumID >= CDbl(Waka2StartDatum) Then
                                    ' Days elapsed since slot 2's start, used for the day-count
                                    ' test below.
                                    CntSp2 = DatumID - CDbl(Waka2StartDatum)
                                    If Waka2Tage <> "" And Waka2Bh = "" Then
                                        WkindR2 = CDbl(Waka2Tage) - CntSp2
                                        If WkindR2 < 0 Then
                                            WakaInfo = True
                                            Exit Do
                                        End If
                                        'wenn nur Bh:dann die letzte Span-Wert ungefährer Voralarm in Tagen
                                    ElseIf Waka2Tage = "" And Waka2Bh <> "" Then
                                        If IsNumeric(Waka2Bh) Then
                                            WkindW2 = CDbl(Waka2Bh) - WErfassenLetzterWert2
                                        End If

                                        If WkindW2 < 0 Then
                                            WakaInfo = True
                                            Exit Do
                                        End If
                                    ElseIf Waka2Tage <> "" And Waka2Bh <> "" Then
                                        ' As in slot 1, with both limits set, either remainder
                                        ' going negative marks the slot as due.
                                        WkindR2 = CDbl(Waka2Tage) - CntSp2
                                        If IsNumeric(Waka2Bh) Then
                                            WkindW2 = CDbl(Waka2Bh) - WErfassenLetzterWert2
                                        End If

                                        If WkindR2 < 0 Or WkindW2 < 0 Then
                                            WakaInfo = True
                                            Exit Do
                                        End If

                                    End If

                                End If

                            End If

                            ' Slot 2's Bh remainder and running sum are zeroed before slot 3 and
                            ' before the next row.
                            WkindW2 = 0
                            WErfassenLetzterWert2 = 0

                            ' Slot 3 again follows the same pattern with its own variables.
                            If Waka3StartDatum <> "" Then   'wenn definiert

                                If KatID <> "" Then 'wenn Meßst
                                    'hole max WErte, Timediff und Kumuwerte
                                    WErster = 0 : WDiff = 0
                                    ' The range is from Waka3StartDatum up to today, in date
                                    ' order.
                                    rsDatenAdo = dbOpenRs(CnPW, "SELECT * FROM " & KatID & " WHERE Datumwert >= '" & Waka3StartDatum & "' and Datumwert <= '" & DatumID & "'  ORDER BY Datumwert", ADODB.CursorTypeEnum.adOpenDynamic, ADODB.LockTypeEnum.adLockOptimistic, ADODB.CursorLocationEnum.adUseClient)
                                    If rsDatenAdo.EOF = False Then
                                        rsDatenAdo.MoveFirst()
                                    End If
                                    Do While rsDatenAdo.EOF = False
                                        Sp = rsDatenAdo.Fields(WakaListeDBNr).Value() & ""
                                        If Sprache = "e" Then
                                            Sp = Replace(Sp, ",", ".") 'bei Timestring
                                        End If
                                        If IsNumeric(Sp) Then
                                            If eTyp = "0" Then ' temp
                                                WErfassenLetzterWert3 += CDbl(Sp)
                                            ElseIf eTyp = "1" Then 'kwh
                                                If WErster = 0 Then WErster = CDbl(Sp) : WDiff = WErster
                                                If CDbl(Sp) > WDiff Then WDiff = CDbl(Sp)
                                            End If
                                        End If
                                        rsDatenAdo.MoveNext()
                                    Loop
                                    ' For type "1" the measured amount is the peak minus the first
                                    ' value within slot 3's range.
                                    If eTyp = "1" Then WErfassenLetzterWert3 = WDiff - WErster
                                    rsDatenAdo.Close()
                                    rsDatenAdo = Nothing
                                End If
                                ' weitere Abfragen Wakaaktion
                                If DatumID >= CDbl(Waka3StartDatum) Then
                                    ' Days elapsed since slot 3's start.
                                    CntSp3 = DatumID - CDbl(Waka3StartDatum)
                                    If Waka3Tage <> "" And Waka3Bh = "" Then
                                        WkindR3 = CDbl(Waka3Tage) - CntSp3
                                        If WkindR3 < 0 Then
                                            WakaInfo = True
                                            Exit Do
                                        End If
                                    ElseIf Waka3Tage = "" And Waka3Bh <> "" Then
                                        If IsNumeric(Waka3Bh) Then
                                            WkindW3 = CDbl(Waka3Bh) - WErfassenLetzterWert3
                                        End If
                                        If WkindW3 < 0 Then
                                            WakaInfo = True
                                            Exit Do
                                        End If
                                    ElseIf Waka3Tage <> "" And Waka3Bh <> "" Then
                                        WkindR3 = CDbl(Waka3Tage) - CntSp3
                                        If IsNumeric(Waka3Bh) Then
                                            WkindW3 = CDbl(Waka3Bh) - WErfassenLetzterWert3
                                        End If
                                        ' Slot 3 is due when either the day remainder or the Bh
                                        ' remainder has gone below zero.
                                        If WkindR3 < 0 Or WkindW3 < 0 Then
                                            WakaInfo = True
                                            Exit Do
                                        End If

                                    End If

                                End If

                            End If
                            ' Zeroes slot 3's running sum before the next maintenance-list row.
                            WErfassenLetzterWert3 = 0

                        End If

                    End If

                    ' This is reached only when none of the three slots of the current entry was
                    ' due.
                    rsInfoAdo.MoveNext()
                Loop

            End If

            'exit do:
            Try

                ' Reached both after a normal end and after an Exit Do. When the setup query was
                ' empty, rsInfoAdo is already Nothing, so Close throws and the Catch absorbs it.
                rsInfoAdo.Close()
                rsInfoAdo = Nothing
                rsBtAdo.Close()
                rsBtAdo = Nothing
            Catch ex As Exception

            End Try

        End If

        'Wartung übernehmen

        ' Überprüfung Planer Start--------------
        '  Info Warungsinfo und Planer Ereignisse ---------------------------------
        INI.iniR("My.Settings", "ckPlanerInfo", True, sb, sb.Capacity, INIDatei)
        ' The planner check runs only when ckPlanerInfo is set.
        MyBool = sb.ToString       'Boolean Variable aus REG bzw INI auslesen

        If MyBool = True Then
            ' Only entries with SchichtID '0' are examined, from the earliest DatumID onward.
            rsPlaner = dbOpenRs(CnPW, "SELECT * FROM tblArbeit WHERE SchichtID = '0' ORDER by DatumID asc", ADODB.CursorTypeEnum.adOpenDynamic, ADODB.LockTypeEnum.adLockOptimistic, ADODB.CursorLocationEnum.adUseClient)

            If rsPlaner.EOF = False Then rsPlaner.MoveFirst()
            While rsPlaner.EOF = False
                Dim strPDatum As String
                strPDatum = rsPlaner.Fields("DatumID").Value & ""
                ' A DatumID that is not numeric is ignored, and the loop moves on to the next row.
                If IsNumeric(strPDatum) = False Then
                Else

                    Dim PDatum As Date = System.DateTime.FromOADate(CDbl(strPDatum))

                    Dim pdiff As Double
                    ' Counts whole days from today to the entry's date. An entry dated yesterday
                    ' gives -1, and one dated today gives 0.
                    pdiff = DateDiff(DateInterval.Day, Now.Date, PDatum.Date)
                    If pdiff <= 0 Then
                        ' The recordset is closed here before leaving the loop. The later Close on
                        ' Nothing then throws and is swallowed by the Try below.
                        rsPlaner.Close()
                        rsPlaner = Nothing
                        PlanerInfo = True
                        Exit While '----------------------------------------------------
                    End If
                End If
                rsPlaner.MoveNext()
            End While
            Try
                rsPlaner.Close()
                rsPlaner = Nothing
            Catch ex As Exception

            End Try
        End If

        ' Info Warungsinfo und Planer Ereignisse setzen-----------------------------

        If WakaInfo = True Then
            ' A due maintenance interval swaps both help buttons to the PBinfoVoll image and
            ' stores True for other code that reads the INI.
            Me.ToolStripButton7.Image = Me.PBinfoVoll.Image
            Me.btMenu_Hilfe.Image = Me.PBinfoVoll.Image
            INI.iniW("My.Settings", "BoolWakaInfo", True, INIDatei)

        Else
            INI.iniW("My.Settings", "BoolWakaInfo", False, INIDatei)

        End If
        ' A due planner entry sets the same icons, so either flag alone is enough to mark the
        ' buttons.
        If PlanerInfo = True Then
            Me.ToolStripButton7.Image = Me.PBinfoVoll.Image
            Me.btMenu_Hilfe.Image = Me.PBinfoVoll.Image
            INI.iniW("My.Settings", "BoolPlanerInfo", True, INIDatei)

        Else
            INI.iniW("My.Settings", "BoolPlanerInfo", False, INIDatei)
        End If
        If WakaInfo = False And PlanerInfo = False Then
            INI.iniW("My.Settings", "BoolWakaInfo", False, INIDatei)
            INI.iniW("My.Settings", "BoolPlanerInfo", False, INIDatei)
        End If
        ' Überprüfung Planer ENDE--------------

        'DBs schließen 

        Try

            ' The connection opened above is closed last, after both checks have finished with it.
            CnPW.Close()
            CnPW = Nothing
        Catch ex As Exception

        End Try

    End Sub

End Class
