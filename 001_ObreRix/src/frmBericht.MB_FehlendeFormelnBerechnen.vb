' Fills empty formula-derived daily values for the month chosen on the form, writing results into
' the data tables via ADO. Month and year come from the toolbar and udMonat; a shared flag picks
' whether days start at the first or only today runs. Two passes pick the targets: tblBt
' parameters with a formula whose DBNr appears among tblFD's FDDBNr values for reports 'M' or 'T'.
' Per parameter and day, a missing or filled target cell is skipped; otherwise the eFormel formula
' is computed from other parameters' values and written back. Cn, Sprache, the flag and all
' recordset variables live outside this method.
Imports ADODB
Imports ADOX
Imports JRO
Partial Public Class frmBericht
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Takes no arguments and returns nothing; its effects are writes into the data tables through
    ''' the shared connection Cn, the progress bar on the form, and clearing
    ''' AlleFormelfelderNeuBerechnenFlag. It expects Cn to be open and the helpers dbOpenRs and
    ''' dbOpenRsTBL to return usable recordsets, because no error handler surrounds the database
    ''' work; only the own-formula evaluation has a Try block.
    ''' </summary>
    Public Sub MB_FehlendeFormelnBerechnen()

        ' Formelberechnung aufgrund geänderter Formelparameter
        ' über alle Formeltabellen

        Dim FromDateD As Date
        Dim ToDateD As Date
        Dim FromDate As Integer
        Dim ToDate As Integer
        ' i and j are loop counters. lbCount is reused: first as the fill index of TabellenDB,
        ' then as the fill index and final count of BtParaDateiName. iBtGes only holds string
        ' lengths in the 24h branch.
        Dim i, j, lbCount, iBtGes As Integer
        Dim Ergebnis, Differenz As Double

        Dim WertString As String
        ' Holds the distinct target column numbers from tblFD. Indexes run 0 to 1000, so at most
        ' 1001 entries fit; one more raises an index error. Unused slots stay Nothing and are
        ' still scanned by the search in the second pass.
        Dim TabellenDB() As String = New String(1000) {}
        ' Holds the names of the parameters to compute, in ParKatSort order; 401 slots (0 to 400).
        ' After the second pass lbCount is the number of filled slots, and only those drive the
        ' main loop and the progress bar.
        Dim BtParaDateiName() As String = New String(400) {}
        Dim ipO As Integer
        Dim s, ByDate1String, DatumWertString As String

        Dim AktuTag As Integer
        Dim FeldDBNr, BtDBNr, FeldKatID, InsertWert, FormelParameter As String
        Dim DBNr, FormelTypID, sDAO, sFormelFaktor, sFormel, sFormelToParameter, sFormelToParameter2, sFormelToParameter3 As String
        Dim sFormelToParameter4, sFormelToParameter5, sFormelToParameter6, sParameterZuweisung, sBBVolumen As String
        Dim FeldDBNr1, FeldDBNr2, FeldDBNr3, FeldDBNr4, FeldDBNr5, FeldDBNr6 As String
        Dim Feld1W, Feld2W, Feld3W, Feld4W, Feld5W, Feld6W As String
        Dim FeldKatID1, FeldKatID2, FeldKatID3, FeldKatID4, FeldKatID5, FeldKatID6 As String
        Dim sEigeneFormel As String
        Dim SpalteBtDatum As String
        Dim sBDATUM As String = ""
        ' d is the day of month inside the day loop, and AktuDatum is its first day; both default
        ' to 1 and AktuDatum is adjusted by the range decision below.
        Dim d As Integer = 1
        Dim AktuDatum As Integer = 1
        ' FormelWert is the value already stored in the target cell for the current day, and
        ' sWertNeu the computed result; an empty sWertNeu means nothing is written for that day.
        Dim FormelWert As String = ""
        Dim sWertNeu As String = ""
        Dim sEigeneFormelVar As String = ""

        ' Eigene Formel
        Dim iAnzahl, iVar As Integer
        Dim dFormelWert, dVarWert As Double
        Dim sFormelText, sFormelNeu As String
        ' aVariablen, Buchstaben and sc serve only the own-formula branch: the split variable
        ' list, the placeholder letters and the script engine that evaluates the substituted
        ' expression.
        Dim aVariablen As Array
        Dim Buchstaben() As String
        Dim sc As MSScriptControl.ScriptControl

        i = 0
        ' The month is the index of the first selected item among toolbar items 0 to 11, plus one;
        ' a selected item 2 gives March (3). When none is selected, AktuMonat keeps whatever value
        ' it already had, and only a value of 0 falls back to the current month.
        For i = 0 To 11 Step 1
            Select Case ToolStrip1.Items(i).Selected
                Case True
                    AktuMonat = i + 1
                    Exit For

            End Select
        Next
        ' The year is read from the numeric control udMonat and converted with CInt. Together with
        ' AktuMonat it fixes the month that all later date strings are built from.
        AktuJahr = CInt(udMonat.Value)
        If AktuMonat = 0 Then AktuMonat = Now.Month

        ' ToDateD holds the first day of the selected month. The string is built as
        ' day.month.year, e.g. "01.3.2024", so the CDate parse depends on the current culture
        ' reading dots in that order.
        ToDateD = CDate("01." & AktuMonat & "." & AktuJahr)   ' Aktueller Tag
        ' Day 0 of the following month is the last day of the selected one: with AktuMonat 2 and
        ' year 2024, DateSerial(2024, 3, 0) gives 29 Feb 2024; for December, month 13 rolls into
        ' the next year and day 0 gives 31 Dec.
        FromDateD = DateSerial(AktuJahr, AktuMonat + 1, 0)
        ' AktuTag starts as the day count returned by DaysInMonth for the first day and is the
        ' upper end of the day loop unless the current-month cases below lower it to today.
        AktuTag = DaysInMonth(ToDateD)

        ' OLE automation serials count days from 30 Dec 1899, so 1 Jan 2024 becomes 45292;
        ' FromDate gets the serial of the first day and ToDate that of the last day of the month.
        FromDate = CInt(ToDateD.ToOADate) 'Erster Tag aktueller Monat Serial-Date
        ToDate = CInt(FromDateD.ToOADate) 'letzter Tag aktueller Monat Serial-Date

        ' Range rules: with the flag set, the current month runs from day 1 to today and any other
        ' month from day 1 to its last day; with the flag clear, only today runs for the current
        ' month and any other month returns at once. Month and year must both match the clock, so
        ' the same month of last year counts as another month.
        If AlleFormelfelderNeuBerechnenFlag = True Then
            AlleFormelfelderNeuBerechnenFlag = False
            ' alle Tage neu berechnen unabhänig ob vorhanden
            If AktuMonat = Now.Month And AktuJahr = Year(Now) Then
                AktuTag = Now.Day        ' bis heute
                AktuDatum = 1            ' Aber mit erstem Tag beginnen

            Else
                AktuDatum = 1
            End If
        Else
            ' nur wenn heute
            AlleFormelfelderNeuBerechnenFlag = False

            If AktuMonat = Now.Month And AktuJahr = Now.Year Then
                AktuTag = Now.Day
                AktuDatum = AktuTag            ' Aber mit heute beginnen
            Else
                ' Leaving here writes nothing; the flag has already been cleared above, so
                ' repeated calls for a past month without setting the flag again are no-ops.
                Exit Sub
            End If

        End If

        ' From this point the flag is false on every path, so a full-range run happens only once
        ' per setting of the flag by other code.
        AlleFormelfelderNeuBerechnenFlag = False

        ' Formeltabellen zusammentragen

        rsBtAdo3 = dbOpenRs(Cn, "SELECT DISTINCT FDDBNr FROM tblFD WHERE FDBericht = 'M' or FDBericht = 'T'", CursorTypeEnum.adOpenDynamic, LockTypeEnum.adLockOptimistic, CursorLocationEnum.adUseClient)   'rstblFd
        ' The explicit MoveFirst runs only when the recordset has rows; on an empty result EOF is
        ' already true and the loop below does not run.
        If rsBtAdo3.EOF = False Then rsBtAdo3.MoveFirst()
        lbCount = rsBtAdo3.RecordCount
        ' The count is rebuilt by the loop, so only non-empty FDDBNr values take a slot and
        ' lbCount ends as the number of stored entries.
        lbCount = 0
        Do Until rsBtAdo3.EOF
            ' Appending "" turns a Null field into an empty string, so Null and empty FDDBNr
            ' values are both skipped rather than stored.
            If rsBtAdo3.Fields("FDDBNr").Value & "" <> "" Then
                FeldDBNr = rsBtAdo3.Fields("FDDBNr").Value & ""
                TabellenDB(lbCount) = FeldDBNr
                lbCount = lbCount + 1
            End If
            rsBtAdo3.MoveNext()
        Loop

        ' lbCount and FeldDBNr are reset because the second pass reuses them as its own counter
        ' and scratch value, and rsBtAdo3 is closed before the variable receives the next
        ' recordset.
        lbCount = 0
        FeldDBNr = ""
        rsBtAdo3.Close()
        rsBtAdo3 = Nothing

        '  Formelparameter aus Tabelle tblBT bestimmen

        rsBtAdo3 = dbOpenRs(Cn, "SELECT * FROM tblBt ORDER BY ParKatSort ASC ", CursorTypeEnum.adOpenDynamic, LockTypeEnum.adLockOptimistic, CursorLocationEnum.adUseClient)  ' tblBt
        If rsBtAdo3.EOF = False Then rsBtAdo3.MoveFirst()
        lbCount = 0

        Do Until rsBtAdo3.EOF
            BtDBNr = rsBtAdo3.Fields("DBNr").Value & ""
            ' Only rows with a non-empty eFormel are kept, and Exit For stops at the first
            ' matching slot so each tblBt row adds at most one name. An unused Nothing slot
            ' compares equal to "" in VB, so a formula row with an empty DBNr also matches; such a
            ' row is later skipped day by day by the IsNumeric test.
            If rsBtAdo3.Fields("eFormel").Value & "" <> "" Then
                For j = 0 To TabellenDB.Count - 1
                    If TabellenDB(j) = BtDBNr Then
                        FeldDBNr = rsBtAdo3.Fields("Parameter").Value & ""
                        BtParaDateiName(lbCount) = FeldDBNr
                        lbCount = lbCount + 1
                        Exit For
                    End If
                Next
            End If
            rsBtAdo3.MoveNext()
        Loop
        rsBtAdo3.Close()
        rsBtAdo3 = Nothing


        ToolStripProgressBar1.Visible = True

        ' The bar's maximum is the number of collected parameters; its value is set to the loop
        ' index before each parameter, so it reaches lbCount - 1 at the last one.
        ToolStripProgressBar1.Maximum = lbCount
        ToolStripProgressBar1.Value = 0

        For ipO = 0 To lbCount - 1
            sWertNeu = ""
            FormelWert = ""
            ' The source column numbers and category ids are cleared per parameter, so a branch
            ' that looks up fewer sources cannot read another parameter's ids; within one
            ' parameter they keep their values across days.
            DBNr = "" : FeldDBNr1 = "" : FeldDBNr2 = "" : FeldDBNr3 = "" : FeldDBNr4 = "" : FeldDBNr5 = "" : FeldDBNr6 = ""
            FeldKatID1 = "" : FeldKatID2 = "" : FeldKatID3 = "" : FeldKatID4 = "" : FeldKatID5 = "" : FeldKatID6 = ""
            ToolStripProgressBar1.Value = ipO
            ' For each parameter the whole tblBt table is opened again and positioned on its row.
            ' MoveFirst is needed because Find searches forward from the current row. The name
            ' must exist in tblBt: if Find matches nothing the recordset sits at EOF and the field
            ' reads below raise an ADO error that leaves the method.
            FormelParameter = BtParaDateiName(ipO) 'Formelparameter
            ' alle Parameter aus tblBt abrufen

            rsBtAdo = dbOpenRsTBL(Cn, "tblBt", CursorTypeEnum.adOpenDynamic, LockTypeEnum.adLockOptimistic, CursorLocationEnum.adUseClient)  'tblBt
            rsBtAdo.MoveFirst()
            rsBtAdo.Find("Parameter = '" & FormelParameter & "' ")
            DBNr = rsBtAdo.Fields("DBNr").Value & ""
            FeldKatID = rsBtAdo.Fields("KatID").Value & ""
            FormelTypID = rsBtAdo.Fields("eTyp").Value & ""
            ' An empty type becomes "0". Only "1" (carry the last earlier value forward) and "2"
            ' (suppress the daily-difference formulas) change behaviour in this method.
            If FormelTypID = "" Then FormelTypID = "0" ' lt. Formel Gruppe 2=Typ 2 usw
            sFormelFaktor = rsBtAdo.Fields("eFormelFaktor").Value & ""
            ' An empty or zero factor is treated as 1, so results are never multiplied by zero.
            ' Every formula branch except the backward counter, the own formula, the 24h value and
            ' the type-1 carry-forward multiplies its result by this factor.
            If sFormelFaktor = "" Or sFormelFaktor = "0" Then sFormelFaktor = "1"

            sFormel = rsBtAdo.Fields("eFormel").Value & ""
            If sFormel <> "" Then InsertWert = "1"

            ' The six source parameter names are tblBt parameter names, each resolved later to
            ' that parameter's DBNr (column) and KatID (table). BBVolumen is a fixed number stored
            ' on the formula's own row, and the two eEigene fields hold the own-formula text and
            ' its variable list.
            sFormelToParameter = rsBtAdo.Fields("eFormelToParameter").Value & "" ' 1. Parameter
            sFormelToParameter2 = rsBtAdo.Fields("eFormelToParameter2").Value & "" '2. Parameter
            sFormelToParameter3 = rsBtAdo.Fields("eFormelToParameter3").Value & "" '3. Parameter
            sFormelToParameter4 = rsBtAdo.Fields("eFormelToParameter4").Value & "" '4. Parameter
            sFormelToParameter5 = rsBtAdo.Fields("eFormelToParameter5").Value & "" '5. Parameter
            sFormelToParameter6 = rsBtAdo.Fields("eFormelToParameter6").Value & "" '6. Parameter
            sParameterZuweisung = rsBtAdo.Fields("ParameterZuweisung").Value & ""
            sBBVolumen = rsBtAdo.Fields("BBVolumen").Value & ""
            sEigeneFormel = rsBtAdo.Fields("eEigeneFormel").Value & ""  ' Eigene Formel
            sEigeneFormelVar = rsBtAdo.Fields("eEigeneFormelVar").Value & ""

            ' A formula with no source parameter and no variable list gets no day loop at all: the
            ' parameter is only looked up and its recordset closed, so nothing is written for it,
            ' even when eFormel is set.
            If sFormelToParameter = "" And sFormelToParameter2 = "" And sFormelToParameter3 = "" And
                sFormelToParameter4 = "" And sFormelToParameter5 = "" And sFormelToParameter6 = "" And
                sEigeneFormelVar = "" Then
                'Keine Formel nur ParameterKopie
            Else


                ' Formelberechnung aufgrund geänderter Formelparameter
                ' über alle Tage im akutellen Monat

                For d = AktuDatum To AktuTag
                    ' Start of one day of the loop from AktuDatum to AktuTag. The six source
                    ' values are cleared each day so a value read for one day never fills a
                    ' missing source on the next.
                    Feld1W = "" : Feld2W = "" : Feld3W = "" : Feld4W = "" : Feld5W = "" : Feld6W = ""
                    ' The day is turned into its serial as text, e.g. "5.3.2024" gives "45356".
                    ' DatumWert is compared as a string everywhere below; for five-digit serials
                    ' lexical order equals numeric order, so "< '45356'" selects exactly the
                    ' earlier days.
                    SpalteBtDatum = d & "." & AktuMonat & "." & AktuJahr
                    DatumWertString = CStr(CDate(SpalteBtDatum).ToOADate)
                    sDAO = (CInt(DatumWertString) + 31).ToString

                    ' A non-numeric DBNr or KatID, or the parameter name "ParameterKopieren",
                    ' skips the whole day; the target recordset is not opened in that case.
                    If IsNumeric(DBNr) = False Or IsNumeric(FeldKatID) = False Or FormelParameter = "ParameterKopieren" Then
                    Else

                        ' The target cell: KatID is used directly as the table name and DBNr as
                        ' the bracketed column name, filtered to the day's serial. This recordset
                        ' stays open through all formula branches and is the one updated at the
                        ' end of the day.
                        rsDatenAdo2 = dbOpenRs(Cn, "SELECT DatumWert, [" & DBNr & "] FROM " & FeldKatID & " WHERE DatumWert = '" &
                            DatumWertString & "' order by DatumWert", CursorTypeEnum.adOpenDynamic, LockTypeEnum.adLockOptimistic, CursorLocationEnum.adUseClient)

                        ' Only existing rows with an empty target cell are filled. A day without a
                        ' row is skipped and no row is ever created, and a stored value is never
                        ' overwritten, so reruns only fill gaps.
                        If rsDatenAdo2.EOF = False Then
                            FormelWert = rsDatenAdo2.Fields(DBNr).Value & ""
                            If FormelWert <> "" Then Continue For  ' Bei vorhandenem Wert übergehen
                        Else
                            Continue For
                        End If

                        ' s collects the most recent non-empty earlier value found by the backward
                        ' walks below; clearing it per day keeps a previous day's find from
                        ' leaking in.
                        s = ""
                        ' Type 1 carries the last earlier non-empty value of the target column
                        ' forward. FormelWert is always empty here, since a filled cell already
                        ' skipped the day, so sWertNeu takes s; a formula branch below may still
                        ' replace it.
                        If FormelTypID = "1" Then
                            rsDatenAdo = dbOpenRs(Cn, "SELECT DatumWert, [" & DBNr & "] FROM " & FeldKatID & " WHERE DatumWert < '" &
                            DatumWertString & "'  order by DatumWert", CursorTypeEnum.adOpenDynamic, LockTypeEnum.adLockOptimistic, CursorLocationEnum.adUseClient)

                            ' Backward walk used throughout: start at the latest earlier row and
                            ' step back until a non-empty value is found. With earlier rows
                            ' holding "7", "" and "" the walk starts at the last and ends at the
                            ' first with s = "7"; if all are empty, s ends empty; with no rows,
                            ' EOF is true and the loop exits at once.
                            If rsDatenAdo.EOF = False Then rsDatenAdo.MoveLast()
                            Do Until rsDatenAdo.BOF = True
                                If rsDatenAdo.EOF = True Then Exit Do
                                s = rsDatenAdo.Fields(DBNr).Value & ""
                                ' With the language setting "e", stored decimal commas are turned
                                ' into points so that CDbl reads the numbers as decimals under
                                ' that setting; the same replacement precedes every conversion
                                ' below.
                                If Sprache = "e" Then s = Replace(s, ",", ".")
                                If s <> "" Then
                                    Exit Do
                                End If
                                rsDatenAdo.MovePrevious()
                            Loop

                            If FormelWert <> "" Then
                                sWertNeu = FormelWert
                            Else
                                sWertNeu = s
                            End If


                        End If

                        ' The daily-difference formulas are skipped entirely for type "2"; all
                        ' other formula names below are evaluated regardless of the type.
                        If FormelTypID <> "2" Then

                            'Folgende Formel bistimmen, bei Tagesdifferenz gleich
                            'solange kein Wert eingegeben wurde erscheint kein Wert

                            'Tagesdifferenz
                            If sFormel = "Tagesdifferenz" Or sFormel = "Tagesdifferenz (Rückwärtszähler)" Then
                                Feld1W = ""
                                Feld2W = ""
                                Feld3W = ""
                                Feld4W = ""
                                WertString = ""

                                ' The first source parameter is resolved to its column and table,
                                ' and its value for the day is looked up. Find with LIKE and no
                                ' wildcard matches the exact serial; a missing row blanks the
                                ' result.
                                rsBtAdo.MoveFirst()
                                rsBtAdo.Find("Parameter = '" & sFormelToParameter & "' ")
                                FeldDBNr2 = rsBtAdo.Fields("DBNr").Value & ""
                                FeldKatID2 = rsBtAdo.Fields("KatID").Value & ""
                                rsDatenAdo = dbOpenRsTBL(Cn, FeldKatID2, CursorTypeEnum.adOpenDynamic, LockTypeEnum.adLockOptimistic, CursorLocationEnum.adUseClient)
                                If rsDatenAdo.EOF = False Then rsDatenAdo.MoveFirst()
                                rsDatenAdo.Find("DatumWert LIKE '" & DatumWertString & "'")
                                If rsDatenAdo.EOF = True Then
                                    sWertNeu = ""
                                Else
                                    WertString = rsDatenAdo.Fields(FeldDBNr2).Value & ""
                                    'Gleich neu vorletzten Tag ermitteln

                                    rsDatenAdo = dbOpenRs(Cn, "SELECT DatumWert, [" & FeldDBNr2 & "] FROM " & FeldKatID2 &
                                                         " WHERE DatumWert < '" & DatumWertString & "' order by DatumWert",
                                                         CursorTypeEnum.adOpenDynamic, LockTypeEnum.adLockOptimistic, CursorLocationEnum.adUseClient)
                                    If rsDatenAdo.EOF = False Then rsDatenAdo.MoveLast() 'Vortag neu ermitteln vorheriger Zähler
                                    Do Until rsDatenAdo.BOF = True
                                        If rsDatenAdo.EOF = True Then Exit Do
                                        s = rsDatenAdo.Fields(FeldDBNr2).Value & ""
                                        If Sprache = "e" Then s = Replace(s, ",", ".")
                                        If s <> "" Then Exit Do
                                        rsDatenAdo.MovePrevious()
                                    Loop

                                    rsDatenAdo.Close()
                                    rsDatenAdo = Nothing

                                    ' No reading today gives no value. With today's reading but no
                                    ' earlier one (s empty) sWertNeu keeps whatever it held, which
                                    ' is empty unless type 1 filled it.
                                    If WertString = "" Then
                                        sWertNeu = ""
                                    Else
                                        If s <> "" Then
                                            If Sprache = "e" Then
                                                WertString = Replace(WertString, ",", ".")
                                                s = Replace(s, ",", ".")
                                            End If

                                            ' Today minus the last earlier reading: 1250,5 against
                                            ' 1200 gives 50.5, then multiplied by the factor. For
                                            ' the backward counter the sign is flipped instead and
                                            ' the factor is not applied: 1150 against 1200 gives
                                            ' -50 and then 50.
                                            Differenz = CDbl(WertString) - CDbl(s)
                                            If sFormel = "Tagesdifferenz (Rückwärtszähler)" Then
                                                sWertNeu = CStr(Differenz * -1)
                                            Else
                                                sWertNeu = CStr(Differenz * CDbl(sFormelFaktor))  'Offset Vortag
                                            End If

                                        End If

                                    End If
                                End If
                            End If     ' Formel 'Tagesdifferenz'
                        End If

                        ' 03/2013 neu     'Summenaufzählung'
                        If sFormel = "Zählerstand erzeugen" Then
                            ' Running total: the first source parameter supplies today's amount,
                            ' which is added to the last earlier value of the target column
                            ' itself. This block runs for every formula type, including "2".
                            rsBtAdo.MoveFirst()
                            rsBtAdo.Find("Parameter = '" & sFormelToParameter & "' ")
                            FeldDBNr2 = rsBtAdo.Fields("DBNr").Value & ""
                            FeldKatID2 = rsBtAdo.Fields("KatID").Value & ""
                            rsDatenAdo = dbOpenRsTBL(Cn, FeldKatID2, CursorTypeEnum.adOpenDynamic, LockTypeEnum.adLockOptimistic, CursorLocationEnum.adUseClient)
                            If rsDatenAdo.EOF = False Then rsDatenAdo.MoveFirst()
                            rsDatenAdo.Find("DatumWert LIKE '" & DatumWertString & "'")
                            If rsDatenAdo.EOF = True Then
                                sWertNeu = ""
                            Else
                                WertString = rsDatenAdo.Fields(FeldDBNr2).Value & ""
                                'Gleich neu vorletzten Tag ermitteln

                                rsDatenAdo = dbOpenRs(Cn, "SELECT DatumWert, [" & DBNr & "] FROM " & FeldKatID &
                                                     " WHERE DatumWert < '" & DatumWertString & "' order by DatumWert",
                                                     CursorTypeEnum.adOpenDynamic, LockTypeEnum.adLockOptimistic, CursorLocationEnum.adUseClient)
                                If rsDatenAdo.EOF = False Then rsDatenAdo.MoveLast() 'Vortag neu ermitteln
                                Do Until rsDatenAdo.BOF = True
                                    If rsDatenAdo.EOF = True Then Exit Do
                                    s = rsDatenAdo.Fields(DBNr).Value & ""
                                    If s <> "" Then
                                        Exit Do
                                    End If
                                    rsDatenAdo.MovePrevious()
                                Loop
                                rsDatenAdo.Close()
                                rsDatenAdo = Nothing

                                ' With no earlier total (the first day of a series) s takes
                                ' today's amount and sWertNeu is left as it stood, so nothing new
                                ' is written unless type 1 already set it. Otherwise a previous
                                ' total of 1000 and today's 25 give 1025, then multiplied by the
                                ' factor.
                                If s = "" Then
                                    s = WertString
                                Else
                                    If WertString = "" Then
                                        sWertNeu = ""  ' kein neuer Wert
                                    Else
                                        If Sprache = "e" Then
                                            s = Replace(s, ",", ".")
                                            WertString = Replace(WertString, ",", ".")
                                        End If
                                        Ergebnis = CDbl(s) + CDbl(WertString)
                                        sWertNeu = CStr(Ergebnis * CDbl(sFormelFaktor))  'Offset plus Vortag
                                    End If
                                End If
                            End If

                        End If       ' Summenverfahren aus aktuellem Tagesstand und Vortagesstand

                        'Summe
                        If sFormel = "Summe" Then
                            ' Sum of up to six source parameters: each non-empty name is resolved
                            ' to its column and table via tblBt. This If/ElseIf chain is evaluated
                            ' after the difference and running-total blocks and can replace their
                            ' result.
                            If sFormelToParameter <> "" Then
                                rsBtAdo.MoveFirst()
                                rsBtAdo.Find("Parameter = '" & sFormelToParameter & "' ")
                                FeldDBNr1 = rsBtAdo.Fields("DBNr").Value & ""
                                FeldKatID1 = rsBtAdo.Fields("KatID").Value & ""
                            End If
                            If sFormelToParameter2 <> "" Then
                                rsBtAdo.MoveFirst()
                                rsBtAdo.Find("Parameter = '" & sFormelToParameter2 & "' ")
                                FeldDBNr2 = rsBtAdo.Fields("DBNr").Value & ""
                                FeldKatID2 = rsBtAdo.Fields("KatID").Value & ""
                            End If
                            If sFormelToParameter3 <> "" Then
                                rsBtAdo.MoveFirst()
                                rsBtAdo.Find("Parameter = '" & sFormelToParameter3 & "' ")
                                FeldDBNr3 = rsBtAdo.Fields("DBNr").Value & ""
                                FeldKatID3 = rsBtAdo.Fields("KatID").Value & ""
                            End If
                            If sFormelToParameter4 <> "" Then
                                rsBtAdo.MoveFirst()
                                rsBtAdo.Find("Parameter = '" & sFormelToParameter4 & "' ")
                                FeldDBNr4 = rsBtAdo.Fields("DBNr").Value & ""
                                FeldKatID4 = rsBtAdo.Fields("KatID").Value & ""
                            End If
                            If sFormelToParameter5 <> "" Then
                                rsBtAdo.MoveFirst()
                                rsBtAdo.Find("Parameter = '" & sFormelToParameter5 & "' ")
                                FeldDBNr5 = rsBtAdo.Fields("DBNr").Value & ""
                                FeldKatID5 = rsBtAdo.Fields("KatID").Value & ""
                            End If
                            If sFormelToParameter6 <> "" Then
                                rsBtAdo.MoveFirst()
                                rsBtAdo.Find("Parameter = '" & sFormelToParameter6 & "' ")
                                FeldDBNr6 = rsBtAdo.Fields("DBNr").Value & ""
                                FeldKatID6 = rsBtAdo.Fields("KatID").Value & ""
                            End If

                            ' Each source value for the day is read by opening its whole table and
                            ' finding the exact serial; a missing row or empty name leaves the
                            ' value empty, which later counts as 0 unless all are empty.
                            If FeldKatID1 <> "" Then  'Kat Suchen nach DBNr
                                rsDatenAdo = dbOpenRsTBL(Cn, FeldKatID1, CursorTypeEnum.adOpenDynamic, LockTypeEnum.adLockOptimistic, CursorLocationEnum.adUseClient)
                                If rsDatenAdo.EOF = False Then rsDatenAdo.MoveFirst()
                                rsDatenAdo.Find("DatumWert LIKE '" & DatumWertString & "'")
                                If rsDatenAdo.EOF = False Then Feld1W = rsDatenAdo.Fields(FeldDBNr1).Value & ""
                                rsDatenAdo.Close()
                                rsDatenAdo = Nothing
                            End If

                            If FeldKatID2 <> "" Then  'Kat Suchen nach DBNr
                                rsDatenAdo = dbOpenRsTBL(Cn, FeldKatID2, CursorTypeEnum.adOpenDynamic, LockTypeEnum.adLockOptimistic, CursorLocationEnum.adUseClient)
                                If rsDatenAdo.EOF = False Then rsDatenAdo.MoveFirst()
                                rsDatenAdo.Find("DatumWert LIKE '" & DatumWertString & "'")
                                If rsDatenAdo.EOF = False Then Feld2W = rsDatenAdo.Fields(FeldDBNr2).Value & ""
                                rsDatenAdo.Close()
                                rsDatenAdo = Nothing
                            End If

                            If FeldKatID3 <> "" Then  'Kat Suchen nach DBNr
                                rsDatenAdo = dbOpenRsTBL(Cn, FeldKatID3, CursorTypeEnum.adOpenDynamic, LockTypeEnum.adLockOptimistic, CursorLocationEnum.adUseClient)
                                If rsDatenAdo.EOF = False Then rsDatenAdo.MoveFirst()
                                rsDatenAdo.Find("DatumWert LIKE '" & DatumWertString & "'")
                                If rsDatenAdo.EOF = False Then Feld3W = rsDatenAdo.Fields(FeldDBNr3).Value & ""
                                rsDatenAdo.Close()
                                rsDatenAdo = Nothing
                            End If

                            If FeldKatID4 <> "" Then  'Kat Suchen nach DBNr
                                rsDatenAdo = dbOpenRsTBL(Cn, FeldKatID4, CursorTypeEnum.adOpenDynamic, LockTypeEnum.adLockOptimistic, CursorLocationEnum.adUseClient)
                                If rsDatenAdo.EOF = False Then rsDatenAdo.MoveFirst()
                                rsDatenAdo.Find("DatumWert LIKE '" & DatumWertString & "'")
                                If rsDatenAdo.EOF = False Then Feld4W = rsDatenAdo.Fields(FeldDBNr4).Value & ""
                                rsDatenAdo.Close()
                                rsDatenAdo = Nothing
                            End If

                            If FeldKatID5 <> "" Then  'Kat Suchen nach DBNr
                                rsDatenAdo = dbOpenRsTBL(Cn, FeldKatID5, CursorTypeEnum.adOpenDynamic, LockTypeEnum.adLockOptimistic, CursorLocationEnum.adUseClient)
                                If rsDatenAdo.EOF = False Then rsDatenAdo.MoveFirst()
                                rsDatenAdo.Find("DatumWert LIKE '" & DatumWertString & "'")
                                If rsDatenAdo.EOF = False Then Feld5W = rsDatenAdo.Fields(FeldDBNr5).Value & ""
                                rsDatenAdo.Close()
                                rsDatenAdo = Nothing
                            End If

                            If FeldKatID6 <> "" Then  'Kat Suchen nach DBNr
                                rsDatenAdo = dbOpenRsTBL(Cn, FeldKatID6, CursorTypeEnum.adOpenDynamic, LockTypeEnum.adLockOptimistic, CursorLocationEnum.adUseClient)
                                If rsDatenAdo.EOF = False Then rsDatenAdo.MoveFirst()
                                rsDatenAdo.Find("DatumWert LIKE '" & DatumWertString & "'")
                                If rsDatenAdo.EOF = False Then Feld6W = rsDatenAdo.Fields(FeldDBNr6).Value & ""
                                rsDatenAdo.Close()
                                rsDatenAdo = Nothing
                            End If

                            ' If every source is empty there is no value; otherwise empty sources
                            ' count as 0. Sources 3, empty and 4,5 (with setting "e") give 3 + 0 +
                            ' 4.5 = 7.5, times the factor.
                            If Feld1W = "" And Feld2W = "" And Feld3W = "" And Feld4W = "" And Feld5W = "" And Feld6W = "" Then
                                sWertNeu = ""
                            Else
                                If Feld1W = "" Then Feld1W = "0"
                                If Feld2W = "" Then Feld2W = "0"
                                If Feld3W = "" Then Feld3W = "0"
                                If Feld4W = "" Then Feld4W = "0"
                                If Feld5W = "" Then Feld5W = "0"
                                If Feld6W = "" Then Feld6W = "0"

                                If Sprache = "e" Then
                                    Feld1W = Replace(Feld1W, ",", ".")
                                    Feld2W = Replace(Feld2W, ",", ".")
                                    Feld3W = Replace(Feld3W, ",", ".")
                                    Feld4W = Replace(Feld4W, ",", ".")
                                    Feld5W = Replace(Feld5W, ",", ".")
                                    Feld6W = Replace(Feld6W, ",", ".")
                                End If

                                Ergebnis = CDbl(Feld1W) + CDbl(Feld2W) + CDbl(Feld3W) + CDbl(Feld4W) + CDbl(Feld5W) + CDbl(Feld6W)
                                sWertNeu = CStr(Ergebnis * CDbl(sFormelFaktor))
                            End If

                        ElseIf sFormel = "Differenz" Then
                            ' die Diffenz aus 3 Werten

                            If sFormelToParameter <> "" Then
                                ' Difference uses only the first three source parameters; sources
                                ' 4 to 6 are ignored even when configured.
                                rsBtAdo.MoveFirst()
                                rsBtAdo.Find("Parameter = '" & sFormelToParameter & "' ")
                                FeldDBNr1 = rsBtAdo.Fields("DBNr").Value & ""
                                FeldKatID1 = rsBtAdo.Fields("KatID").Value & ""
                            End If
                            If sFormelToParameter2 <> "" Then
                                rsBtAdo.MoveFirst()
                                rsBtAdo.Find("Parameter = '" & sFormelToParameter2 & "' ")
                                FeldDBNr2 = rsBtAdo.Fields("DBNr").Value & ""
                                FeldKatID2 = rsBtAdo.Fields("KatID").Value & ""
                            End If
                            If sFormelToParameter3 <> "" Then
                                rsBtAdo.MoveFirst()
                                rsBtAdo.Find("Parameter = '" & sFormelToParameter3 & "' ")
                                FeldDBNr3 = rsBtAdo.Fields("DBNr").Value & ""
                                FeldKatID3 = rsBtAdo.Fields("KatID").Value & ""
                            End If

                            If FeldKatID1 <> "" Then  'Kat Suchen nach DBNr
                                rsDatenAdo = dbOpenRsTBL(Cn, FeldKatID1, CursorTypeEnum.adOpenDynamic, LockTypeEnum.adLockOptimistic, CursorLocationEnum.adUseClient)
                                If rsDatenAdo.EOF = False Then rsDatenAdo.MoveFirst()
                                rsDatenAdo.Find("DatumWert LIKE '" & DatumWertString & "'")
                                If rsDatenAdo.EOF = False Then Feld1W = rsDatenAdo.Fields(FeldDBNr1).Value & ""
                                rsDatenAdo.Close()
                                rsDatenAdo = Nothing
                            End If

                            If FeldKatID2 <> "" Then  'Kat Suchen nach DBNr
                                rsDatenAdo = dbOpenRsTBL(Cn, FeldKatID2, CursorTypeEnum.adOpenDynamic, LockTypeEnum.adLockOptimistic, CursorLocationEnum.adUseClient)
                                If rsDatenAdo.EOF = False Then rsDatenAdo.MoveFirst()
                                rsDatenAdo.Find("DatumWert LIKE '" & DatumWertString & "'")
                                If rsDatenAdo.EOF = False Then Feld2W = rsDatenAdo.Fields(FeldDBNr2).Value & ""
                                rsDatenAdo.Close()
                                rsDatenAdo = Nothing
                            End If

                            If FeldKatID3 <> "" Then  'Kat Suchen nach DBNr
                                rsDatenAdo = dbOpenRsTBL(Cn, FeldKatID3, CursorTypeEnum.adOpenDynamic, LockTypeEnum.adLockOptimistic, CursorLocationEnum.adUseClient)
                                If rsDatenAdo.EOF = False Then rsDatenAdo.MoveFirst()
                                rsDatenAdo.Find("DatumWert LIKE '" & DatumWertString & "'")
                                If rsDatenAdo.EOF = False Then Feld3W = rsDatenAdo.Fields(FeldDBNr3).Value & ""
                                rsDatenAdo.Close()
                                rsDatenAdo = Nothing
                            End If

                            ' All three empty gives no value; otherwise empty ones count as 0 and
                            ' the result is first minus second minus third: 100, 30 and empty give
                            ' 70, times the factor.
                            If Feld1W = "" And Feld2W = "" And Feld3W = "" Then
                                sWertNeu = ""
                            Else

                                If Feld1W = "" Then Feld1W = "0"
                                If Feld2W = "" Then Feld2W = "0"
                                If Feld3W = "" Then Feld3W = "0"
                                If Sprache = "e" Then
                                    Feld1W = Replace(Feld1W, ",", ".")
                                    Feld2W = Replace(Feld2W, ",", ".")
                                    Feld3W = Replace(Feld3W, ",", ".")
                                End If
                                Ergebnis = CDbl(Feld1W) - CDbl(Feld2W) - CDbl(Feld3W)
                                sWertNeu = CStr(Ergebnis * CDbl(sFormelFaktor))
                            End If

                        ElseIf sFormel = "Sum_Diff" Or sFormel = "Diff_Sum" Then
                            ' Summenregelung (Diff - Sum) bzw. (Sum - Diff)
                            If sFormelToParameter <> "" Then
                                ' Both sum-and-difference variants read the first three source
                                ' parameters in the same way; only the final arithmetic differs by
                                ' formula name.
                                rsBtAdo.MoveFirst()
                                rsBtAdo.Find("Parameter = '" & sFormelToParameter & "' ")
                                FeldDBNr1 = rsBtAdo.Fields("DBNr").Value & ""
                                FeldKatID1 = rsBtAdo.Fields("KatID").Value & ""
                            End If
                            If sFormelToParameter2 <> "" Then
                                rsBtAdo.MoveFirst()
                                rsBtAdo.Find("Parameter = '" & sFormelToParameter2 & "' ")
                                FeldDBNr2 = rsBtAdo.Fields("DBNr").Value & ""
                                FeldKatID2 = rsBtAdo.Fields("KatID").Value & ""
                            End If
                            If sFormelToParameter3 <> "" Then
                                rsBtAdo.MoveFirst()
                                rsBtAdo.Find("Parameter = '" & sFormelToParameter3 & "' ")
                                FeldDBNr3 = rsBtAdo.Fields("DBNr").Value & ""
                                FeldKatID3 = rsBtAdo.Fields("KatID").Value & ""
                            End If

                            If FeldKatID1 <> "" Then  'Kat Suchen nach DBNr
                                rsDatenAdo = dbOpenRsTBL(Cn, FeldKatID1, CursorTypeEnum.adOpenDynamic, LockTypeEnum.adLockOptimistic, CursorLocationEnum.adUseClient)
                                If rsDatenAdo.EOF = False Then rsDatenAdo.MoveFirst()
                                rsDatenAdo.Find("DatumWert LIKE '" & DatumWertString & "'")
                                If rsDatenAdo.EOF = False Then Feld1W = rsDatenAdo.Fields(FeldDBNr1).Value & ""
                                rsDatenAdo.Close()
                                rsDatenAdo = Nothing
                            End If

                            If FeldKatID2 <> "" Then  'Kat Suchen nach DBNr
                                rsDatenAdo = dbOpenRsTBL(Cn, FeldKatID2, CursorTypeEnum.adOpenDynamic, LockTypeEnum.adLockOptimistic, CursorLocationEnum.adUseClient)
                                If rsDatenAdo.EOF = False Then rsDatenAdo.MoveFirst()
                                rsDatenAdo.Find("DatumWert LIKE '" & DatumWertString & "'")
                                If rsDatenAdo.EOF = False Then Feld2W = rsDatenAdo.Fields(FeldDBNr2).Value & ""
                                rsDatenAdo.Close()
                                rsDatenAdo = Nothing
                            End If

                            If FeldKatID3 <> "" Then  'Kat Suchen nach DBNr
                                rsDatenAdo = dbOpenRsTBL(Cn, FeldKatID3, CursorTypeEnum.adOpenDynamic, LockTypeEnum.adLockOptimistic, CursorLocationEnum.adUseClient)
                                If rsDatenAdo.EOF = False Then rsDatenAdo.MoveFirst()
                                rsDatenAdo.Find("DatumWert LIKE '" & DatumWertString & "'")
                                If rsDatenAdo.EOF = False Then Feld3W = rsDatenAdo.Fields(FeldDBNr3).Value & ""
                                rsDatenAdo.Close()
                                rsDatenAdo = Nothing
                            End If

                            If Feld1W = "" And Feld2W = "" And Feld3W = "" Then
                                sWertNeu = ""
                            Else

                                If Feld1W = "" Then Feld1W = "0"
                                If Feld2W = "" Then Feld2W = "0"
                                If Feld3W = "" Then Feld3W = "0"
                                If Sprache = "e" Then
                                    Feld1W = Replace(Feld1W, ",", ".")
                                    Feld2W = Replace(Feld2W, ",", ".")
                                    Feld3W = Replace(Feld3W, ",", ".")
                                End If

                                ' With sources 10, 4 and 3, Sum_Diff gives 10 + 4 - 3 = 11 and
                                ' Diff_Sum gives 10 - (4 + 3) = 3; either is then multiplied by
                                ' the factor.
                                If sFormel = "Sum_Diff" Then
                                    Ergebnis = CDbl(Feld1W) + CDbl(Feld2W) - CDbl(Feld3W)
                                ElseIf sFormel = "Diff_Sum" Then
                                    Ergebnis = CDbl(Feld1W) - (CDbl(Feld2W) + CDbl(Feld3W))
                                End If
                                sWertNeu = CStr(Ergebnis * CDbl(sFormelFaktor))
                            End If

                        ElseIf sFormel = "Schlammalter" Then

                            ' Uses source parameters 1, 2 and 4 read per day; the third operand is
                            ' not a parameter but the fixed BBVolumen of the formula's own row.
                            If sFormelToParameter <> "" Then
                                rsBtAdo.MoveFirst()
                                rsBtAdo.Find("Parameter = '" & sFormelToParameter & "' ")
                                FeldDBNr1 = rsBtAdo.Fields("DBNr").Value & ""
                                FeldKatID1 = rsBtAdo.Fields("KatID").Value & ""
                            End If
                            If sFormelToParameter2 <> "" Then
                                rsBtAdo.MoveFirst()
                                rsBtAdo.Find("Parameter = '" & sFormelToParameter2 & "' ")
                                FeldDBNr2 = rsBtAdo.Fields("DBNr").Value & ""
                                FeldKatID2 = rsBtAdo.Fields("KatID").Value & ""
                            End If
                            If sFormelToParameter4 <> "" Then
                                rsBtAdo.MoveFirst()
                                rsBtAdo.Find("Parameter = '" & sFormelToParameter4 & "' ")
                                FeldDBNr4 = rsBtAdo.Fields("DBNr").Value & ""
                                FeldKatID4 = rsBtAdo.Fields("KatID").Value & ""
                            End If


                            If FeldKatID1 <> "" Then  'Kat Suchen nach DBNr
                                rsDatenAdo = dbOpenRsTBL(Cn, FeldKatID1, CursorTypeEnum.adOpenDynamic, LockTypeEnum.adLockOptimistic, CursorLocationEnum.adUseClient)
                                If rsDatenAdo.EOF = False Then rsDatenAdo.MoveFirst()
                                rsDatenAdo.Find("DatumWert LIKE '" & DatumWertString & "'")
                                If rsDatenAdo.EOF = False Then Feld1W = rsDatenAdo.Fields(FeldDBNr1).Value & ""
                                rsDatenAdo.Close()
                                rsDatenAdo = Nothing
                            End If

                            If FeldKatID2 <> "" Then  'Kat Suchen nach DBNr
                                rsDatenAdo = dbOpenRsTBL(Cn, FeldKatID2, CursorTypeEnum.adOpenDynamic, LockTypeEnum.adLockOptimistic, CursorLocationEnum.adUseClient)
                                If rsDatenAdo.EOF = False Then rsDatenAdo.MoveFirst()
                                rsDatenAdo.Find("DatumWert LIKE '" & DatumWertString & "'")
                                If rsDatenAdo.EOF = False Then Feld2W = rsDatenAdo.Fields(FeldDBNr2).Value & ""
                                rsDatenAdo.Close()
                                rsDatenAdo = Nothing
                            End If

                            ' BBVolumen is the same for every day of the parameter; when it is
                            ' empty, Feld3W stays empty and later counts as 0.
                            If sBBVolumen <> "" Then
                                Feld3W = sBBVolumen
                                If Feld3W = "" Then Feld3W = "0"
                            End If

                            If FeldKatID4 <> "" Then  'Kat Suchen nach DBNr
                                rsDatenAdo = dbOpenRsTBL(Cn, FeldKatID4, CursorTypeEnum.adOpenDynamic, LockTypeEnum.adLockOptimistic, CursorLocationEnum.adUseClient)
                                If rsDatenAdo.EOF = False Then rsDatenAdo.MoveFirst()
                                rsDatenAdo.Find("DatumWert LIKE '" & DatumWertString & "'")
                                If rsDatenAdo.EOF = False Then Feld4W = rsDatenAdo.Fields(FeldDBNr4).Value & ""
                                rsDatenAdo.Close()
                                rsDatenAdo = Nothing
                            End If

                            If Feld1W = "" And Feld2W = "" And Feld3W = "" And Feld4W = "" Then
                                sWertNeu = ""
                            Else
                                If Feld1W = "" Then Feld1W = "0"
                                If Feld2W = "" Then Feld2W = "0"
                                If Feld3W = "" Then Feld3W = "0"
                                If Feld4W = "" Then Feld4W = "0"

                                If Sprache = "e" Then
                                    Feld1W = Replace(Feld1W, ",", ".")
                                    Feld2W = Replace(Feld2W, ",", ".")
                                    Feld3W = Replace(Feld3W, ",", ".")
                                    Feld4W = Replace(Feld4W, ",", ".")
                                End If

                                ' The zero test compares text with "0" after the empty-to-"0"
                                ' fill, so empty second or fourth sources suppress the result.
                                ' With 3000, 500, volume 2000 and 4 the result is 3000 * 2000 /
                                ' (500 * 4) = 3000, times the factor.
                                If Feld2W = "0" Or Feld4W = "0" Then
                                    sWertNeu = ""
                                Else
                                    Ergebnis = CDbl(Feld1W) * CDbl(Feld3W) / (CDbl(Feld2W) * CDbl(Feld4W))
                                    sWertNeu = CStr(Ergebnis * CDbl(sFormelFaktor))
                                End If


                            End If
                        Else    ' Formel Schlammalter
                            ' One block serves six formulas that share the same inputs: sources 1,
                            ' 2 and 4 read per day and BBVolumen as the third operand; the formula
                            ' name then picks the arithmetic.
                            If sFormel = "Multiplikation" Or sFormel = "Fracht" Or sFormel = "Raumbelastung" Or sFormel = "Rücklaufverhältnis" Or
                                sFormel = "Schlammbelastung" Or sFormel = "EW" Then
                                If sFormelToParameter <> "" Then
                                    rsBtAdo.MoveFirst()
                                    rsBtAdo.Find("Parameter = '" & sFormelToParameter & "' ")
                                    FeldDBNr1 = rsBtAdo.Fields("DBNr").Value & ""
                                    FeldKatID1 = rsBtAdo.Fields("KatID").Value & ""
                                End If
                                If sFormelToParameter2 <> "" Then
                                    rsBtAdo.MoveFirst()
                                    rsBtAdo.Find("Parameter = '" & sFormelToParameter2 & "' ")
                                    FeldDBNr2 = rsBtAdo.Fields("DBNr").Value & ""
                                    FeldKatID2 = rsBtAdo.Fields("KatID").Value & ""
                                End If
                                If sFormelToParameter4 <> "" Then
                                    rsBtAdo.MoveFirst()
                                    rsBtAdo.Find("Parameter = '" & sFormelToParameter4 & "' ")
                                    FeldDBNr4 = rsBtAdo.Fields("DBNr").Value & ""
                                    FeldKatID4 = rsBtAdo.Fields("KatID").Value & ""
                                End If


                                If FeldKatID1 <> "" Then  'Kat Suchen nach DBNr
                                    rsDatenAdo = dbOpenRsTBL(Cn, FeldKatID1, CursorTypeEnum.adOpenDynamic, LockTypeEnum.adLockOptimistic, CursorLocationEnum.adUseClient)
                                    If rsDatenAdo.EOF = False Then rsDatenAdo.MoveFirst()
                                    rsDatenAdo.Find("DatumWert LIKE '" & DatumWertString & "'")
                                    If rsDatenAdo.EOF = False Then Feld1W = rsDatenAdo.Fields(FeldDBNr1).Value & ""
                                    rsDatenAdo.Close()
                                    rsDatenAdo = Nothing
                                End If

                                If FeldKatID2 <> "" Then  'Kat Suchen nach DBNr
                                    rsDatenAdo = dbOpenRsTBL(Cn, FeldKatID2, CursorTypeEnum.adOpenDynamic, LockTypeEnum.adLockOptimistic, CursorLocationEnum.adUseClient)
                                    If rsDatenAdo.EOF = False Then rsDatenAdo.MoveFirst()
                                    rsDatenAdo.Find("DatumWert LIKE '" & DatumWertString & "'")
                                    If rsDatenAdo.EOF = False Then Feld2W = rsDatenAdo.Fields(FeldDBNr2).Value & ""
                                    rsDatenAdo.Close()
                                    rsDatenAdo = Nothing
                                End If

                                If sBBVolumen <> "" Then
                                    Feld3W = sBBVolumen
                                    If Feld3W = "" Then Feld3W = "0"
                                End If

                                If FeldKatID4 <> "" Then  'Kat Suchen nach DBNr
                                    rsDatenAdo = dbOpenRsTBL(Cn, FeldKatID4, CursorTypeEnum.adOpenDynamic, LockTypeEnum.adLockOptimistic, CursorLocationEnum.adUseClient)
                                    If rsDatenAdo.EOF = False Then rsDatenAdo.MoveFirst()
                                    rsDatenAdo.Find("DatumWert LIKE '" & DatumWertString & "'")
                                    If rsDatenAdo.EOF = False Then Feld4W = rsDatenAdo.Fields(FeldDBNr4).Value & ""
                                    rsDatenAdo.Close()
                                    rsDatenAdo = Nothing
                                End If

                                If Feld1W = "" And Feld2W = "" And Feld3W = "" And Feld4W = "" Then
                                    sWertNeu = ""
                                Else
                                    If Feld1W = "" Then Feld1W = "0"
                                    If Feld2W = "" Then Feld2W = "0"
                                    If Feld3W = "" Then Feld3W = "0"
                                    If Feld4W = "" Then Feld4W = "0"

                                    If Sprache = "e" Then
                                        Feld1W = Replace(Feld1W, ",", ".")
                                        Feld2W = Replace(Feld2W, ",", ".")
                                        Feld3W = Replace(Feld3W, ",", ".")
                                        Feld4W = Replace(Feld4W, ",", ".")
                                    End If

                                    'Fracht
                                    If sFormel = "Fracht" Then
                                        ' Per formula: Fracht is F1*F2/1000 (2500 and 40 give
                                        ' 100); EW is that load *1000/F3; Raumbelastung is the
                                        ' load /F3; Schlammbelastung is the load /F3/F4;
                                        ' Multiplikation is F1*F2; Rücklaufverhältnis is
                                        ' F1/(F2-F1), e.g. 50 and 150 give 0.5. Divisions by F3 or
                                        ' F4 run only when that text is not "0", and the ratio
                                        ' only when F2 differs from F1.
                                        Ergebnis = CDbl(Feld1W) * CDbl(Feld2W) / 1000
                                    ElseIf sFormel = "EW" And Feld3W <> "0" Then
                                        Ergebnis = (CDbl(Feld1W) * CDbl(Feld2W) / 1000) * 1000 /
                                            CDbl(Feld3W)
                                    ElseIf sFormel = "Raumbelastung" And Feld3W <> "0" Then
                                        Ergebnis = CDbl(Feld1W) * CDbl(Feld2W) / 1000 / CDbl(Feld3W)
                                    ElseIf sFormel = "Schlammbelastung" And Feld3W <> "0" And Feld4W <> "0" Then
                                        Ergebnis = CDbl(Feld1W) * CDbl(Feld2W) / 1000 / CDbl(Feld3W) / CDbl(Feld4W)

                                    ElseIf sFormel = "Multiplikation" Then
                                        Ergebnis = CDbl(Feld1W) * CDbl(Feld2W)
                                    ElseIf sFormel = "Rücklaufverhältnis" And (CDbl(Feld2W) - CDbl(Feld1W)) <> CDbl("0") Then
                                        Ergebnis = CDbl(Feld1W) / (CDbl(Feld2W) - CDbl(Feld1W))
                                    End If

                                    ' For the first five formulas a second source of numeric zero
                                    ' always blanks the result; Rücklaufverhältnis is not affected
                                    ' by this test and is always multiplied by the factor here.
                                    If (sFormel = "Fracht" Or sFormel = "EW" Or sFormel = "Raumbelastung" Or sFormel = "Schlammbelastung" Or
                                        sFormel = "Multiplikation") And CDbl(Feld2W) = 0 Then
                                        sWertNeu = ""
                                    Else
                                        sWertNeu = CStr(Ergebnis * CDbl(sFormelFaktor))
                                    End If

                                End If

                            Else

                                'Diffusion
                                If sFormel = "Diffision" Then
                                    ' The formula name "Diffision" is matched exactly as spelled.
                                    ' It divides the first source by the second for the same day.
                                    If sFormelToParameter <> "" Then
                                        rsBtAdo.MoveFirst()
                                        rsBtAdo.Find("Parameter = '" & sFormelToParameter & "' ")
                                        FeldDBNr1 = rsBtAdo.Fields("DBNr").Value & ""
                                        FeldKatID1 = rsBtAdo.Fields("KatID").Value & ""
                                    End If
                                    If sFormelToParameter2 <> "" Then
                                        rsBtAdo.MoveFirst()
                                        rsBtAdo.Find("Parameter = '" & sFormelToParameter2 & "' ")
                                        FeldDBNr2 = rsBtAdo.Fields("DBNr").Value & ""
                                        FeldKatID2 = rsBtAdo.Fields("KatID").Value & ""
                                    End If

                                    If FeldKatID1 <> "" Then  'Kat Suchen nach DBNr
                                        rsDatenAdo = dbOpenRsTBL(Cn, FeldKatID1, CursorTypeEnum.adOpenDynamic, LockTypeEnum.adLockOptimistic, CursorLocationEnum.adUseClient)
                                        If rsDatenAdo.EOF = False Then rsDatenAdo.MoveFirst()
                                        rsDatenAdo.Find("DatumWert LIKE '" & DatumWertString & "'")
                                        If rsDatenAdo.EOF = False Then Feld1W = rsDatenAdo.Fields(FeldDBNr1).Value & ""
                                        rsDatenAdo.Close()
                                        rsDatenAdo = Nothing
                                    End If

                                    If FeldKatID2 <> "" Then  'Kat Suchen nach DBNr
                                        rsDatenAdo = dbOpenRsTBL(Cn, FeldKatID2, CursorTypeEnum.adOpenDynamic, LockTypeEnum.adLockOptimistic, CursorLocationEnum.adUseClient)
                                        If rsDatenAdo.EOF = False Then rsDatenAdo.MoveFirst()
                                        rsDatenAdo.Find("DatumWert LIKE '" & DatumWertString & "'")
                                        If rsDatenAdo.EOF = False Then Feld2W = rsDatenAdo.Fields(FeldDBNr2).Value & ""
                                        rsDatenAdo.Close()
                                        rsDatenAdo = Nothing
                                    End If

                                    If Feld1W = "" And Feld2W = "" Then
                                        sWertNeu = ""
                                    Else
                                        If Feld1W = "" Then Feld1W = "0"
                                        If Feld2W = "" Then Feld2W = "0"
                                        If Sprache = "e" Then
                                            Feld1W = Replace(Feld1W, ",", ".")
                                            Feld2W = Replace(Feld2W, ",", ".")
                                        End If

                                        ' Either source equal to "0" (including an empty one
                                        ' filled with "0") gives no value; 12 and 4 give 3, times
                                        ' the factor.
                                        If Feld1W = "0" Or Feld2W = "0" Then
                                            sWertNeu = ""
                                        Else
                                            Ergebnis = CDbl(Feld1W) / CDbl(Feld2W)
                                            sWertNeu = CStr(Ergebnis * CDbl(sFormelFaktor))
                                        End If
                                    End If


                                Else

                                    'Prozentanteil
                                    If sFormel = "Prozentanteil" Then
                                        ' Share of the first source in the sum of both sources for
                                        ' the same day.
                                        If sFormelToParameter <> "" Then
                                            rsBtAdo.MoveFirst()
                                            rsBtAdo.Find("Parameter = '" & sFormelToParameter & "' ")
                                            FeldDBNr1 = rsBtAdo.Fields("DBNr").Value & ""
                                            FeldKatID1 = rsBtAdo.Fields("KatID").Value & ""
                                        End If
                                        If sFormelToParameter2 <> "" Then
                                            rsBtAdo.MoveFirst()
                                            rsBtAdo.Find("Parameter = '" & sFormelToParameter2 & "' ")
                                            FeldDBNr2 = rsBtAdo.Fields("DBNr").Value & ""
                                            FeldKatID2 = rsBtAdo.Fields("KatID").Value & ""
                                        End If

                                        If FeldKatID1 <> "" Then  'Kat Suchen nach DBNr
                                            rsDatenAdo = dbOpenRsTBL(Cn, FeldKatID1, CursorTypeEnum.adOpenDynamic, LockTypeEnum.adLockOptimistic, CursorLocationEnum.adUseClient)
                                            If rsDatenAdo.EOF = False Then rsDatenAdo.MoveFirst()
                                            rsDatenAdo.Find("DatumWert LIKE '" & DatumWertString & "'")
                                            If rsDatenAdo.EOF = False Then Feld1W = rsDatenAdo.Fields(FeldDBNr1).Value & ""
                                            rsDatenAdo.Close()
                                            rsDatenAdo = Nothing
                                        End If

                                        If FeldKatID2 <> "" Then  'Kat Suchen nach DBNr
                                            rsDatenAdo = dbOpenRsTBL(Cn, FeldKatID2, CursorTypeEnum.adOpenDynamic, LockTypeEnum.adLockOptimistic, CursorLocationEnum.adUseClient)
                                            If rsDatenAdo.EOF = False Then rsDatenAdo.MoveFirst()
                                            rsDatenAdo.Find("DatumWert LIKE '" & DatumWertString & "'")
                                            If rsDatenAdo.EOF = False Then Feld2W = rsDatenAdo.Fields(FeldDBNr2).Value & ""
                                            rsDatenAdo.Close()
                                            rsDatenAdo = Nothing
                                        End If

                                        If Feld1W = "" And Feld2W = "" Then
                                            sWertNeu = ""
                                        Else
                                            If Feld1W = "" Then Feld1W = "0"
                                            If Feld2W = "" Then Feld2W = "0"
                                            If Sprache = "e" Then
                                                Feld1W = Replace(Feld1W, ",", ".")
                                                Feld2W = Replace(Feld2W, ",", ".")
                                            End If

                                            If Feld1W = "0" Or Feld2W = "0" Then
                                                sWertNeu = ""
                                            Else
                                                ' 30 and 70 give 100 * 30 / (30 + 70) = 30, times
                                                ' the factor; either source being "0" was already
                                                ' excluded above.
                                                Ergebnis = 100 * CDbl(Feld1W) / (CDbl(Feld1W) + CDbl(Feld2W))
                                                sWertNeu = CStr(Ergebnis * CDbl(sFormelFaktor))
                                            End If

                                        End If

                                    Else    ' Formel Prozentanteil

                                        'Abbauleistung
                                        If sFormel = "Abbauleistung" Then
                                            ' First source is the inflow value and second the
                                            ' outflow value for the same day, as the inline notes
                                            ' mark.
                                            If sFormelToParameter <> "" Then
                                                rsBtAdo.MoveFirst()
                                                rsBtAdo.Find("Parameter = '" & sFormelToParameter & "' ")
                                                FeldDBNr1 = rsBtAdo.Fields("DBNr").Value & ""
                                                FeldKatID1 = rsBtAdo.Fields("KatID").Value & ""           ' Einlauf
                                            End If
                                            If sFormelToParameter2 <> "" Then
                                                rsBtAdo.MoveFirst()
                                                rsBtAdo.Find("Parameter = '" & sFormelToParameter2 & "' ")
                                                FeldDBNr2 = rsBtAdo.Fields("DBNr").Value & ""
                                                FeldKatID2 = rsBtAdo.Fields("KatID").Value & ""            ' Ablauf
                                            End If

                                            If FeldKatID1 <> "" Then  'Kat Suchen nach DBNr
                                                rsDatenAdo = dbOpenRsTBL(Cn, FeldKatID1, CursorTypeEnum.adOpenDynamic, LockTypeEnum.adLockOptimistic, CursorLocationEnum.adUseClient)
                                                If rsDatenAdo.EOF = False Then rsDatenAdo.MoveFirst()
                                                rsDatenAdo.Find("DatumWert LIKE '" & DatumWertString & "'")
                                                If rsDatenAdo.EOF = False Then Feld1W = rsDatenAdo.Fields(FeldDBNr1).Value & ""
                                                rsDatenAdo.Close()
                                                rsDatenAdo = Nothing
                                            End If

                                            If FeldKatID2 <> "" Then  'Kat Suchen nach DBNr
                                                rsDatenAdo = dbOpenRsTBL(Cn, FeldKatID2, CursorTypeEnum.adOpenDynamic, LockTypeEnum.adLockOptimistic, CursorLocationEnum.adUseClient)
                                                If rsDatenAdo.EOF = False Then rsDatenAdo.MoveFirst()
                                                rsDatenAdo.Find("DatumWert LIKE '" & DatumWertString & "'")
                                                If rsDatenAdo.EOF = False Then Feld2W = rsDatenAdo.Fields(FeldDBNr2).Value & ""
                                                rsDatenAdo.Close()
                                                rsDatenAdo = Nothing
                                            End If

                                            If Feld1W = "" And Feld2W = "" Then
                                                sWertNeu = ""
                                            Else
                                                If Feld1W = "" Then Feld1W = "0"          '100*(Einlauf-Ablauf)/Einlauf
                                                If Feld2W = "" Then Feld2W = "0"

                                                If Sprache = "e" Then
                                                    Feld1W = Replace(Feld1W, ",", ".")
                                                    Feld2W = Replace(Feld2W, ",", ".")
                                                End If

                                                If Feld1W = "0" Or Feld2W = "0" Then
                                                    sWertNeu = ""
                                                Else
                                                    ' The reduction in percent of the inflow: 400 in and
                                                    ' 20 out give (400 - 20) / 400 * 100 = 95, times the
                                                    ' factor.
                                                    Ergebnis = (CDbl(Feld1W) - CDbl(Feld2W)) / CDbl(Feld1W) * 100
                                                    sWertNeu = CStr(Ergebnis * CDbl(sFormelFaktor))
                                                End If

                                            End If
                                        Else    ' Formel Abbauleistung

                                            'Schlammindex
                                            If sFormel = "Schlammindex" Then
                                                ' Reads up to three sources; the first and third are
                                                ' marked as settled volume and dry matter by the
                                                ' inline notes.
                                                If sFormelToParameter <> "" Then
                                                    rsBtAdo.MoveFirst()
                                                    rsBtAdo.Find("Parameter = '" & sFormelToParameter & "' ")
                                                    FeldDBNr1 = rsBtAdo.Fields("DBNr").Value & ""
                                                    FeldKatID1 = rsBtAdo.Fields("KatID").Value & ""           ' Absetzvolumen
                                                End If
                                                If sFormelToParameter2 <> "" Then
                                                    rsBtAdo.MoveFirst()
                                                    rsBtAdo.Find("Parameter = '" & sFormelToParameter2 & "' ")
                                                    FeldDBNr2 = rsBtAdo.Fields("DBNr").Value & ""
                                                    FeldKatID2 = rsBtAdo.Fields("KatID").Value & ""
                                                End If
                                                If sFormelToParameter3 <> "" Then
                                                    rsBtAdo.MoveFirst()
                                                    rsBtAdo.Find("Parameter = '" & sFormelToParameter3 & "' ")
                                                    FeldDBNr3 = rsBtAdo.Fields("DBNr").Value & ""
                                                    FeldKatID3 = rsBtAdo.Fields("KatID").Value & ""            ' Trockensubstanz
                                                End If

                                                If FeldKatID1 <> "" Then  'Kat Suchen nach DBNr
                                                    rsDatenAdo = dbOpenRsTBL(Cn, FeldKatID1, CursorTypeEnum.adOpenDynamic, LockTypeEnum.adLockOptimistic, CursorLocationEnum.adUseClient)
                                                    If rsDatenAdo.EOF = False Then rsDatenAdo.MoveFirst()
                                                    rsDatenAdo.Find("DatumWert LIKE '" & DatumWertString & "'")
                                                    If rsDatenAdo.EOF = False Then Feld1W = rsDatenAdo.Fields(FeldDBNr1).Value & ""
                                                    rsDatenAdo.Close()
                                                    rsDatenAdo = Nothing
                                                End If

                                                If FeldKatID2 <> "" Then  'Kat Suchen nach DBNr
                                                    rsDatenAdo = dbOpenRsTBL(Cn, FeldKatID2, CursorTypeEnum.adOpenDynamic, LockTypeEnum.adLockOptimistic, CursorLocationEnum.adUseClient)
                                                    If rsDatenAdo.EOF = False Then rsDatenAdo.MoveFirst()
                                                    rsDatenAdo.Find("DatumWert LIKE '" & DatumWertString & "'")
                                                    If rsDatenAdo.EOF = False Then Feld2W = rsDatenAdo.Fields(FeldDBNr2).Value & ""
                                                    rsDatenAdo.Close()
                                                    rsDatenAdo = Nothing
                                                End If

                                                If FeldKatID3 <> "" Then  'Kat Suchen nach DBNr
                                                    rsDatenAdo = dbOpenRsTBL(Cn, FeldKatID3, CursorTypeEnum.adOpenDynamic, LockTypeEnum.adLockOptimistic, CursorLocationEnum.adUseClient)
                                                    If rsDatenAdo.EOF = False Then rsDatenAdo.MoveFirst()
                                                    rsDatenAdo.Find("DatumWert LIKE '" & DatumWertString & "'")
                                                    If rsDatenAdo.EOF = False Then Feld3W = rsDatenAdo.Fields(FeldDBNr3).Value & ""
                                                    rsDatenAdo.Close()
                                                    rsDatenAdo = Nothing
                                                End If

                                                ' Only the second and third sources decide whether a
                                                ' value is produced. A missing first source counts
                                                ' as 1, so the result becomes F2/F3 in that case.
                                                If Feld2W = "" And Feld3W = "" Then
                                                    sWertNeu = ""
                                                Else
                                                    If Feld1W = "" Then Feld1W = "1"
                                                    If Feld2W = "" Then Feld2W = "0"
                                                    If Feld3W = "" Then Feld3W = "0"

                                                    If Sprache = "e" Then
                                                        Feld1W = Replace(Feld1W, ",", ".")
                                                        Feld2W = Replace(Feld2W, ",", ".")
                                                        Feld3W = Replace(Feld3W, ",", ".")
                                                    End If

                                                    If Feld2W = "0" Or Feld3W = "0" Then
                                                        sWertNeu = ""
                                                    Else
                                                        ' With 1, 300 and 3 the result is 1 * 300 / 3 = 100,
                                                        ' times the factor; a "0" in the second or third
                                                        ' source yields no value.
                                                        Ergebnis = CDbl(Feld1W) * CDbl(Feld2W) / CDbl(Feld3W)
                                                        sWertNeu = CStr(Ergebnis * CDbl(sFormelFaktor))
                                                    End If

                                                End If
                                            Else

                                                ' Formula text buffers are cleared before the last
                                                ' two formula checks, which are separate Ifs and not
                                                ' part of an ElseIf chain.
                                                sFormelText = ""
                                                sFormelNeu = ""

                                                ' Eigene Formel
                                                If sFormel = "Eigene Formel" Then
                                                    dFormelWert = 0
                                                    ' The variable list is split on ";". Variable number
                                                    ' iVar takes its value from the parameter named in
                                                    ' the entry and replaces the letter at the same
                                                    ' position in Buchstaben.
                                                    If sEigeneFormelVar <> "" Or sEigeneFormel <> "" Then
                                                        aVariablen = Split(sEigeneFormelVar, ";")
                                                        sFormelText = sEigeneFormel
                                                        ' Twenty-five placeholder letters, "a" through "z"
                                                        ' without "j", so index 9 stands for "k". A list
                                                        ' with more entries than letters raises an index
                                                        ' error, which the Catch below turns into no value.
                                                        Buchstaben = New String() {"a", "b", "c", "d", "e", "f", "g", "h", "i", "k", "l", "m", "n",
                                                            "o", "p", "q", "r", "s", "t", "u", "v", "w", "x", "y", "z"}
                                                        iAnzahl = 0
                                                        ' The loop runs from 0 up to the number returned by
                                                        ' CountStrings for the variable list and ";".
                                                        iAnzahl = CountStrings(sEigeneFormelVar, ";")
                                                        Try
                                                            For iVar = 0 To iAnzahl
                                                                rsBtAdo.MoveFirst()
                                                                ' The first four characters of each list entry are
                                                                ' dropped and the rest is taken as the tblBt
                                                                ' parameter name; an entry of 10 characters yields
                                                                ' its last 6.
                                                                rsBtAdo.Find("Parameter = '" & Strings.Right(aVariablen(iVar), Len(aVariablen(iVar)) - 4) & "' ")
                                                                FeldDBNr1 = rsBtAdo.Fields("DBNr").Value & ""
                                                                FeldKatID1 = rsBtAdo.Fields("KatID").Value & ""
                                                                rsDatenAdo = dbOpenRsTBL(Cn, FeldKatID1, CursorTypeEnum.adOpenDynamic, LockTypeEnum.adLockOptimistic, CursorLocationEnum.adUseClient)
                                                                If rsDatenAdo.EOF = False Then rsDatenAdo.MoveFirst()
                                                                rsDatenAdo.Find("DatumWert LIKE '" & DatumWertString & "'")
                                                                If rsDatenAdo.EOF = False Then
                                                                    sBDATUM = rsDatenAdo.Fields(FeldDBNr1).Value & ""
                                                                    If Sprache = "e" Then sBDATUM = Replace(sBDATUM, ",", ".")
                                                                End If
                                                                ' A non-numeric or empty source value becomes 0 in
                                                                ' the expression rather than aborting the
                                                                ' evaluation.
                                                                If IsNumeric(sBDATUM) = False Then
                                                                    dVarWert = 0
                                                                Else
                                                                    dVarWert = CDbl(sBDATUM)
                                                                End If
                                                                ' Replace substitutes every occurrence of the
                                                                ' variable's letter in the text built so far, so
                                                                ' substitution runs in list order on the already
                                                                ' partly filled expression.
                                                                sFormelNeu = Replace(sFormelText, Buchstaben(iVar), CStr(dVarWert))
                                                                sFormelText = sFormelNeu
                                                            Next
                                                            ' The substituted text is evaluated as a VBScript
                                                            ' expression. Commas are replaced with points first
                                                            ' because CStr may write decimals with a comma:
                                                            ' "a+b" with a = 3 and b = 4,5 becomes "3+4.5" and
                                                            ' gives 7.5. The factor is not applied.
                                                            sc = New MSScriptControl.ScriptControl
                                                            sc.Language = "VBScript"
                                                            sWertNeu = CStr(sc.Eval(Replace(sFormelText, ",", ".")))
                                                        Catch ex As Exception
                                                            sWertNeu = ""
                                                        End Try
                                                    End If
                                                End If

                                                'Zählerstand - Zählerstand SuchBereich
                                                If sFormel = "24h-Wert ermitteln" Then
                                                    ' Daily rate from two readings: the first source
                                                    ' holds a time of day for each reading, the second
                                                    ' the amount measured since the previous reading.
                                                    ByDate1String = ""

                                                    If sFormelToParameter <> "" Then
                                                        rsBtAdo.MoveFirst()
                                                        rsBtAdo.Find("Parameter = '" & sFormelToParameter & "' ")
                                                        FeldDBNr1 = rsBtAdo.Fields("DBNr").Value & ""
                                                        FeldKatID1 = rsBtAdo.Fields("KatID").Value & ""
                                                    End If

                                                    If FeldKatID1 <> "" Then  'Kat Suchen nach DBNr
                                                        rsDatenAdo = dbOpenRsTBL(Cn, FeldKatID1, CursorTypeEnum.adOpenDynamic, LockTypeEnum.adLockOptimistic, CursorLocationEnum.adUseClient)
                                                        If rsDatenAdo.EOF = False Then rsDatenAdo.MoveFirst()
                                                        rsDatenAdo.Find("DatumWert LIKE '" & DatumWertString & "'")
                                                        ' Today's time entry of the first source; it is
                                                        ' normalised into a clock time below.
                                                        If rsDatenAdo.EOF = False Then Feld1W = rsDatenAdo.Fields(FeldDBNr1).Value & ""  ' aktuelles Datum
                                                        rsDatenAdo.Close()
                                                        rsDatenAdo = Nothing
                                                    End If

                                                    ' The backward walk over the first source also
                                                    ' records the DatumWert of each visited row, so
                                                    ' ByDate1String ends as the serial of the row where
                                                    ' the previous time entry was found.
                                                    rsDatenAdo = dbOpenRs(Cn, "SELECT DatumWert, [" & FeldDBNr1 & "] FROM " & FeldKatID1 & " WHERE DatumWert < '" &
                                                             DatumWertString & "' order by DatumWert", CursorTypeEnum.adOpenDynamic, LockTypeEnum.adLockOptimistic, CursorLocationEnum.adUseClient)

                                                    If rsDatenAdo.EOF = False Then rsDatenAdo.MoveLast()

                                                    Do Until rsDatenAdo.BOF = True
                                                        If rsDatenAdo.EOF = True Then Exit Do
                                                        s = rsDatenAdo.Fields(FeldDBNr1).Value & ""
                                                        ByDate1String = rsDatenAdo.Fields("DatumWert").Value & ""
                                                        If s <> "" Then Exit Do
                                                        rsDatenAdo.MovePrevious()
                                                    Loop
                                                    rsDatenAdo.Close()
                                                    rsDatenAdo = Nothing

                                                    If sFormelToParameter2 <> "" Then
                                                        rsBtAdo.MoveFirst()
                                                        rsBtAdo.Find("Parameter = '" & sFormelToParameter2 & "' ")
                                                        FeldDBNr2 = rsBtAdo.Fields("DBNr").Value & ""
                                                        FeldKatID2 = rsBtAdo.Fields("KatID").Value & ""
                                                    End If

                                                    If FeldKatID2 <> "" Then  'Kat Suchen nach DBNr
                                                        rsDatenAdo = dbOpenRsTBL(Cn, FeldKatID2, CursorTypeEnum.adOpenDynamic, LockTypeEnum.adLockOptimistic, CursorLocationEnum.adUseClient)
                                                        If rsDatenAdo.EOF = False Then rsDatenAdo.MoveFirst()
                                                        rsDatenAdo.Find("DatumWert LIKE '" & DatumWertString & "'")
                                                        If rsDatenAdo.EOF = False Then Feld2W = rsDatenAdo.Fields(FeldDBNr2).Value & ""
                                                        rsDatenAdo.Close()
                                                        rsDatenAdo = Nothing
                                                    End If


                                                    If Sprache = "e" Then
                                                        Feld1W = Replace(Feld1W, ",", ".")
                                                        Feld2W = Replace(Feld2W, ",", ".")
                                                        s = Replace(s, ",", ".")
                                                    End If


                                                    ' Short or loosely typed times are normalised: a
                                                    ' value of at most two characters gets ":00", so "7"
                                                    ' becomes "7:00", and comma, point, slash or space
                                                    ' become colons, so "7,30" becomes "7:30".
                                                    iBtGes = Len(Feld1W) 'Doppelpunkt ergänzen wenn vergessen
                                                    If iBtGes <= 2 Then Feld1W = Feld1W & ":00"
                                                    Feld1W = Replace(Feld1W, ",", ":")
                                                    Feld1W = Replace(Feld1W, ".", ":")
                                                    Feld1W = Replace(Feld1W, "/", ":")
                                                    Feld1W = Replace(Feld1W, " ", ":")

                                                    iBtGes = Len(s) 'Doppelpunkt ergänzen wenn vergessen
                                                    If iBtGes <= 2 Then s = s & ":00"
                                                    s = Replace(s, ",", ":")
                                                    s = Replace(s, ".", ":")
                                                    s = Replace(s, "/", ":")
                                                    s = Replace(s, " ", ":")


                                                    ' A rate is produced only when both times parse, an
                                                    ' amount exists for today and an earlier reading was
                                                    ' found; otherwise the value stays empty.
                                                    If IsDate(Feld1W) = True And IsDate(s) = True And Feld2W <> "" And ByDate1String <> "" Then
                                                        Dim Feld3W1, Feld3W2 As Double
                                                        ' Day serial plus time fraction gives a point in
                                                        ' time. Today 45292 at 8:00 (0.3333) and the
                                                        ' previous reading 45291 at 6:00 (0.25) lie 26 hours
                                                        ' apart; an amount of 130 gives 130 / 26 * 24 = 120
                                                        ' per 24 hours.
                                                        Feld3W1 = CDbl(DatumWertString) + CDate(Feld1W).ToOADate
                                                        Feld3W2 = CDbl(ByDate1String) + CDate(s).ToOADate
                                                        Differenz = (Feld3W1 - Feld3W2) * 24   'Datum = Tage  24 Stunden

                                                        ' Gaps of 365 hours or more produce no value;
                                                        ' shorter gaps scale the amount to 24 hours.
                                                        If Differenz < 365 Then
                                                            sWertNeu = CStr(CDbl(Feld2W) / Differenz * 24)  ' Neuer Wert letzter Messpunkt
                                                        Else
                                                            sWertNeu = ""
                                                        End If

                                                    Else                ' Kein alter Wert davor

                                                        sWertNeu = ""
                                                    End If

                                                End If

                                            End If
                                        End If
                                    End If
                                End If
                            End If
                        End If

                        ' The result is written into the target row opened for this day and saved
                        ' with Update; an empty result leaves the cell empty so a later run can
                        ' try again.
                        If sWertNeu <> "" Then
                            rsDatenAdo2.Fields(DBNr).Value = sWertNeu
                            rsDatenAdo2.Update()
                        End If
                        rsDatenAdo2.Close()
                        rsDatenAdo2 = Nothing

                    End If
                    ' Cleared after every day so a result is never written to the following day
                    ' when that day's branches produce nothing.
                    sWertNeu = ""
                Next

            End If

            ' The tblBt recordset opened for this parameter is closed before the next parameter
            ' reopens it.
            rsBtAdo.Close()
            rsBtAdo = Nothing
        Next

        ' The bar is hidden once all parameters are done; it stays visible if an error leaves the
        ' method early.
        ToolStripProgressBar1.Visible = False

    End Sub

End Class
