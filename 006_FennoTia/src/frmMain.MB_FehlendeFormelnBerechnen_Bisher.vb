Imports OpcLabs.EasyOpc.DataAccess.OpcRelatedFormsTypeConverters
Imports System.Math
Imports ADODB

Partial Public Class frmMain
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Computes every parameter in tblBt that has a formula name (eFormel) for one day and writes
    ''' each result into that day's row. Only rows that already exist are filled. A stored value is
    ''' kept unless the matching overwrite checkbox is ticked. The whole list is processed twice:
    ''' pass 0 computes and saves, pass 1 runs the same code again so that a formula whose inputs
    ''' were only produced later in pass 0 can now find them.
    ''' </summary>
    Sub MB_FehlendeFormelnBerechnen_Bisher()

        ' The flag is copied into a local once and only chooses which controls supply the day. The
        ' overwrite check further down reads AusgabeMBFlag and AusgabeTBFlag directly, so the date
        ' source is fixed for the whole run, while the overwrite choice is decided again for every
        ' parameter.
        Dim AufrufdatumUeberTabelle As Boolean = AusgabeTBFlag
        Dim DatumStartZeitraum As Date
        Dim DatumEndeZeitraum As Date
        ' BYear, BMonth and BDay are the only outputs of this date block that the per-parameter
        ' loop uses. The loop rebuilds the day's serial from these three parts for every
        ' parameter, so all parameters in both passes work on the same single day.
        Dim BYear As Integer
        Dim BMonth As Integer
        Dim BDay As Integer
        ' Up to 401 formula parameters fit. Filling the array happens outside any Try, so a 402nd
        ' one raises an exception out of this method.
        Dim result(400) As String

        ' Both branches do the same work on different controls: pick a base date, optionally step
        ' back one day, then split the result into year, month and day. The rest of the method
        ' only sees these three parts and never reads the date controls again.
        If AufrufdatumUeberTabelle = True Then
            Dim bDatum As Date
            ' The date comes either from the table view's previous-day/current-day choice or from
            ' its date picker. The optional previous-day shift is applied after that.
            If cbWerteVortagUndAktutagTB.Checked = True Then bDatum = DatumFürVortagUndAktutagTB Else bDatum = DTPAbfrageDatumTB.Value
            If CBAufVortagTB.Checked = True Then bDatum = DateAdd(DateInterval.Day, -1, bDatum)
            ' The parts are taken after the optional step back, so the shift can cross a month or
            ' year boundary. For example, 1 March 2024 with the previous-day box ticked becomes 29
            ' February 2024, giving BYear 2024, BMonth 2 and BDay 29, and every formula then runs
            ' for that February day.
            BYear = bDatum.Year
            BMonth = bDatum.Month
            BDay = bDatum.Day
            ' The Date is built from a "1.month.year" string, so this conversion also depends on
            ' the current culture reading day before month.
            DatumStartZeitraum = "1." & BMonth & "." & BYear
            ' Day 0 of the following month is the last day of this month. For example,
            ' DateSerial(2024, 3, 0) is 29 February 2024, and DateSerial(2024, 13, 0) is 31
            ' December 2024.
            DatumEndeZeitraum = DateSerial(BYear, BMonth + 1, 0)
            Dim Tage As Integer = DaysInMonth(DatumStartZeitraum)


            Dim StartZeit As Integer = CDbl(DatumStartZeitraum.ToOADate)
            Dim EndeZeit As Integer = CDbl(DatumEndeZeitraum.ToOADate)

        Else
            Dim bDatum As Date
            ' Main-dialog call: the date comes from this picker, with the same optional shift back
            ' one day.
            bDatum = DTPAbfrageDatum.Value
            If CBAufVortag.Checked = True Then bDatum = DateAdd(DateInterval.Day, -1, bDatum)
            ' This is the same split as in the table-view branch. For example, a picker value of 1
            ' January 2024 with the previous-day box ticked gives BYear 2023, BMonth 12 and BDay
            ' 31.
            BYear = bDatum.Year
            BMonth = bDatum.Month
            BDay = bDatum.Day
            DatumStartZeitraum = "1." & BMonth & "." & BYear
            DatumEndeZeitraum = DateSerial(BYear, BMonth + 1, 0)
            Dim Tage As Integer = DaysInMonth(DatumStartZeitraum)


            Dim StartZeit As Integer = CDbl(DatumStartZeitraum.ToOADate)
            Dim EndeZeit As Integer = CDbl(DatumEndeZeitraum.ToOADate)

        End If


        ' This first read only collects the names of parameters with a formula. Their ParKatSort
        ' order becomes the order of calculation in both passes.
        rsBtAdo = dbOpenRs(Cn, "SELECT * FROM tblBt ORDER BY ParKatSort ASC ", ADODB.CursorTypeEnum.adOpenDynamic, ADODB.LockTypeEnum.adLockOptimistic, ADODB.CursorLocationEnum.adUseClient)


        ' On an empty tblBt, EOF is already true, so MoveFirst is not called and the loop body
        ' never runs. Zähler then stays 0, which later makes both passes do nothing.
        If rsBtAdo.EOF = False Then rsBtAdo.MoveFirst()
        ' Zähler is both the count of formula parameters found and the next free index in result.
        ' After the loop, the names sit in result(0) to result(Zähler − 1) in ParKatSort order.
        Dim Zähler As Integer = 0

        Do While Not rsBtAdo.EOF
            ' Appending "" turns DBNull into "", so a NULL formula counts the same as an empty one
            ' here and everywhere below.
            If rsBtAdo.Fields("eFormel").Value & "" <> "" Then
                ' Only the name is kept, not the row's other fields, because each pass rereads the
                ' full row by name. If two rows share a name, the later Find from MoveFirst always
                ' lands on the first of them, so that row is computed twice and the other row is
                ' never reached.
                Dim ParameterName As String = rsBtAdo.Fields("Parameter").Value & ""
                result(Zähler) = ParameterName
                Zähler += 1
            End If
            rsBtAdo.MoveNext()
        Loop
        ' The recordset is closed before the passes start, and each parameter reopens tblBt
        ' itself. This read is therefore a snapshot of the formula list only, and the list is not
        ' refreshed between pass 0 and pass 1.
        rsBtAdo.Close()
        rsBtAdo = Nothing

        ' The bar stays visible across both passes and is hidden again only after the second pass
        ' ends.
        ToolStripProgressBar1.Visible = True
        ' The progress bar counts formula parameters. ii stays below Zähler, so its value never
        ' exceeds the maximum, and with no formula parameters neither pass does anything.
        ToolStripProgressBar1.Maximum = Zähler
        ToolStripProgressBar1.Value = 0

        Dim ii As Integer = 0
        ' Durchlauf is 0 in the first pass and 1 in the second. It only changes the status text
        ' and ends the outer loop; the calculation itself is identical in both passes.
        Dim Durchlauf As Integer = 0

        ' All working variables live outside both loops. Those reset at the top of each parameter
        ' are cleared there. The rest, such as the input names, the factor, the formula text and
        ' BtKatID, are overwritten from the parameter's tblBt row before the formula branches read
        ' them.
        Dim BtID As String = ""
        Dim BtKatID As String = ""
        Dim BtZuweisungID As String = ""
        Dim BtZuweisungID2 As String = ""
        Dim BtZuweisungID3 As String = ""
        Dim BtZuweisungID4 As String = ""
        Dim BtZuweisungID5 As String = ""
        Dim VorgabeWert As String = ""
        Dim VorgabeWert2 As String = ""
        Dim VorgabeWert3 As String = ""
        Dim VorgabeWert4 As String = ""
        Dim VorgabeWert5 As String = ""
        Dim VorgabeWert6 As String = ""
        Dim BtAltID As String = ""
        Dim AltFaktor As String = ""
        Dim AltFaktor6 As String = ""
        Dim VorgabeFormel As String = ""
        Dim VorgabeEigeneFormel As String = ""
        Dim BtID6 As String = ""
        Dim FormelZuweisung As String = ""
        Dim AltErgMember As String = ""
        Dim BtZuweisungKatID As String = ""
        Dim BtZuweisung2KatID As String = ""
        Dim BtZuweisung3KatID As String = ""
        Dim BtZuweisung4KatID As String = ""
        Dim BtZuweisung5KatID As String = ""
        Dim BtZuweisung6KatID As String = ""
        ' ErgebnisString is the single channel to the database. Every formula branch leaves its
        ' result here as text, and the write step stores it only when it is non-empty, so an empty
        ' string means the row stays unchanged.
        Dim ErgebnisString As String = ""
        Dim Ergebnis As Double = 0
        Dim WertVond As String = ""
        Dim WertVond2 As String = ""
        Dim WertVond3 As String = ""
        Dim WertVond4 As String = ""
        Dim WertVond5 As String = ""
        Dim WertVond6 As String = ""
        ' TestWertChar holds the value already stored for the target parameter on the chosen day.
        ' It decides whether an existing value is kept and, with carry forward, is the preferred
        ' seed of the result.
        Dim TestWertChar As String = ""
        Dim ErgebnisHeute As String = ""
        ' VorWert is shared by several backward walks. Carry forward and Zählerstand read the
        ' target's own column, while Tagesdifferenz and 24h-Wert read an input's column. Each walk
        ' overwrites whatever an earlier one left in it.
        Dim VorWert As String = ""
        Dim Differenz As Double = 0
        Dim VarWert As String = ""

        ' VariablenString holds the semicolon-separated variable list for a user formula. It is
        ' read from every parameter's row, but only the Eigene Formel branch uses it.
        Dim VariablenString As String = ""
        ' The body always runs once, and the condition after it allows exactly one repeat, so the
        ' formula list is processed twice, first with Durchlauf 0 and then with 1.
        Do
            ' Every per-parameter input and result is reset first, so values from the previous
            ' parameter can never leak into an input slot that this formula leaves unused.
            For ii = 0 To Zähler - 1
                WertVond = ""
                WertVond2 = ""
                WertVond3 = ""
                WertVond4 = ""
                WertVond5 = ""
                WertVond6 = ""
                ErgebnisString = ""
                TestWertChar = ""
                BtID = ""
                BtZuweisungID = ""
                BtZuweisungID2 = ""
                BtZuweisungID3 = ""
                BtZuweisungID4 = ""
                BtZuweisungID5 = ""
                BtID6 = ""
                BtZuweisungKatID = ""
                BtZuweisung2KatID = ""
                BtZuweisung3KatID = ""
                BtZuweisung4KatID = ""
                BtZuweisung5KatID = ""
                BtZuweisung6KatID = ""
                Ergebnis = 0
                VorWert = ""
                ' Any exception for one parameter lands in the empty Catch at the end of the loop
                ' body. That parameter simply gets no new value in this pass and the loop
                ' continues. Exceptions include Find matching nothing (Fields read at EOF), a
                ' non-numeric string reaching CDbl, and a missing table or column.
                Try

                    ' The value is set from ii rather than stepped, so the bar jumps back to 0
                    ' when pass 1 starts. Because ii stops at Zähler − 1, the bar never shows full
                    ' before it is hidden.
                    ToolStripProgressBar1.Value = ii
                    ' Only the status text tells the passes apart. Pass 1 writes results exactly
                    ' like pass 0 whenever its checks allow.
                    If Durchlauf = 0 Then
                        ToolStripStatusLabel3.Text = "Berechnen und speichern... "
                    Else
                        ToolStripStatusLabel3.Text = "Verifiziere... "
                    End If
                    ' Repainting and DoEvents keep the status text and progress visible during the
                    ' long loop. DoEvents also lets other form events run between parameters.
                    Refresh()
                    System.Windows.Forms.Application.DoEvents()

                    Dim Parameter As String
                    ' Names come from the snapshot array. A parameter added to tblBt while this
                    ' runs is not computed, and a renamed one makes the Find below match nothing,
                    ' so that parameter is skipped.
                    Parameter = result(ii)

                    ' tblBt is reopened for each parameter because the Find calls below move its
                    ' cursor to each input parameter in turn.
                    rsBtAdo = dbOpenRs(Cn, "SELECT * FROM tblBt ORDER BY ParKatSort ASC ", ADODB.CursorTypeEnum.adOpenDynamic, ADODB.LockTypeEnum.adLockOptimistic, ADODB.CursorLocationEnum.adUseClient)
                    If rsBtAdo.EOF = False Then rsBtAdo.MoveFirst()
                    ' Find searches forward from the current row, which is why MoveFirst comes
                    ' first. A name that matches no row leaves the recordset at EOF, the next
                    ' Fields read throws, and the parameter is skipped.
                    rsBtAdo.Find("Parameter = '" & Parameter & "' ")

                    ' BtID and BtKatID name the target: BtKatID is the data table and BtID the
                    ' column in it. Together they drive the read of the day's stored value, the
                    ' carry-forward and Zählerstand walks over the target's own history, and the
                    ' final write.
                    BtID = rsBtAdo.Fields("DBNr").Value & ""
                    BtKatID = rsBtAdo.Fields("KatID").Value & ""
                    ' A parameter with DBNr "36" is never calculated here. Neither is one without
                    ' a KatID, since there is no table to write into. The jump to naechster also
                    ' bypasses the cleanup at weiter.
                    If BtID = "36" Or BtKatID = "" Then
                        ' The tblBt recordset opened for this parameter is closed here directly,
                        ' because the jump that follows lands past the point where it would
                        ' otherwise be closed.
                        rsBtAdo.Close()
                        rsBtAdo = Nothing
                        GoTo naechster
                    End If

                    ' eTyp controls two behaviours. "1" seeds the result with the latest earlier
                    ' non-empty value (carry forward). "2" excludes the Tagesdifferenz branch.
                    ' Empty is treated as "0", which does neither.
                    AltErgMember = rsBtAdo.Fields("eTyp").Value & ""
                    If AltErgMember = "" Then
                        AltErgMember = "0"
                    End If

                    ' In English mode, stored decimal commas are turned into dots so that CDbl
                    ' parses them under that culture. For example, "0,8" becomes "0.8".
                    If Sprache = "e" Then
                        ' AltFaktor6 carries the BBVolumen field, not a factor. Only Schlammalter
                        ' and the Multiplikation group read it, as the volume V.
                        AltFaktor = Replace(rsBtAdo.Fields("eFormelFaktor").Value & "", ",", ".")
                        AltFaktor6 = Replace(rsBtAdo.Fields("BBVolumen").Value & "", ",", ".")
                    Else
                        AltFaktor = rsBtAdo.Fields("eFormelFaktor").Value & ""
                        AltFaktor6 = rsBtAdo.Fields("BBVolumen").Value & ""
                    End If

                    ' Every formula multiplies by this factor, so empty or "0" becomes "1" to keep
                    ' it from zeroing every result. Only the exact text "0" is caught.
                    If AltFaktor = "" Or AltFaktor = "0" Then
                        AltFaktor = "1"
                    End If

                    ' VorgabeFormel is compared by exact text against the formula names below. A
                    ' name that matches no branch runs through the whole chain untouched and
                    ' writes only a carry-forward value, if there is one.
                    VorgabeFormel = rsBtAdo.Fields("eFormel").Value & ""

                    If VorgabeFormel <> "" Then FormelZuweisung = "1"

                    ' The six eFormelToParameter fields hold the names of input parameters, not
                    ' their values. Each branch turns a name into a DBNr column and a KatID table
                    ' with a Find in tblBt before it reads the day's value.
                    VorgabeWert = rsBtAdo.Fields("eFormelToParameter").Value & ""
                    VorgabeWert2 = rsBtAdo.Fields("eFormelToParameter2").Value & ""
                    VorgabeWert3 = rsBtAdo.Fields("eFormelToParameter3").Value & ""
                    VorgabeWert4 = rsBtAdo.Fields("eFormelToParameter4").Value & ""
                    VorgabeWert5 = rsBtAdo.Fields("eFormelToParameter5").Value & ""
                    VorgabeWert6 = rsBtAdo.Fields("eFormelToParameter6").Value & ""
                    BtAltID = rsBtAdo.Fields("ParameterZuweisung").Value & ""
                    ' The own-formula text and its variable list are read for every parameter but
                    ' only matter to the Eigene Formel branch. A non-empty own-formula text also
                    ' keeps a parameter out of the early skip below, even when all six input slots
                    ' are empty.
                    VorgabeEigeneFormel = rsBtAdo.Fields("eEigeneFormel").Value & ""
                    VariablenString = rsBtAdo.Fields("eEigeneFormelVar").Value & ""


                    ' A formula with no input parameters, no own formula and a neutral factor has
                    ' nothing to work on, so it is skipped before any table is opened.
                    If VorgabeFormel <> "" Then
                        FormelZuweisung = "1"
                        ' For example, a Summe with no inputs and an empty factor is skipped here.
                        ' The same Summe with factor 2 passes this test, goes on to read the
                        ' target row, and only later ends with an empty result because all its
                        ' inputs are missing.
                        If VorgabeWert = "" And
                            VorgabeWert2 = "" And
                            VorgabeWert3 = "" And
                            VorgabeWert4 = "" And
                            VorgabeWert5 = "" And
                            VorgabeWert6 = "" And
                            VorgabeEigeneFormel = "" And
                            AltFaktor = "1" Then
                            FormelZuweisung = "0"
                            GoTo weiter
                        End If
                    End If





                    'DATUM IN EXCELLWERT WANDELN
                    Dim sDatum As String = BDay & "." & BMonth & "." & BYear
                    ' The Date is built from its parts, so the result does not depend on the
                    ' current culture's date order or separator.
                    Dim dDatum As Date = DateSerial(BYear, BMonth, BDay)
                    ' ToOADate gives the OLE Automation serial day used as the key in DatumWert.
                    ' For example, 1 January 2024 gives 45292. Because dDatum has no time part,
                    ' the value is a whole number, and its string form contains no decimal
                    ' separator in any culture. Every DatumWert lookup below depends on that.
                    Dim sDatumExcell As String = dDatum.ToOADate
                    Dim lDatumExcell As Integer = CInt(sDatumExcell) + 31
                    Dim sDatumExcellToString = lDatumExcell.ToString

                    ' Opens only the target parameter's own column for the day's row. The table
                    ' name comes from KatID and the column name from DBNr. The recordset stays
                    ' open until the result is written at the end.
                    rsDatenAdo2 = dbOpenRs(Cn, "SELECT DatumWert, [" & BtID & "] FROM " & BtKatID & " WHERE DatumWert = '" & sDatumExcell & "' order by DatumWert", ADODB.CursorTypeEnum.adOpenDynamic, ADODB.LockTypeEnum.adLockOptimistic, ADODB.CursorLocationEnum.adUseClient)
                    ' If the day has no row in the target table, nothing is computed and nothing
                    ' is created; the jump goes straight to cleanup.
                    If rsDatenAdo2.EOF = False Then
                        ' In English mode the stored comma is replaced with a dot. TestWertChar
                        ' may become the result through carry forward, and the final write turns
                        ' that dot back into a comma.
                        If Sprache = "e" Then
                            TestWertChar = rsDatenAdo2.Fields(BtID).Value & ""
                            If TestWertChar <> "" Then
                                TestWertChar = Replace(TestWertChar, ",", ".")
                            End If
                        Else
                            TestWertChar = rsDatenAdo2.Fields(BtID).Value & ""
                        End If
                        ' Which overwrite checkbox applies depends on the calling mode. If neither
                        ' AusgabeMBFlag nor AusgabeTBFlag is set, an existing value is never
                        ' protected and gets recomputed and overwritten.
                        If AusgabeMBFlag = True Then

                            ' With AusgabeMBFlag set, CBWertÜberschreiben decides. If it is
                            ' unticked and a value is already stored, the parameter is left alone.
                            ' If it is ticked, the stored value is recomputed and may be replaced.
                            If CBWertÜberschreiben.Checked = False Then
                                If TestWertChar <> "" Then
                                    GoTo weiter
                                End If
                            End If
                        Else

                            ' AusgabeTBFlag is only checked when AusgabeMBFlag is False, so with
                            ' both flags set the CBWertÜberschreiben box alone decides.
                            If AusgabeTBFlag = True Then

                                ' Here cbMBWertÜberschreiben plays the same role: if it is
                                ' unticked, a non-empty stored value for this day is kept.
                                If cbMBWertÜberschreiben.Checked = False Then
                                    If TestWertChar <> "" Then
                                        GoTo weiter
                                    End If
                                End If

                            End If
                        End If

                    Else
                        ' rsDatenAdo2 is open but empty at this point. The cleanup closes it, so
                        ' the target recordset is released whether or not the day's row exists.
                        GoTo weiter
                    End If

                    VorWert = ""
                    ' The previous value is found by walking backwards from the last row before
                    ' today until a non-empty entry appears. Rows with an empty column are
                    ' skipped, not treated as zero.
                    If AltErgMember = "1" Then
                        ' The WHERE clause keeps only rows dated before the day, and the ORDER BY
                        ' sorts them ascending. MoveLast therefore puts the cursor on the nearest
                        ' earlier row, and the walk below only ever moves back in time.
                        rsDatenAdo = dbOpenRs(Cn, "SELECT DatumWert, [" & BtID & "] FROM " & BtKatID & " WHERE DatumWert < '" & sDatumExcell & "'  order by DatumWert", ADODB.CursorTypeEnum.adOpenDynamic, ADODB.LockTypeEnum.adLockOptimistic, ADODB.CursorLocationEnum.adUseClient)
                        ' With no earlier rows the recordset is empty and BOF and EOF are both
                        ' true. The walk is then not entered and VorWert stays empty.
                        If rsDatenAdo.EOF = False Then
                            rsDatenAdo.MoveLast()
                        End If
                        ' For example, suppose the earlier rows are 45290 holding "12" and 45291
                        ' holding nothing. The walk starts at 45291, skips its empty value, moves
                        ' back to 45290 and stops with VorWert "12". If every earlier value is
                        ' empty, MovePrevious passes the first row, BOF becomes true, and VorWert
                        ' ends empty.
                        Do While Not rsDatenAdo.BOF
                            If rsDatenAdo.EOF = False Then
                                If Sprache = "e" Then
                                    VorWert = Replace(rsDatenAdo.Fields(BtID).Value & "", ",", ".")
                                Else
                                    VorWert = rsDatenAdo.Fields(BtID).Value & ""
                                End If
                                If VorWert <> "" Then
                                    Exit Do
                                End If
                            Else
                                Exit Do
                            End If
                            rsDatenAdo.MovePrevious()
                        Loop
                        ' The history recordset is closed before the result is seeded, so only
                        ' rsDatenAdo2 and rsBtAdo stay open when the formula branches start.
                        rsDatenAdo.Close()
                        rsDatenAdo = Nothing
                        ' With carry forward, the value already stored today wins; otherwise the
                        ' most recent earlier value is used. A later formula branch may still
                        ' replace this. For example, Summe with all inputs empty sets it back to
                        ' "".
                        If TestWertChar <> "" Then
                            ErgebnisString = TestWertChar
                        Else
                            ErgebnisString = VorWert
                        End If
                    End If

                    If AltErgMember <> "2" Then

                        ' Counter difference: today's reading of the input minus its most recent
                        ' earlier non-empty reading, multiplied by the factor. For example, 1250 −
                        ' 1200 = 50 × factor. The backward variant negates the difference and does
                        ' not apply the factor: 800 − 850 = −50 gives 50.
                        If VorgabeFormel = "Tagesdifferenz" Or VorgabeFormel = "Tagesdifferenz (Rückwärtszähler)" Then
                            ' These resets matter because ErgebnisHeute is not cleared at the top
                            ' of each parameter, and this branch tests it after the read.
                            WertVond = ""
                            WertVond2 = ""
                            WertVond3 = ""
                            WertVond4 = ""
                            ErgebnisHeute = ""

                            ' Only the first input slot is used. With that slot empty the branch
                            ' changes nothing, so the result stays at the carry-forward value or
                            ' empty.
                            If VorgabeWert <> "" Then
                                ' The input's DBNr and KatID are stored in the second-slot
                                ' variables, but in this branch they refer to the first slot's
                                ' parameter.
                                If rsBtAdo.EOF = False Then rsBtAdo.MoveFirst()
                                rsBtAdo.Find("Parameter = '" & VorgabeWert & "' ")
                                BtZuweisungID2 = rsBtAdo.Fields("DBNr").Value & ""
                                BtZuweisung2KatID = rsBtAdo.Fields("KatID").Value & ""


                                ' The whole input table is opened and then searched for today's
                                ' row. Finding no row leaves the result empty.
                                rsDatenAdo = dbOpenRsTBL(Cn, BtZuweisung2KatID, ADODB.CursorTypeEnum.adOpenDynamic, ADODB.LockTypeEnum.adLockOptimistic, ADODB.CursorLocationEnum.adUseClient)

                                ' MoveFirst before Find follows the same forward-search rule as in
                                ' tblBt. On an empty input table, EOF stays true and the branch
                                ' below clears the result.
                                If rsDatenAdo.EOF = False Then rsDatenAdo.MoveFirst()

                                ' LIKE without wildcard characters matches only the exact serial
                                ' string, so this behaves as an equality test on DatumWert.
                                rsDatenAdo.Find("DatumWert LIKE '" & sDatumExcell & "'")

                                ' A missing row for the day clears the result, so in this case
                                ' even a carry-forward value is not written.
                                If rsDatenAdo.EOF = True Then
                                    ErgebnisString = ""
                                    rsDatenAdo.Close()
                                    rsDatenAdo = Nothing
                                Else
                                    ' Today's reading is taken before the full-table recordset is
                                    ' closed. The same variable is then reopened on the earlier
                                    ' rows of the input's own column.
                                    ErgebnisHeute = rsDatenAdo.Fields(BtZuweisungID2).Value & ""
                                    If Sprache = "e" Then ErgebnisHeute = Replace(ErgebnisHeute, ",", ".")
                                    rsDatenAdo.Close()
                                    rsDatenAdo = Nothing
                                    ' The walk reads the input's column in the input's table, not
                                    ' the target's, so the difference is taken between two
                                    ' readings of the same input. VorWert is overwritten here,
                                    ' replacing whatever the carry-forward walk left in it.
                                    rsDatenAdo = dbOpenRs(Cn, "SELECT DatumWert, [" & BtZuweisungID2 & "] FROM " & BtZuweisung2KatID & " WHERE DatumWert < '" & sDatumExcell & "' order by DatumWert", ADODB.CursorTypeEnum.adOpenDynamic, ADODB.LockTypeEnum.adLockOptimistic, ADODB.CursorLocationEnum.adUseClient)

                                    If rsDatenAdo.EOF = False Then
                                        rsDatenAdo.MoveLast()
                                    End If

                                    Do While Not rsDatenAdo.BOF
                                        If rsDatenAdo.EOF = False Then
                                            If Sprache = "e" Then
                                                VorWert = Replace(rsDatenAdo.Fields(BtZuweisungID2).Value & "", ",", ".")
                                            Else
                                                VorWert = rsDatenAdo.Fields(BtZuweisungID2).Value & ""
                                            End If
                                            If VorWert <> "" Then
                                                Exit Do
                                            End If
                                        Else
                                            Exit Do
                                        End If
                                        rsDatenAdo.MovePrevious()
                                    Loop

                                    rsDatenAdo.Close()
                                    rsDatenAdo = Nothing

                                    ' If there is no earlier reading, the empty ElseIf branch
                                    ' leaves ErgebnisString as it was. That may be the
                                    ' carry-forward value from above, or "".
                                    If ErgebnisHeute = "" Then
                                        ErgebnisString = ""
                                    ElseIf VorWert = "" Then
                                    Else

                                        ' A reading that is not numeric makes CDbl throw, and the
                                        ' outer Catch skips the parameter for this pass.
                                        Differenz = CDbl(ErgebnisHeute) - CDbl(VorWert)

                                        If VorgabeFormel = "Tagesdifferenz (Rückwärtszähler)" Then
                                            ' If the counter rose instead, for example from 800 to
                                            ' 850, Differenz is 50 and the stored result is −50.
                                            ErgebnisString = Differenz * -1
                                        Else
                                            ' For example, readings of 1200 and 1250 with factor
                                            ' 0,5 give 50 × 0,5 = 25.
                                            ErgebnisString = Differenz * CDbl(AltFaktor)
                                        End If

                                    End If
                                End If

                            End If


                        End If
                    End If

                    ' Running counter: the parameter's own latest earlier value plus today's
                    ' input, then the sum times the factor. For example, 1000 + 25 = 1025 with
                    ' factor 1, or 2050 with factor 2. This branch runs regardless of eTyp.
                    If VorgabeFormel = "Zählerstand erzeugen" Then


                        ' Only the first slot is used. Today's increment comes from the input
                        ' parameter's table, while the running total comes from the target's own
                        ' earlier values.
                        If VorgabeWert <> "" Then
                            If rsBtAdo.EOF = False Then rsBtAdo.MoveFirst()
                            rsBtAdo.Find("Parameter = '" & VorgabeWert & "' ")
                            BtZuweisungID2 = rsBtAdo.Fields("DBNr").Value & ""
                            BtZuweisung2KatID = rsBtAdo.Fields("KatID").Value & ""

                            rsDatenAdo = dbOpenRsTBL(Cn, BtZuweisung2KatID, ADODB.CursorTypeEnum.adOpenDynamic, ADODB.LockTypeEnum.adLockOptimistic, ADODB.CursorLocationEnum.adUseClient)

                            If rsDatenAdo.EOF = False Then rsDatenAdo.MoveFirst()

                            rsDatenAdo.Find("DatumWert LIKE '" & sDatumExcell & "'")

                            ' With no row for the input on this day, the result is cleared,
                            ' including any carry-forward value. The chain then continues with an
                            ' empty ErgebnisString.
                            If rsDatenAdo.EOF = True Then
                                ErgebnisString = ""
                                rsDatenAdo.Close()
                                rsDatenAdo = Nothing
                            Else
                                If Sprache = "e" Then
                                    ErgebnisHeute = Replace(rsDatenAdo.Fields(BtZuweisungID2).Value & "", ",", ".")
                                Else
                                    ErgebnisHeute = rsDatenAdo.Fields(BtZuweisungID2).Value & ""
                                End If

                                rsDatenAdo.Close()
                                rsDatenAdo = Nothing
                                ' This walk reads the target's own column in BtKatID. VorWert is
                                ' therefore the last running total written for this parameter
                                ' before the day, not the input's history.
                                rsDatenAdo = dbOpenRs(Cn, "SELECT DatumWert, [" & BtID & "] FROM " & BtKatID & " WHERE DatumWert < '" & sDatumExcell & "' order by DatumWert", ADODB.CursorTypeEnum.adOpenDynamic, ADODB.LockTypeEnum.adLockOptimistic, ADODB.CursorLocationEnum.adUseClient)
                                If rsDatenAdo.EOF = False Then
                                    rsDatenAdo.MoveLast()
                                End If

                                Do While Not rsDatenAdo.BOF
                                    If rsDatenAdo.EOF = False Then
                                        If Sprache = "e" Then
                                            VorWert = Replace(rsDatenAdo.Fields(BtID).Value & "", ",", ".")
                                        Else
                                            VorWert = rsDatenAdo.Fields(BtID).Value & ""
                                        End If
                                        If VorWert <> "" Then
                                            Exit Do
                                        End If
                                    Else
                                        Exit Do
                                    End If
                                    rsDatenAdo.MovePrevious()
                                Loop

                                rsDatenAdo.Close()
                                rsDatenAdo = Nothing

                                ' On the first day with no earlier own value, only VorWert is set,
                                ' not ErgebnisString. Nothing new is written from this branch on
                                ' that day.
                                If VorWert = "" Then
                                    VorWert = ErgebnisHeute
                                Else

                                    If ErgebnisHeute <> "" Then
                                        Ergebnis = CDbl(VorWert) + CDbl(ErgebnisHeute)
                                        ErgebnisString = Ergebnis * CDbl(AltFaktor)
                                        ' The jump skips the remaining formula chain, which could
                                        ' not match this formula name anyway, and goes straight to
                                        ' the write.
                                        GoTo FormelBerechnung
                                    Else
                                        ' Without today's input the result is cleared. None of the
                                        ' remaining formula names can match, so nothing is written
                                        ' for this parameter.
                                        ErgebnisString = ""
                                    End If

                                End If

                            End If

                        End If
                    End If

                    ' Sum of up to six inputs. Missing inputs count as 0, and only when all six
                    ' are missing is the result empty. For example, 3 + (missing) + 4,5 = 7,5,
                    ' then times the factor.
                    If VorgabeFormel = "Summe" Then

                        ' The slots are resolved one by one, each starting again from the first
                        ' row, because the named parameters need not appear in ParKatSort order. A
                        ' name that is missing from tblBt makes the Fields read throw, and then
                        ' the whole parameter is skipped rather than that slot being counted as 0.
                        If VorgabeWert <> "" Then
                            If rsBtAdo.EOF = False Then rsBtAdo.MoveFirst()
                            rsBtAdo.Find("Parameter = '" & VorgabeWert & "' ")
                            BtZuweisungID = rsBtAdo.Fields("DBNr").Value & ""
                            BtZuweisungKatID = rsBtAdo.Fields("KatID").Value & ""
                        End If
                        If VorgabeWert2 <> "" Then
                            If rsBtAdo.EOF = False Then rsBtAdo.MoveFirst()
                            rsBtAdo.Find("Parameter = '" & VorgabeWert2 & "' ")
                            BtZuweisungID2 = rsBtAdo.Fields("DBNr").Value & ""
                            BtZuweisung2KatID = rsBtAdo.Fields("KatID").Value & ""
                        End If
                        If VorgabeWert3 <> "" Then
                            If rsBtAdo.EOF = False Then rsBtAdo.MoveFirst()
                            rsBtAdo.Find("Parameter = '" & VorgabeWert3 & "' ")
                            BtZuweisungID3 = rsBtAdo.Fields("DBNr").Value & ""
                            BtZuweisung3KatID = rsBtAdo.Fields("KatID").Value & ""
                        End If
                        If VorgabeWert4 <> "" Then
                            If rsBtAdo.EOF = False Then rsBtAdo.MoveFirst()
                            rsBtAdo.Find("Parameter = '" & VorgabeWert4 & "' ")
                            BtZuweisungID4 = rsBtAdo.Fields("DBNr").Value & ""
                            BtZuweisung4KatID = rsBtAdo.Fields("KatID").Value & ""
                        End If
                        If VorgabeWert5 <> "" Then
                            If rsBtAdo.EOF = False Then rsBtAdo.MoveFirst()
                            rsBtAdo.Find("Parameter = '" & VorgabeWert5 & "' ")
                            BtZuweisungID5 = rsBtAdo.Fields("DBNr").Value & ""
                            BtZuweisung5KatID = rsBtAdo.Fields("KatID").Value & ""
                        End If
                        If VorgabeWert6 <> "" Then
                            If rsBtAdo.EOF = False Then rsBtAdo.MoveFirst()
                            rsBtAdo.Find("Parameter = '" & VorgabeWert6 & "' ")
                            ' The sixth slot keeps its column name in BtID6, and the read for slot
                            ' 6 below uses it.
                            BtID6 = rsBtAdo.Fields("DBNr").Value & ""
                            BtZuweisung6KatID = rsBtAdo.Fields("KatID").Value & ""
                        End If

                        ' An input slot is read only if its parameter was found above. Otherwise
                        ' its KatID variable stays at the "" set at the top of the loop.
                        If BtZuweisungKatID <> "" Then
                            ' Each input opens its whole table and closes it again. A Summe with
                            ' six inputs therefore opens six tables per parameter in every pass.
                            rsDatenAdo = dbOpenRsTBL(Cn, BtZuweisungKatID, ADODB.CursorTypeEnum.adOpenDynamic, ADODB.LockTypeEnum.adLockOptimistic, ADODB.CursorLocationEnum.adUseClient)
                            If rsDatenAdo.EOF = False Then rsDatenAdo.MoveFirst()
                            rsDatenAdo.Find("DatumWert LIKE '" & sDatumExcell & "'")
                            ' If the day's row is missing in an input table, the slot stays empty.
                            ' The padding below turns it into 0 unless all slots are empty.
                            If rsDatenAdo.EOF = False Then
                                If Sprache = "e" Then
                                    WertVond = Replace(rsDatenAdo.Fields(BtZuweisungID).Value & "", ",", ".")
                                Else
                                    WertVond = rsDatenAdo.Fields(BtZuweisungID).Value & ""
                                End If
                            End If
                            rsDatenAdo.Close()
                            rsDatenAdo = Nothing
                        End If
                        If BtZuweisung2KatID <> "" Then
                            rsDatenAdo = dbOpenRsTBL(Cn, BtZuweisung2KatID, ADODB.CursorTypeEnum.adOpenDynamic, ADODB.LockTypeEnum.adLockOptimistic, ADODB.CursorLocationEnum.adUseClient)
                            If rsDatenAdo.EOF = False Then rsDatenAdo.MoveFirst()
                            rsDatenAdo.Find("DatumWert LIKE '" & sDatumExcell & "'")
                            If rsDatenAdo.EOF = False Then
                                If Sprache = "e" Then
                                    WertVond2 = Replace(rsDatenAdo.Fields(BtZuweisungID2).Value & "", ",", ".")
                                Else
                                    WertVond2 = rsDatenAdo.Fields(BtZuweisungID2).Value & ""
                                End If
                            End If
                            rsDatenAdo.Close()
                            rsDatenAdo = Nothing
                        End If

                        If BtZuweisung3KatID <> "" Then
                            rsDatenAdo = dbOpenRsTBL(Cn, BtZuweisung3KatID, ADODB.CursorTypeEnum.adOpenDynamic, ADODB.LockTypeEnum.adLockOptimistic, ADODB.CursorLocationEnum.adUseClient)
                            If rsDatenAdo.EOF = False Then rsDatenAdo.MoveFirst()
                            rsDatenAdo.Find("DatumWert LIKE '" & sDatumExcell & "'")
                            If rsDatenAdo.EOF = False Then
                                If Sprache = "e" Then
                                    WertVond3 = Replace(rsDatenAdo.Fields(BtZuweisungID3).Value & "", ",", ".")
                                Else
                                    WertVond3 = rsDatenAdo.Fields(BtZuweisungID3).Value & ""
                                End If
                            End If
                            rsDatenAdo.Close()
                            rsDatenAdo = Nothing
                        End If

                        If BtZuweisung4KatID <> "" Then
                            rsDatenAdo = dbOpenRsTBL(Cn, BtZuweisung4KatID, ADODB.CursorTypeEnum.adOpenDynamic, ADODB.LockTypeEnum.adLockOptimistic, ADODB.CursorLocationEnum.adUseClient)
                            If rsDatenAdo.EOF = False Then rsDatenAdo.MoveFirst()
                            rsDatenAdo.Find("DatumWert LIKE '" & sDatumExcell & "'")
                            If rsDatenAdo.EOF = False Then
                                If Sprache = "e" Then
                                    WertVond4 = Replace(rsDatenAdo.Fields(BtZuweisungID4).Value & "", ",", ".")
                                Else
                                    WertVond4 = rsDatenAdo.Fields(BtZuweisungID4).Value & ""
                                End If
                            End If
                            rsDatenAdo.Close()
                            rsDatenAdo = Nothing
                        End If
                        If BtZuweisung5KatID <> "" Then
                            rsDatenAdo = dbOpenRsTBL(Cn, BtZuweisung5KatID, ADODB.CursorTypeEnum.adOpenDynamic, ADODB.LockTypeEnum.adLockOptimistic, ADODB.CursorLocationEnum.adUseClient)
                            If rsDatenAdo.EOF = False Then rsDatenAdo.MoveFirst()
                            rsDatenAdo.Find("DatumWert LIKE '" & sDatumExcell & "'")
                            If rsDatenAdo.EOF = False Then
                                If Sprache = "e" Then
                                    WertVond5 = Replace(rsDatenAdo.Fields(BtZuweisungID5).Value & "", ",", ".")
                                Else
                                    WertVond5 = rsDatenAdo.Fields(BtZuweisungID5).Value & ""
                                End If
                            End If
                            rsDatenAdo.Close()
                            rsDatenAdo = Nothing
                        End If
                        If BtZuweisung6KatID <> "" Then
                            rsDatenAdo = dbOpenRsTBL(Cn, BtZuweisung6KatID, ADODB.CursorTypeEnum.adOpenDynamic, ADODB.LockTypeEnum.adLockOptimistic, ADODB.CursorLocationEnum.adUseClient)
                            If rsDatenAdo.EOF = False Then rsDatenAdo.MoveFirst()
                            rsDatenAdo.Find("DatumWert LIKE '" & sDatumExcell & "'")
                            If rsDatenAdo.EOF = False Then
                                If Sprache = "e" Then
                                    WertVond6 = Replace(rsDatenAdo.Fields(BtID6).Value & "", ",", ".")
                                Else
                                    WertVond6 = rsDatenAdo.Fields(BtID6).Value & ""
                                End If
                            End If
                            rsDatenAdo.Close()
                            rsDatenAdo = Nothing
                        End If

                        ' With every input missing, the result is cleared explicitly, which also
                        ' discards any carry-forward value.
                        If WertVond = "" And WertVond2 = "" And WertVond3 = "" And WertVond4 = "" And WertVond5 = "" And WertVond6 = "" Then
                            ErgebnisString = ""
                        Else
                            ' Padding with "0" happens only after the all-empty test, so a single
                            ' present input is enough for a result. For example, if only slot 2
                            ' holds 5, the result is 5 times the factor.
                            If WertVond = "" Then
                                WertVond = "0"
                            End If
                            If WertVond2 = "" Then
                                WertVond2 = "0"
                            End If
                            If WertVond3 = "" Then
                                WertVond3 = "0"
                            End If
                            If WertVond4 = "" Then
                                WertVond4 = "0"
                            End If
                            If WertVond5 = "" Then
                                WertVond5 = "0"
                            End If
                            If WertVond6 = "" Then
                                WertVond6 = "0"
                            End If

                            ' Outside English mode the stored text is parsed with the current
                            ' culture, so a comma value such as "4,5" reads as four and a half
                            ' only where the comma is the decimal separator.
                            Ergebnis = CDbl(WertVond) +
                        CDbl(WertVond2) +
                        CDbl(WertVond3) +
                        CDbl(WertVond4) +
                        CDbl(WertVond5) +
                        CDbl(WertVond6)


                            ' Assigning the Double to ErgebnisString formats it with the current
                            ' culture. That text is what the write step stores or converts.
                            ErgebnisString = Ergebnis * CDbl(AltFaktor)

                        End If
                    Else

                        ' A − B − C, with missing inputs counted as 0. For example, 100 − 30 −
                        ' (missing) = 70, then times the factor.
                        If VorgabeFormel = "Differenz" Then
                            ' Only the first three slots are read; slots four to six are ignored
                            ' for this formula even when they are filled.
                            If VorgabeWert <> "" Then
                                If rsBtAdo.EOF = False Then rsBtAdo.MoveFirst()
                                rsBtAdo.Find("Parameter = '" & VorgabeWert & "' ")
                                BtZuweisungID = rsBtAdo.Fields("DBNr").Value & ""
                                BtZuweisungKatID = rsBtAdo.Fields("KatID").Value & ""
                            End If
                            If VorgabeWert2 <> "" Then
                                If rsBtAdo.EOF = False Then rsBtAdo.MoveFirst()
                                rsBtAdo.Find("Parameter = '" & VorgabeWert2 & "' ")
                                BtZuweisungID2 = rsBtAdo.Fields("DBNr").Value & ""
                                BtZuweisung2KatID = rsBtAdo.Fields("KatID").Value & ""
                            End If
                            If VorgabeWert3 <> "" Then
                                If rsBtAdo.EOF = False Then rsBtAdo.MoveFirst()
                                rsBtAdo.Find("Parameter = '" & VorgabeWert3 & "' ")
                                BtZuweisungID3 = rsBtAdo.Fields("DBNr").Value & ""
                                BtZuweisung3KatID = rsBtAdo.Fields("KatID").Value & ""
                            End If

                            If BtZuweisungKatID <> "" Then
                                rsDatenAdo = dbOpenRsTBL(Cn, BtZuweisungKatID, ADODB.CursorTypeEnum.adOpenDynamic, ADODB.LockTypeEnum.adLockOptimistic, ADODB.CursorLocationEnum.adUseClient)
                                If rsDatenAdo.EOF = False Then rsDatenAdo.MoveFirst()
                                rsDatenAdo.Find("DatumWert LIKE '" & sDatumExcell & "'")
                                If rsDatenAdo.EOF = False Then
                                    If Sprache = "e" Then
                                        WertVond = Replace(rsDatenAdo.Fields(BtZuweisungID).Value & "", ",", ".")
                                    Else
                                        WertVond = rsDatenAdo.Fields(BtZuweisungID).Value & ""
                                    End If
                                End If
                                rsDatenAdo.Close()
                                rsDatenAdo = Nothing
                            End If
                            If BtZuweisung2KatID <> "" Then
                                rsDatenAdo = dbOpenRsTBL(Cn, BtZuweisung2KatID, ADODB.CursorTypeEnum.adOpenDynamic, ADODB.LockTypeEnum.adLockOptimistic, ADODB.CursorLocationEnum.adUseClient)
                                If rsDatenAdo.EOF = False Then rsDatenAdo.MoveFirst()
                                rsDatenAdo.Find("DatumWert LIKE '" & sDatumExcell & "'")
                                If rsDatenAdo.EOF = False Then
                                    If Sprache = "e" Then
                                        WertVond2 = Replace(rsDatenAdo.Fields(BtZuweisungID2).Value & "", ",", ".")
                                    Else
                                        WertVond2 = rsDatenAdo.Fields(BtZuweisungID2).Value & ""
                                    End If
                                End If
                                rsDatenAdo.Close()
                                rsDatenAdo = Nothing
                            End If
                            If BtZuweisung3KatID <> "" Then
                                rsDatenAdo = dbOpenRsTBL(Cn, BtZuweisung3KatID, ADODB.CursorTypeEnum.adOpenDynamic, ADODB.LockTypeEnum.adLockOptimistic, ADODB.CursorLocationEnum.adUseClient)
                                If rsDatenAdo.EOF = False Then rsDatenAdo.MoveFirst()
                                rsDatenAdo.Find("DatumWert LIKE '" & sDatumExcell & "'")
                                If rsDatenAdo.EOF = False Then
                                    If Sprache = "e" Then
                                        WertVond3 = Replace(rsDatenAdo.Fields(BtZuweisungID3).Value & "", ",", ".")
                                    Else
                                        WertVond3 = rsDatenAdo.Fields(BtZuweisungID3).Value & ""
                                    End If
                                End If
                                rsDatenAdo.Close()
                                rsDatenAdo = Nothing
                            End If


                            ' With all three inputs missing there is no result. Otherwise each
                            ' missing slot counts as 0, so a missing first input yields a negative
                            ' value, for example 0 − 30 − 5 = −35.
                            If WertVond = "" And WertVond2 = "" And WertVond3 = "" Then
                                ErgebnisString = ""
                            Else
                                If WertVond = "" Then
                                    WertVond = "0"
                                End If
                                If WertVond2 = "" Then
                                    WertVond2 = "0"
                                End If
                                If WertVond3 = "" Then
                                    WertVond3 = "0"
                                End If

                                Ergebnis = CDbl(WertVond) - CDbl(WertVond2) - CDbl(WertVond3)


                                ' The factor is applied after the subtraction, so 70 with factor 2
                                ' is stored as 140.
                                ErgebnisString = Ergebnis * CDbl(AltFaktor)

                            End If


                        Else

                            ' Sum_Diff is A + B − C and Diff_Sum is A − (B + C). For example, with
                            ' A = 10, B = 4, C = 3 they give 11 and 3.
                            If VorgabeFormel = "Sum_Diff" Or VorgabeFormel = "Diff_Sum" Then

                                ' Slot resolution and reading are the same as in Differenz; only
                                ' the arithmetic at the end differs.
                                If VorgabeWert <> "" Then
                                    If rsBtAdo.EOF = False Then rsBtAdo.MoveFirst()
                                    rsBtAdo.Find("Parameter = '" & VorgabeWert & "' ")
                                    BtZuweisungID = rsBtAdo.Fields("DBNr").Value & ""
                                    BtZuweisungKatID = rsBtAdo.Fields("KatID").Value & ""
                                End If
                                If VorgabeWert2 <> "" Then
                                    If rsBtAdo.EOF = False Then rsBtAdo.MoveFirst()
                                    rsBtAdo.Find("Parameter = '" & VorgabeWert2 & "' ")
                                    BtZuweisungID2 = rsBtAdo.Fields("DBNr").Value & ""
                                    BtZuweisung2KatID = rsBtAdo.Fields("KatID").Value & ""
                                End If
                                If VorgabeWert3 <> "" Then
                                    If rsBtAdo.EOF = False Then rsBtAdo.MoveFirst()
                                    rsBtAdo.Find("Parameter = '" & VorgabeWert3 & "' ")
                                    BtZuweisungID3 = rsBtAdo.Fields("DBNr").Value & ""
                                    BtZuweisung3KatID = rsBtAdo.Fields("KatID").Value & ""
                                End If

                                If BtZuweisungKatID <> "" Then
                                    rsDatenAdo = dbOpenRsTBL(Cn, BtZuweisungKatID, ADODB.CursorTypeEnum.adOpenDynamic, ADODB.LockTypeEnum.adLockOptimistic, ADODB.CursorLocationEnum.adUseClient)
                                    If rsDatenAdo.EOF = False Then rsDatenAdo.MoveFirst()
                                    rsDatenAdo.Find("DatumWert LIKE '" & sDatumExcell & "'")
                                    If rsDatenAdo.EOF = False Then
                                        If Sprache = "e" Then
                                            WertVond = Replace(rsDatenAdo.Fields(BtZuweisungID).Value & "", ",", ".")
                                        Else
                                            WertVond = rsDatenAdo.Fields(BtZuweisungID).Value & ""
                                        End If
                                    End If
                                    rsDatenAdo.Close()
                                    rsDatenAdo = Nothing
                                End If
                                If BtZuweisung2KatID <> "" Then
                                    rsDatenAdo = dbOpenRsTBL(Cn, BtZuweisung2KatID, ADODB.CursorTypeEnum.adOpenDynamic, ADODB.LockTypeEnum.adLockOptimistic, ADODB.CursorLocationEnum.adUseClient)
                                    If rsDatenAdo.EOF = False Then rsDatenAdo.MoveFirst()
                                    rsDatenAdo.Find("DatumWert LIKE '" & sDatumExcell & "'")
                                    If rsDatenAdo.EOF = False Then
                                        If Sprache = "e" Then
                                            WertVond2 = Replace(rsDatenAdo.Fields(BtZuweisungID2).Value & "", ",", ".")
                                        Else
                                            WertVond2 = rsDatenAdo.Fields(BtZuweisungID2).Value & ""
                                        End If
                                    End If
                                    rsDatenAdo.Close()
                                    rsDatenAdo = Nothing
                                End If
                                If BtZuweisung3KatID <> "" Then
                                    rsDatenAdo = dbOpenRsTBL(Cn, BtZuweisung3KatID, ADODB.CursorTypeEnum.adOpenDynamic, ADODB.LockTypeEnum.adLockOptimistic, ADODB.CursorLocationEnum.adUseClient)
                                    If rsDatenAdo.EOF = False Then rsDatenAdo.MoveFirst()
                                    rsDatenAdo.Find("DatumWert LIKE '" & sDatumExcell & "'")
                                    If rsDatenAdo.EOF = False Then
                                        If Sprache = "e" Then
                                            WertVond3 = Replace(rsDatenAdo.Fields(BtZuweisungID3).Value & "", ",", ".")
                                        Else
                                            WertVond3 = rsDatenAdo.Fields(BtZuweisungID3).Value & ""
                                        End If
                                    End If
                                    rsDatenAdo.Close()
                                    rsDatenAdo = Nothing
                                End If


                                ' With all three inputs missing the result is empty. Otherwise
                                ' missing inputs count as 0 before the branch picks Sum_Diff or
                                ' Diff_Sum.
                                If WertVond = "" And WertVond2 = "" And WertVond3 = "" Then
                                    ErgebnisString = ""
                                Else

                                    If WertVond = "" Then
                                        WertVond = "0"
                                    End If
                                    If WertVond2 = "" Then
                                        WertVond2 = "0"
                                    End If
                                    If WertVond3 = "" Then
                                        WertVond3 = "0"
                                    End If

                                    ' The two formulas differ only in the sign of B. With B
                                    ' missing, both give A − C, for example 10 − 3 = 7.
                                    If VorgabeFormel = "Sum_Diff" Then
                                        Ergebnis = CDbl(WertVond) + CDbl(WertVond2) - CDbl(WertVond3)
                                    Else
                                        If VorgabeFormel = "Diff_Sum" Then
                                            Ergebnis = CDbl(WertVond) - (CDbl(WertVond2) + CDbl(WertVond3))
                                        End If
                                    End If

                                    ' The factor multiplies the whole result, so 11 with factor 2
                                    ' gives 22.
                                    ErgebnisString = Ergebnis * CDbl(AltFaktor)
                                End If

                            Else

                                ' Sludge age as (A × V) / (B × D), where V is the parameter's own
                                ' BBVolumen field and B and D are the second and fourth input
                                ' slots. For example, (4 × 500) / (8 × 25) = 10, then times the
                                ' factor. The third input slot is not read here.
                                If VorgabeFormel = "Schlammalter" Then
                                    If VorgabeWert <> "" Then
                                        If rsBtAdo.EOF = False Then rsBtAdo.MoveFirst()
                                        rsBtAdo.Find("Parameter = '" & VorgabeWert & "' ")
                                        BtZuweisungID = rsBtAdo.Fields("DBNr").Value & ""
                                        BtZuweisungKatID = rsBtAdo.Fields("KatID").Value & ""
                                    End If
                                    If VorgabeWert2 <> "" Then
                                        If rsBtAdo.EOF = False Then rsBtAdo.MoveFirst()
                                        rsBtAdo.Find("Parameter = '" & VorgabeWert2 & "' ")
                                        BtZuweisungID2 = rsBtAdo.Fields("DBNr").Value & ""
                                        BtZuweisung2KatID = rsBtAdo.Fields("KatID").Value & ""
                                    End If
                                    If VorgabeWert4 <> "" Then
                                        If rsBtAdo.EOF = False Then rsBtAdo.MoveFirst()
                                        rsBtAdo.Find("Parameter = '" & VorgabeWert4 & "' ")
                                        BtZuweisungID4 = rsBtAdo.Fields("DBNr").Value & ""
                                        BtZuweisung4KatID = rsBtAdo.Fields("KatID").Value & ""
                                    End If
                                    If BtZuweisungKatID <> "" Then
                                        rsDatenAdo = dbOpenRsTBL(Cn, BtZuweisungKatID, ADODB.CursorTypeEnum.adOpenDynamic, ADODB.LockTypeEnum.adLockOptimistic, ADODB.CursorLocationEnum.adUseClient)
                                        If rsDatenAdo.EOF = False Then rsDatenAdo.MoveFirst()
                                        rsDatenAdo.Find("DatumWert LIKE '" & sDatumExcell & "'")
                                        If rsDatenAdo.EOF = False Then
                                            If Sprache = "e" Then
                                                WertVond = Replace(rsDatenAdo.Fields(BtZuweisungID).Value & "", ",", ".")
                                            Else
                                                WertVond = rsDatenAdo.Fields(BtZuweisungID).Value & ""
                                            End If
                                        End If
                                        rsDatenAdo.Close()
                                        rsDatenAdo = Nothing
                                    End If
                                    If BtZuweisung2KatID <> "" Then
                                        rsDatenAdo = dbOpenRsTBL(Cn, BtZuweisung2KatID, ADODB.CursorTypeEnum.adOpenDynamic, ADODB.LockTypeEnum.adLockOptimistic, ADODB.CursorLocationEnum.adUseClient)
                                        If rsDatenAdo.EOF = False Then rsDatenAdo.MoveFirst()
                                        rsDatenAdo.Find("DatumWert LIKE '" & sDatumExcell & "'")
                                        If rsDatenAdo.EOF = False Then
                                            If Sprache = "e" Then
                                                WertVond2 = Replace(rsDatenAdo.Fields(BtZuweisungID2).Value & "", ",", ".")
                                            Else
                                                WertVond2 = rsDatenAdo.Fields(BtZuweisungID2).Value & ""
                                            End If
                                        End If
                                        rsDatenAdo.Close()
                                        rsDatenAdo = Nothing
                                    End If
                                    ' V comes from the BBVolumen field of the parameter being
                                    ' calculated, not from an input parameter. The English-mode
                                    ' comma conversion was already applied when it was read.
                                    If AltFaktor6 <> "" Then
                                        WertVond3 = AltFaktor6
                                        If WertVond3 = "" Then
                                            WertVond3 = "0"
                                        End If
                                    End If

                                    If BtZuweisung4KatID <> "" Then
                                        rsDatenAdo = dbOpenRsTBL(Cn, BtZuweisung4KatID, ADODB.CursorTypeEnum.adOpenDynamic, ADODB.LockTypeEnum.adLockOptimistic, ADODB.CursorLocationEnum.adUseClient)
                                        If rsDatenAdo.EOF = False Then rsDatenAdo.MoveFirst()
                                        rsDatenAdo.Find("DatumWert LIKE '" & sDatumExcell & "'")
                                        If rsDatenAdo.EOF = False Then
                                            If Sprache = "e" Then
                                                WertVond4 = Replace(rsDatenAdo.Fields(BtZuweisungID4).Value & "", ",", ".")
                                            Else
                                                WertVond4 = rsDatenAdo.Fields(BtZuweisungID4).Value & ""
                                            End If
                                        End If
                                        rsDatenAdo.Close()
                                        rsDatenAdo = Nothing
                                    End If
                                    ' V is set from BBVolumen whenever that field has text, so
                                    ' this all-empty test can only succeed when BBVolumen is empty
                                    ' as well. Otherwise missing A, B or D become 0, and the
                                    ' zero-divisor check then decides.
                                    If WertVond = "" And WertVond2 = "" And WertVond3 = "" And WertVond4 = "" Then
                                        ErgebnisString = ""
                                    Else
                                        If WertVond = "" Then
                                            WertVond = "0"
                                        End If
                                        If WertVond2 = "" Then
                                            WertVond2 = "0"
                                        End If
                                        If WertVond3 = "" Then
                                            WertVond3 = "0"
                                        End If
                                        If WertVond4 = "" Then
                                            WertVond4 = "0"
                                        End If
                                        ' Only the exact text "0" counts as a zero divisor; in
                                        ' that case the result stays empty instead of dividing.
                                        If WertVond2 = "0" Or WertVond4 = "0" Then
                                            ErgebnisString = ""
                                        Else
                                            Ergebnis = (CDbl(WertVond) * CDbl(WertVond3)) / (CDbl(WertVond2) * CDbl(WertVond4))
                                            ErgebnisString = Ergebnis * CDbl(AltFaktor)
                                        End If
                                    End If

                                Else

                                    ' This group of formulas shares the input reading: A and B are
                                    ' the first two slots, V is BBVolumen and D is the fourth
                                    ' slot.
                                    If VorgabeFormel = "Multiplikation" Or VorgabeFormel = "Fracht" Or
                                VorgabeFormel = "Raumbelastung" Or VorgabeFormel = "Rücklaufverhältnis" Or
                                VorgabeFormel = "Schlammbelastung" Or VorgabeFormel = "EW" Then
                                        ' Slots 1, 2 and 4 are resolved as in Schlammalter. Which
                                        ' of A, B, V and D a formula actually uses is decided in
                                        ' the arithmetic below.
                                        If VorgabeWert <> "" Then
                                            If rsBtAdo.EOF = False Then rsBtAdo.MoveFirst()
                                            rsBtAdo.Find("Parameter = '" & VorgabeWert & "' ")
                                            BtZuweisungID = rsBtAdo.Fields("DBNr").Value & ""
                                            BtZuweisungKatID = rsBtAdo.Fields("KatID").Value & ""
                                        End If
                                        If VorgabeWert2 <> "" Then
                                            If rsBtAdo.EOF = False Then rsBtAdo.MoveFirst()
                                            rsBtAdo.Find("Parameter = '" & VorgabeWert2 & "' ")
                                            BtZuweisungID2 = rsBtAdo.Fields("DBNr").Value & ""
                                            BtZuweisung2KatID = rsBtAdo.Fields("KatID").Value & ""
                                        End If
                                        If VorgabeWert4 <> "" Then
                                            If rsBtAdo.EOF = False Then rsBtAdo.MoveFirst()
                                            rsBtAdo.Find("Parameter = '" & VorgabeWert4 & "' ")
                                            BtZuweisungID4 = rsBtAdo.Fields("DBNr").Value & ""
                                            BtZuweisung4KatID = rsBtAdo.Fields("KatID").Value & ""
                                        End If

                                        If BtZuweisungKatID <> "" Then
                                            rsDatenAdo = dbOpenRsTBL(Cn, BtZuweisungKatID, ADODB.CursorTypeEnum.adOpenDynamic, ADODB.LockTypeEnum.adLockOptimistic, ADODB.CursorLocationEnum.adUseClient)
                                            If rsDatenAdo.EOF = False Then rsDatenAdo.MoveFirst()
                                            rsDatenAdo.Find("DatumWert LIKE '" & sDatumExcell & "'")
                                            If rsDatenAdo.EOF = False Then
                                                If Sprache = "e" Then
                                                    WertVond = Replace(rsDatenAdo.Fields(BtZuweisungID).Value & "", ",", ".")
                                                Else
                                                    WertVond = rsDatenAdo.Fields(BtZuweisungID).Value & ""
                                                End If
                                            End If
                                            rsDatenAdo.Close()
                                            rsDatenAdo = Nothing
                                        End If
                                        If BtZuweisung2KatID <> "" Then
                                            rsDatenAdo = dbOpenRsTBL(Cn, BtZuweisung2KatID, ADODB.CursorTypeEnum.adOpenDynamic, ADODB.LockTypeEnum.adLockOptimistic, ADODB.CursorLocationEnum.adUseClient)
                                            If rsDatenAdo.EOF = False Then rsDatenAdo.MoveFirst()
                                            rsDatenAdo.Find("DatumWert LIKE '" & sDatumExcell & "'")
                                            If rsDatenAdo.EOF = False Then
                                                If Sprache = "e" Then
                                                    WertVond2 = Replace(rsDatenAdo.Fields(BtZuweisungID2).Value & "", ",", ".")
                                                Else
                                                    WertVond2 = rsDatenAdo.Fields(BtZuweisungID2).Value & ""
                                                End If
                                            End If
                                            rsDatenAdo.Close()
                                            rsDatenAdo = Nothing
                                        End If

                                        ' As in Schlammalter, an empty BBVolumen leaves V empty,
                                        ' and the padding below turns it into "0". That value
                                        ' fails the divisor guards of EW, Raumbelastung and
                                        ' Schlammbelastung.
                                        If AltFaktor6 <> "" Then
                                            WertVond3 = AltFaktor6
                                            If WertVond3 = "" Then
                                                WertVond3 = "0"
                                            End If
                                        End If

                                        If BtZuweisung4KatID <> "" Then
                                            rsDatenAdo = dbOpenRsTBL(Cn, BtZuweisung4KatID, ADODB.CursorTypeEnum.adOpenDynamic, ADODB.LockTypeEnum.adLockOptimistic, ADODB.CursorLocationEnum.adUseClient)
                                            If rsDatenAdo.EOF = False Then rsDatenAdo.MoveFirst()
                                            rsDatenAdo.Find("DatumWert LIKE '" & sDatumExcell & "'")
                                            If rsDatenAdo.EOF = False Then
                                                If Sprache = "e" Then
                                                    WertVond4 = Replace(rsDatenAdo.Fields(BtZuweisungID4).Value & "", ",", ".")
                                                Else
                                                    WertVond4 = rsDatenAdo.Fields(BtZuweisungID4).Value & ""
                                                End If
                                            End If
                                            rsDatenAdo.Close()
                                            rsDatenAdo = Nothing
                                        End If

                                        If WertVond = "" And WertVond2 = "" And WertVond3 = "" And WertVond4 = "" Then
                                            ErgebnisString = ""
                                        Else
                                            If WertVond = "" Then
                                                WertVond = "0"
                                            End If
                                            If WertVond2 = "" Then
                                                WertVond2 = "0"
                                            End If
                                            If WertVond3 = "" Then
                                                WertVond3 = "0"
                                            End If
                                            If WertVond4 = "" Then
                                                WertVond4 = "0"
                                            End If

                                            ' Fracht = A × B / 1000. For example, 250 × 4000 /
                                            ' 1000 = 1000.
                                            If VorgabeFormel = "Fracht" Then
                                                ' Fracht needs no guard because it does not divide
                                                ' by an input; V and D are read but play no part in
                                                ' it.
                                                Ergebnis = (CDbl(WertVond) * CDbl(WertVond2)) / 1000
                                            Else
                                                ' EW divides by 1000 and then multiplies by 1000
                                                ' again, so it equals A × B / V. For example, 20 ×
                                                ' 300 / 60 = 100.
                                                If VorgabeFormel = "EW" And WertVond3 <> "0" Then
                                                    ' If V is "0", EW does not match here, none of the
                                                    ' later names match either, and Ergebnis ends at 0,
                                                    ' so nothing is written. The same holds for
                                                    ' Raumbelastung with V "0" and for Schlammbelastung
                                                    ' with V or D "0".
                                                    Ergebnis = ((CDbl(WertVond) * CDbl(WertVond2) / 1000) * 1000) / CDbl(WertVond3)
                                                Else
                                                    ' Raumbelastung = A × B / 1000 / V. For example, 250
                                                    ' × 4000 / 1000 / 500 = 2.
                                                    If VorgabeFormel = "Raumbelastung" And WertVond3 <> "0" Then
                                                        Ergebnis = (CDbl(WertVond) * CDbl(WertVond2) / 1000) / CDbl(WertVond3)
                                                    Else
                                                        ' Schlammbelastung = A × B / 1000 / V / D. For
                                                        ' example, 250 × 4000 / 1000 / 500 / 4 = 0,5.
                                                        If VorgabeFormel = "Schlammbelastung" And WertVond3 <> "0" And WertVond4 <> "0" Then
                                                            Ergebnis = (CDbl(WertVond) * CDbl(WertVond2) / 1000) / CDbl(WertVond3) / CDbl(WertVond4)
                                                        Else
                                                            If VorgabeFormel = "Multiplikation" Then
                                                                ' Multiplikation is A × B, for example 3 × 4 = 12.
                                                                ' If an input is missing it counts as 0, so the
                                                                ' product is 0 and the zero check below writes
                                                                ' nothing.
                                                                Ergebnis = CDbl(WertVond) * CDbl(WertVond2)
                                                            Else
                                                                ' Rücklaufverhältnis = A / (B − A), guarded against
                                                                ' B equal to A. For example, 50 / (150 − 50) = 0,5.
                                                                If VorgabeFormel = "Rücklaufverhältnis" And Not CDbl(WertVond2) - CDbl(WertVond) = CDbl("0") Then
                                                                    ' The guard compares the Double difference with 0,
                                                                    ' so B equal to A leads to the fall-through below
                                                                    ' instead of a division.
                                                                    Ergebnis = (CDbl(WertVond)) / (CDbl(WertVond2) - CDbl(WertVond))
                                                                Else
                                                                    ' A formula whose divisor guard fails falls through
                                                                    ' to 0 here, and the check below then turns it into
                                                                    ' no value.
                                                                    Ergebnis = 0
                                                                End If

                                                            End If
                                                        End If

                                                    End If

                                                End If

                                            End If
                                            ' A result of exactly 0 is never written for this
                                            ' group, including a genuine zero from Fracht or
                                            ' Multiplikation.
                                            If Ergebnis = 0 Then
                                                ' Rücklaufverhältnis with A = 0 also ends here,
                                                ' because 0 / (B − 0) is 0. For example, A = 0 and B
                                                ' = 150 leave the row unchanged.
                                                ErgebnisString = ""
                                            Else
                                                ' The factor is applied only to non-zero results, so
                                                ' Fracht 1000 with factor 1,2 gives 1200.
                                                ErgebnisString = Ergebnis * CDbl(AltFaktor)
                                            End If

                                        End If

                                    Else

                                        ' Simple quotient A / B. For example, 6 / 4 = 1,5. Either
                                        ' input equal to "0" leaves the result empty, so A = 0 is
                                        ' not written either.
                                        If VorgabeFormel = "Diffision" Then

                                            ' Only the first two slots are used, as the dividend
                                            ' and the divisor.
                                            If VorgabeWert <> "" Then
                                                If rsBtAdo.EOF = False Then rsBtAdo.MoveFirst()
                                                rsBtAdo.Find("Parameter = '" & VorgabeWert & "' ")
                                                BtZuweisungID = rsBtAdo.Fields("DBNr").Value & ""
                                                BtZuweisungKatID = rsBtAdo.Fields("KatID").Value & ""
                                            End If
                                            If VorgabeWert2 <> "" Then
                                                If rsBtAdo.EOF = False Then rsBtAdo.MoveFirst()
                                                rsBtAdo.Find("Parameter = '" & VorgabeWert2 & "' ")
                                                BtZuweisungID2 = rsBtAdo.Fields("DBNr").Value & ""
                                                BtZuweisung2KatID = rsBtAdo.Fields("KatID").Value & ""
                                            End If

                                            If BtZuweisungKatID <> "" Then
                                                rsDatenAdo = dbOpenRsTBL(Cn, BtZuweisungKatID, ADODB.CursorTypeEnum.adOpenDynamic, ADODB.LockTypeEnum.adLockOptimistic, ADODB.CursorLocationEnum.adUseClient)
                                                If rsDatenAdo.EOF = False Then rsDatenAdo.MoveFirst()
                                                rsDatenAdo.Find("DatumWert LIKE '" & sDatumExcell & "'")
                                                If rsDatenAdo.EOF = False Then
                                                    If Sprache = "e" Then
                                                        WertVond = Replace(rsDatenAdo.Fields(BtZuweisungID).Value & "", ",", ".")
                                                    Else
                                                        WertVond = rsDatenAdo.Fields(BtZuweisungID).Value & ""
                                                    End If
                                                End If
                                                rsDatenAdo.Close()
                                                rsDatenAdo = Nothing
                                            End If
                                            If BtZuweisung2KatID <> "" Then
                                                rsDatenAdo = dbOpenRsTBL(Cn, BtZuweisung2KatID, ADODB.CursorTypeEnum.adOpenDynamic, ADODB.LockTypeEnum.adLockOptimistic, ADODB.CursorLocationEnum.adUseClient)
                                                If rsDatenAdo.EOF = False Then rsDatenAdo.MoveFirst()
                                                rsDatenAdo.Find("DatumWert LIKE '" & sDatumExcell & "'")
                                                If rsDatenAdo.EOF = False Then
                                                    If Sprache = "e" Then
                                                        WertVond2 = Replace(rsDatenAdo.Fields(BtZuweisungID2).Value & "", ",", ".")
                                                    Else
                                                        WertVond2 = rsDatenAdo.Fields(BtZuweisungID2).Value & ""
                                                    End If
                                                End If
                                                rsDatenAdo.Close()
                                                rsDatenAdo = Nothing
                                            End If

                                            ' With both inputs missing there is no result. With
                                            ' one missing, that input becomes "0" and then fails
                                            ' the zero test, so a quotient is written only when
                                            ' both inputs exist.
                                            If WertVond = "" And WertVond2 = "" Then
                                                ErgebnisString = ""
                                            Else
                                                If WertVond = "" Then
                                                    WertVond = "0"
                                                End If
                                                If WertVond2 = "" Then
                                                    WertVond2 = "0"
                                                End If
                                                If WertVond = "0" Or WertVond2 = "0" Then
                                                    ErgebnisString = ""
                                                Else
                                                    Ergebnis = (CDbl(WertVond)) / (CDbl(WertVond2))
                                                    ' The factor scales the quotient, so 1,5 with factor
                                                    ' 100 becomes 150.
                                                    ErgebnisString = Ergebnis * CDbl(AltFaktor)
                                                End If
                                            End If
                                        Else

                                            If VorgabeFormel = "Prozentanteil" Then  ' (A/(A+B))
                                                ' Two slots are read, A and B, and the share of A is
                                                ' taken of their sum.
                                                If VorgabeWert <> "" Then
                                                    If rsBtAdo.EOF = False Then rsBtAdo.MoveFirst()
                                                    rsBtAdo.Find("Parameter = '" & VorgabeWert & "' ")
                                                    BtZuweisungID = rsBtAdo.Fields("DBNr").Value & ""
                                                    BtZuweisungKatID = rsBtAdo.Fields("KatID").Value & ""
                                                End If
                                                If VorgabeWert2 <> "" Then
                                                    If rsBtAdo.EOF = False Then rsBtAdo.MoveFirst()
                                                    rsBtAdo.Find("Parameter = '" & VorgabeWert2 & "' ")
                                                    BtZuweisungID2 = rsBtAdo.Fields("DBNr").Value & ""
                                                    BtZuweisung2KatID = rsBtAdo.Fields("KatID").Value & ""
                                                End If

                                                If BtZuweisungKatID <> "" Then
                                                    rsDatenAdo = dbOpenRsTBL(Cn, BtZuweisungKatID, ADODB.CursorTypeEnum.adOpenDynamic, ADODB.LockTypeEnum.adLockOptimistic, ADODB.CursorLocationEnum.adUseClient)
                                                    If rsDatenAdo.EOF = False Then rsDatenAdo.MoveFirst()
                                                    rsDatenAdo.Find("DatumWert LIKE '" & sDatumExcell & "'")
                                                    If rsDatenAdo.EOF = False Then
                                                        If Sprache = "e" Then
                                                            WertVond = Replace(rsDatenAdo.Fields(BtZuweisungID).Value & "", ",", ".")
                                                        Else
                                                            WertVond = rsDatenAdo.Fields(BtZuweisungID).Value & ""
                                                        End If
                                                    End If
                                                    rsDatenAdo.Close()
                                                    rsDatenAdo = Nothing
                                                End If
                                                If BtZuweisung2KatID <> "" Then
                                                    rsDatenAdo = dbOpenRsTBL(Cn, BtZuweisung2KatID, ADODB.CursorTypeEnum.adOpenDynamic, ADODB.LockTypeEnum.adLockOptimistic, ADODB.CursorLocationEnum.adUseClient)
                                                    If rsDatenAdo.EOF = False Then rsDatenAdo.MoveFirst()
                                                    rsDatenAdo.Find("DatumWert LIKE '" & sDatumExcell & "'")
                                                    If rsDatenAdo.EOF = False Then
                                                        If Sprache = "e" Then
                                                            WertVond2 = Replace(rsDatenAdo.Fields(BtZuweisungID2).Value & "", ",", ".")
                                                        Else
                                                            WertVond2 = rsDatenAdo.Fields(BtZuweisungID2).Value & ""
                                                        End If
                                                    End If
                                                    rsDatenAdo.Close()
                                                    rsDatenAdo = Nothing
                                                End If

                                                ' As with the quotient, a single missing input
                                                ' becomes "0" and is then refused, so both inputs
                                                ' must exist.
                                                If WertVond = "" And WertVond2 = "" Then
                                                    ErgebnisString = ""
                                                Else
                                                    If WertVond = "" Then
                                                        WertVond = "0"
                                                    End If
                                                    If WertVond2 = "" Then
                                                        WertVond2 = "0"
                                                    End If
                                                    ' Both inputs must be non-zero text, so a share of 0
                                                    ' % is never written.
                                                    If WertVond = "0" Or WertVond2 = "0" Then
                                                        ErgebnisString = ""
                                                    Else
                                                        ' Percentage of A in A + B. For example, A = 30 and
                                                        ' B = 70 give 30.
                                                        Ergebnis = (100 * (CDbl(WertVond)) / (CDbl(WertVond) + CDbl(WertVond2)))
                                                        ' The factor is applied to the percentage; with
                                                        ' factor 0,01 the share 30 would be stored as 0,3.
                                                        ErgebnisString = Ergebnis * CDbl(AltFaktor)
                                                    End If
                                                End If
                                            Else


                                                If VorgabeFormel = "Abbauleistung" Then
                                                    ' (A-B/A)*100 
                                                    If VorgabeWert <> "" Then
                                                        ' Slot 1 is A and slot 2 is B in (A − B) / A × 100.
                                                        If rsBtAdo.EOF = False Then rsBtAdo.MoveFirst()
                                                        rsBtAdo.Find("Parameter = '" & VorgabeWert & "' ")
                                                        BtZuweisungID = rsBtAdo.Fields("DBNr").Value & ""
                                                        BtZuweisungKatID = rsBtAdo.Fields("KatID").Value & ""
                                                    End If
                                                    If VorgabeWert2 <> "" Then
                                                        If rsBtAdo.EOF = False Then rsBtAdo.MoveFirst()
                                                        rsBtAdo.Find("Parameter = '" & VorgabeWert2 & "' ")
                                                        BtZuweisungID2 = rsBtAdo.Fields("DBNr").Value & ""
                                                        BtZuweisung2KatID = rsBtAdo.Fields("KatID").Value & ""
                                                    End If

                                                    If BtZuweisungKatID <> "" Then
                                                        rsDatenAdo = dbOpenRsTBL(Cn, BtZuweisungKatID, ADODB.CursorTypeEnum.adOpenDynamic, ADODB.LockTypeEnum.adLockOptimistic, ADODB.CursorLocationEnum.adUseClient)
                                                        If rsDatenAdo.EOF = False Then rsDatenAdo.MoveFirst()
                                                        rsDatenAdo.Find("DatumWert LIKE '" & sDatumExcell & "'")
                                                        If rsDatenAdo.EOF = False Then
                                                            If Sprache = "e" Then
                                                                WertVond = Replace(rsDatenAdo.Fields(BtZuweisungID).Value & "", ",", ".")
                                                            Else
                                                                WertVond = rsDatenAdo.Fields(BtZuweisungID).Value & ""
                                                            End If
                                                        End If
                                                        rsDatenAdo.Close()
                                                        rsDatenAdo = Nothing
                                                    End If
                                                    If BtZuweisung2KatID <> "" Then
                                                        rsDatenAdo = dbOpenRsTBL(Cn, BtZuweisung2KatID, ADODB.CursorTypeEnum.adOpenDynamic, ADODB.LockTypeEnum.adLockOptimistic, ADODB.CursorLocationEnum.adUseClient)
                                                        If rsDatenAdo.EOF = False Then rsDatenAdo.MoveFirst()
                                                        rsDatenAdo.Find("DatumWert LIKE '" & sDatumExcell & "'")
                                                        If rsDatenAdo.EOF = False Then
                                                            If Sprache = "e" Then
                                                                WertVond2 = Replace(rsDatenAdo.Fields(BtZuweisungID2).Value & "", ",", ".")
                                                            Else
                                                                WertVond2 = rsDatenAdo.Fields(BtZuweisungID2).Value & ""
                                                            End If
                                                        End If
                                                        rsDatenAdo.Close()
                                                        rsDatenAdo = Nothing
                                                    End If

                                                    If WertVond = "" And WertVond2 = "" Then
                                                        ErgebnisString = ""
                                                    Else
                                                        If WertVond = "" Then
                                                            WertVond = "0"
                                                        End If
                                                        If WertVond2 = "" Then
                                                            WertVond2 = "0"
                                                        End If
                                                        ' Both inputs must be non-zero text. A stored B of 0
                                                        ' would give 100, but that case writes nothing; for
                                                        ' example, A = 400 and B = 0 leave the row
                                                        ' unchanged.
                                                        If WertVond = "0" Or WertVond2 = "0" Then
                                                            ErgebnisString = ""
                                                        Else
                                                            ' The calculation is (A − B) / A × 100. For example,
                                                            ' A = 400 and B = 20 give 95.
                                                            Ergebnis = ((CDbl(WertVond) - CDbl(WertVond2)) / (CDbl(WertVond))) * 100
                                                            ' The factor is applied to the percentage, so 95
                                                            ' with factor 1 stays 95.
                                                            ErgebnisString = Ergebnis * CDbl(AltFaktor)
                                                        End If
                                                    End If
                                                Else
                                                    If VorgabeFormel = "Schlammindex" Then
                                                        ' Three slots are read as A, B and C for (A × B) /
                                                        ' C.
                                                        If VorgabeWert <> "" Then
                                                            If rsBtAdo.EOF = False Then rsBtAdo.MoveFirst()
                                                            rsBtAdo.Find("Parameter = '" & VorgabeWert & "' ")
                                                            BtZuweisungID = rsBtAdo.Fields("DBNr").Value & ""
                                                            BtZuweisungKatID = rsBtAdo.Fields("KatID").Value & ""
                                                        End If
                                                        If VorgabeWert2 <> "" Then
                                                            If rsBtAdo.EOF = False Then rsBtAdo.MoveFirst()
                                                            rsBtAdo.Find("Parameter = '" & VorgabeWert2 & "' ")
                                                            BtZuweisungID2 = rsBtAdo.Fields("DBNr").Value & ""
                                                            BtZuweisung2KatID = rsBtAdo.Fields("KatID").Value & ""
                                                        End If
                                                        If VorgabeWert3 <> "" Then
                                                            If rsBtAdo.EOF = False Then rsBtAdo.MoveFirst()
                                                            rsBtAdo.Find("Parameter = '" & VorgabeWert3 & "' ")
                                                            BtZuweisungID3 = rsBtAdo.Fields("DBNr").Value & ""
                                                            BtZuweisung3KatID = rsBtAdo.Fields("KatID").Value & ""
                                                        End If

                                                        If BtZuweisungKatID <> "" Then
                                                            rsDatenAdo = dbOpenRsTBL(Cn, BtZuweisungKatID, ADODB.CursorTypeEnum.adOpenDynamic, ADODB.LockTypeEnum.adLockOptimistic, ADODB.CursorLocationEnum.adUseClient)
                                                            If rsDatenAdo.EOF = False Then rsDatenAdo.MoveFirst()
                                                            rsDatenAdo.Find("DatumWert LIKE '" & sDatumExcell & "'")
                                                            If rsDatenAdo.EOF = False Then
                                                                If Sprache = "e" Then
                                                                    WertVond = Replace(rsDatenAdo.Fields(BtZuweisungID).Value & "", ",", ".")
                                                                Else
                                                                    WertVond = rsDatenAdo.Fields(BtZuweisungID).Value & ""
                                                                End If
                                                            End If
                                                            rsDatenAdo.Close()
                                                            rsDatenAdo = Nothing
                                                        End If

                                                        If BtZuweisung2KatID <> "" Then
                                                            rsDatenAdo = dbOpenRsTBL(Cn, BtZuweisung2KatID, ADODB.CursorTypeEnum.adOpenDynamic, ADODB.LockTypeEnum.adLockOptimistic, ADODB.CursorLocationEnum.adUseClient)
                                                            If rsDatenAdo.EOF = False Then rsDatenAdo.MoveFirst()
                                                            rsDatenAdo.Find("DatumWert LIKE '" & sDatumExcell & "'")
                                                            If rsDatenAdo.EOF = False Then
                                                                If Sprache = "e" Then
                                                                    WertVond2 = Replace(rsDatenAdo.Fields(BtZuweisungID2).Value & "", ",", ".")
                                                                Else
                                                                    WertVond2 = rsDatenAdo.Fields(BtZuweisungID2).Value & ""
                                                                End If
                                                            End If
                                                            rsDatenAdo.Close()
                                                            rsDatenAdo = Nothing
                                                        End If

                                                        If BtZuweisung3KatID <> "" Then
                                                            rsDatenAdo = dbOpenRsTBL(Cn, BtZuweisung3KatID, ADODB.CursorTypeEnum.adOpenDynamic, ADODB.LockTypeEnum.adLockOptimistic, ADODB.CursorLocationEnum.adUseClient)
                                                            If rsDatenAdo.EOF = False Then rsDatenAdo.MoveFirst()
                                                            rsDatenAdo.Find("DatumWert LIKE '" & sDatumExcell & "'")
                                                            If rsDatenAdo.EOF = False Then
                                                                If Sprache = "e" Then
                                                                    WertVond3 = Replace(rsDatenAdo.Fields(BtZuweisungID3).Value & "", ",", ".")
                                                                Else
                                                                    WertVond3 = rsDatenAdo.Fields(BtZuweisungID3).Value & ""
                                                                End If
                                                            End If
                                                            rsDatenAdo.Close()
                                                            rsDatenAdo = Nothing
                                                        End If

                                                        ' Only B and C decide whether a result exists. A
                                                        ' missing A does not make the result empty.
                                                        If WertVond2 = "" And WertVond3 = "" Then
                                                            ErgebnisString = ""
                                                        Else
                                                            ' A missing first input defaults to 1, not 0, so the
                                                            ' index becomes B / C. For example, A = 1, B = 300,
                                                            ' C = 3 give 100.
                                                            If WertVond = "" Then
                                                                WertVond = "1"
                                                            End If
                                                            If WertVond2 = "" Then
                                                                WertVond2 = "0"
                                                            End If
                                                            If WertVond3 = "" Then
                                                                WertVond3 = "0"
                                                            End If
                                                            ' B or C equal to "0", which includes a missing one,
                                                            ' gives no result. C is the divisor, and a B of 0
                                                            ' would make the index 0.
                                                            If WertVond2 = "0" Or WertVond3 = "0" Then
                                                                ErgebnisString = ""
                                                            Else
                                                                Ergebnis = (CDbl(WertVond) * CDbl(WertVond2)) / CDbl(WertVond3)
                                                                ' The factor scales the index, so 100 with factor
                                                                ' 0,5 is stored as 50.
                                                                ErgebnisString = Ergebnis * CDbl(AltFaktor)
                                                            End If
                                                        End If
                                                    Else

                                                        ' Formel holds the formula text while the letters
                                                        ' are replaced one by one, and Formel2 holds the
                                                        ' intermediate result of each replacement.
                                                        Dim Formel As String = ""
                                                        Dim Formel2 As String = ""
                                                        ' User formula: each variable entry names a
                                                        ' parameter, the corresponding letter in the formula
                                                        ' text is replaced by that parameter's value for the
                                                        ' day, and the resulting expression is evaluated by
                                                        ' VBScript.
                                                        If VorgabeFormel = "Eigene Formel" Then
                                                            Dim bErgebnis As Double = 0
                                                            Dim Variablen() As String
                                                            Dim Buchstaben() As String
                                                            ' If both the variable list and the formula text are
                                                            ' empty, the branch is skipped and ErgebnisString
                                                            ' keeps its carry-forward value or stays empty.
                                                            If VariablenString <> "" Or VorgabeEigeneFormel <> "" Then
                                                                ' Entries are separated by ";". Entry jj is bound to
                                                                ' letter Buchstaben(jj), so the order of entries
                                                                ' fixes which letter each one fills.
                                                                Variablen = Split(VariablenString, ";")
                                                                Formel = VorgabeEigeneFormel
                                                                ' The list has no "j", so the tenth entry maps to
                                                                ' "k" and there are 25 letters in all. An entry
                                                                ' beyond the 25th raises an index error, which is
                                                                ' caught below and yields no result.
                                                                Buchstaben = {"a", "b", "c", "d", "e", "f", "g", "h", "i", "k", "l", "m", "n", "o", "p", "q", "r", "s", "t", "u", "v", "w", "x", "y", "z"}
                                                                Dim VariablenCount As Integer = 0
                                                                VariablenCount = CountStrings(VariablenString, ";")
                                                                Dim jj As Integer

                                                                Dim Wert As Double

                                                                Try
                                                                    ' The loop runs from 0 to VariablenCount inclusive.
                                                                    ' Indexing past the split entries throws and is
                                                                    ' caught by the Try, which leaves the result empty.
                                                                    For jj = 0 To VariablenCount
                                                                        VarWert = ""
                                                                        ' Each variable restarts the search at the first row
                                                                        ' of tblBt, so the entries may name parameters in
                                                                        ' any order, and the same parameter may appear more
                                                                        ' than once.
                                                                        If rsBtAdo.EOF = False Then rsBtAdo.MoveFirst()
                                                                        ' The first four characters of each entry are
                                                                        ' dropped to get the parameter name. An entry
                                                                        ' shorter than four characters makes Right throw,
                                                                        ' which is caught below.
                                                                        rsBtAdo.Find("Parameter = '" & Microsoft.VisualBasic.Right(Variablen(jj), Len(Variablen(jj)) - 4) & "' ")

                                                                        ' If the Find matches no row, these reads throw, the
                                                                        ' inner Catch clears the result, and no value is
                                                                        ' written for this parameter.
                                                                        BtZuweisungID = rsBtAdo.Fields("DBNr").Value & ""
                                                                        BtZuweisungKatID = rsBtAdo.Fields("KatID").Value & ""

                                                                        ' Each variable's input table is opened fully and
                                                                        ' searched for the day's row, the same way as in the
                                                                        ' fixed formulas.
                                                                        rsDatenAdo = dbOpenRsTBL(Cn, BtZuweisungKatID, ADODB.CursorTypeEnum.adOpenDynamic, ADODB.LockTypeEnum.adLockOptimistic, ADODB.CursorLocationEnum.adUseClient)
                                                                        If rsDatenAdo.EOF = False Then rsDatenAdo.MoveFirst()
                                                                        rsDatenAdo.Find("DatumWert LIKE '" & sDatumExcell & "'")
                                                                        If rsDatenAdo.EOF = False Then

                                                                            If Sprache = "e" Then
                                                                                VarWert = Replace(rsDatenAdo.Fields(BtZuweisungID).Value & "", ",", ".")
                                                                            Else
                                                                                VarWert = rsDatenAdo.Fields(BtZuweisungID).Value & ""
                                                                            End If

                                                                        End If

                                                                        rsDatenAdo.Close()
                                                                        rsDatenAdo = Nothing

                                                                        ' One missing input abandons the whole user formula
                                                                        ' for this parameter. The jump leaves the inner Try
                                                                        ' and goes straight to cleanup, so nothing is
                                                                        ' written.
                                                                        If VarWert = "" Then
                                                                            GoTo weiter
                                                                        End If

                                                                        ' A stored value that is not numeric is substituted
                                                                        ' as 0 instead of aborting.
                                                                        If Not IsNumeric(VarWert) Then
                                                                            ' For example, a stored text such as "n.a." becomes
                                                                            ' 0 in the formula instead of stopping the
                                                                            ' evaluation.
                                                                            Wert = 0
                                                                        Else
                                                                            Wert = CDbl(VarWert)
                                                                        End If

                                                                        ' Replace is case-sensitive and replaces every
                                                                        ' occurrence of the lowercase letter, including
                                                                        ' letters inside function names in the formula. For
                                                                        ' example, "a*b/2" with a = 4 and b = 3 becomes
                                                                        ' "4*3/2".
                                                                        Formel2 = Replace(Formel, Buchstaben(jj), CStr(Wert))
                                                                        ' Replacements accumulate in Formel, so after the
                                                                        ' loop each bound letter that occurs in the text has
                                                                        ' been replaced with its number, in list order.
                                                                        Formel = Formel2
                                                                    Next

                                                                    ' Each user formula gets a fresh script control, so
                                                                    ' no variables or state survive from one parameter
                                                                    ' to the next.
                                                                    Dim sc As MSScriptControl.ScriptControl = New MSScriptControl.ScriptControl
                                                                    ' The expression is evaluated as VBScript, so its
                                                                    ' operators and functions follow VBScript syntax,
                                                                    ' for example ^ for powers.
                                                                    sc.Language = "VBScript"
                                                                    ' CStr may produce a decimal comma under the current
                                                                    ' culture, while VBScript numeric literals need a
                                                                    ' dot. For example, "1,5*2" becomes "1.5*2" and
                                                                    ' evaluates to 3.
                                                                    Dim sFormel As String = Replace(Formel, ",", ".")

                                                                    ' The Eval result is converted to String for the
                                                                    ' common write step. A syntax or evaluation error in
                                                                    ' the formula is caught and gives "".
                                                                    ErgebnisString = sc.Eval(sFormel)

                                                                Catch ex As Exception
                                                                    ' Any failure in the variable loop or in Eval ends
                                                                    ' here with an empty result, so a formula that
                                                                    ' cannot be evaluated leaves the stored value
                                                                    ' unchanged.
                                                                    ErgebnisString = ""

                                                                End Try

                                                            End If
                                                        End If

                                                        ' Daily rate from a sampling time: A is today's time
                                                        ' of day and VorWert is the latest earlier time,
                                                        ' taken together with the date of its row. B is the
                                                        ' quantity collected. The elapsed hours scale B to
                                                        ' 24 hours.
                                                        If VorgabeFormel = "24h-Wert ermitteln" Then
                                                            ' DatumVomEW receives the DatumWert text of the
                                                            ' earlier row found by the walk below. It stays
                                                            ' empty when no earlier row exists.
                                                            Dim DatumVomEW As String = ""
                                                            ' Slot 1 is resolved first, because both its value
                                                            ' for the day and its history are read before slot 2
                                                            ' is touched.
                                                            If VorgabeWert <> "" Then
                                                                If rsBtAdo.EOF = False Then rsBtAdo.MoveFirst()
                                                                rsBtAdo.Find("Parameter = '" & VorgabeWert & "' ")
                                                                BtZuweisungID = rsBtAdo.Fields("DBNr").Value & ""
                                                                BtZuweisungKatID = rsBtAdo.Fields("KatID").Value & ""
                                                            End If
                                                            If BtZuweisungKatID <> "" Then
                                                                rsDatenAdo = dbOpenRsTBL(Cn, BtZuweisungKatID, ADODB.CursorTypeEnum.adOpenDynamic, ADODB.LockTypeEnum.adLockOptimistic, ADODB.CursorLocationEnum.adUseClient)
                                                                If rsDatenAdo.EOF = False Then rsDatenAdo.MoveFirst()
                                                                rsDatenAdo.Find("DatumWert LIKE '" & sDatumExcell & "'")
                                                                If rsDatenAdo.EOF = False Then
                                                                    If Sprache = "e" Then
                                                                        WertVond = Replace(rsDatenAdo.Fields(BtZuweisungID).Value & "", ",", ".")
                                                                    Else
                                                                        WertVond = rsDatenAdo.Fields(BtZuweisungID).Value & ""
                                                                    End If
                                                                End If
                                                                rsDatenAdo.Close()
                                                                rsDatenAdo = Nothing
                                                            End If

                                                            ' The history walk reads the same time column in the
                                                            ' same table, restricted to rows before the day.
                                                            rsDatenAdo = dbOpenRs(Cn, "SELECT DatumWert, [" & BtZuweisungID & "] FROM " & BtZuweisungKatID & " WHERE DatumWert < '" & sDatumExcell & "' order by DatumWert", ADODB.CursorTypeEnum.adOpenDynamic, ADODB.LockTypeEnum.adLockOptimistic, ADODB.CursorLocationEnum.adUseClient)
                                                            If rsDatenAdo.EOF = False Then
                                                                rsDatenAdo.MoveLast()
                                                            End If

                                                            Do While Not rsDatenAdo.BOF
                                                                If rsDatenAdo.EOF = False Then
                                                                    If Sprache = "e" Then
                                                                        VorWert = Replace(rsDatenAdo.Fields(BtZuweisungID).Value & "", ",", ".")
                                                                    Else
                                                                        VorWert = rsDatenAdo.Fields(BtZuweisungID).Value & ""
                                                                    End If
                                                                    ' The date is captured on every step of the backward
                                                                    ' walk, so after the loop it belongs to the row
                                                                    ' whose VorWert was found.
                                                                    DatumVomEW = rsDatenAdo.Fields("DatumWert").Value & ""
                                                                    If VorWert <> "" Then
                                                                        Exit Do
                                                                    End If
                                                                Else
                                                                    Exit Do
                                                                End If
                                                                rsDatenAdo.MovePrevious()
                                                            Loop
                                                            rsDatenAdo.Close()
                                                            rsDatenAdo = Nothing
                                                            ' Slot 2 is read only for the day; its earlier
                                                            ' values play no part.
                                                            If VorgabeWert2 <> "" Then
                                                                If rsBtAdo.EOF = False Then rsBtAdo.MoveFirst()
                                                                rsBtAdo.Find("Parameter = '" & VorgabeWert2 & "' ")
                                                                BtZuweisungID2 = rsBtAdo.Fields("DBNr").Value & ""
                                                                BtZuweisung2KatID = rsBtAdo.Fields("KatID").Value & ""
                                                            End If

                                                            If BtZuweisung2KatID <> "" Then
                                                                rsDatenAdo = dbOpenRsTBL(Cn, BtZuweisung2KatID, ADODB.CursorTypeEnum.adOpenDynamic, ADODB.LockTypeEnum.adLockOptimistic, ADODB.CursorLocationEnum.adUseClient)
                                                                If rsDatenAdo.EOF = False Then rsDatenAdo.MoveFirst()
                                                                rsDatenAdo.Find("DatumWert LIKE '" & sDatumExcell & "'")
                                                                If rsDatenAdo.EOF = False Then
                                                                    If Sprache = "e" Then
                                                                        WertVond2 = Replace(rsDatenAdo.Fields(BtZuweisungID2).Value & "", ",", ".")
                                                                    Else
                                                                        WertVond2 = rsDatenAdo.Fields(BtZuweisungID2).Value & ""
                                                                    End If
                                                                End If
                                                                rsDatenAdo.Close()
                                                                rsDatenAdo = Nothing
                                                            End If

                                                            Dim Anzahl As Integer
                                                            Anzahl = Len(WertVond)

                                                            ' A value of one or two characters is taken as whole
                                                            ' hours. For example, "8" becomes "8:00" and "14"
                                                            ' becomes "14:00".
                                                            If Anzahl <= 2 Then
                                                                WertVond = WertVond & ":00"
                                                            End If

                                                            ' Decimal comma, dot, slash and space are all
                                                            ' accepted as the hour/minute separator. For
                                                            ' example, "8,30" and "8.30" both become "8:30".
                                                            WertVond = Replace(WertVond, ",", ":")
                                                            WertVond = Replace(WertVond, ".", ":")
                                                            WertVond = Replace(WertVond, "/", ":")
                                                            WertVond = Replace(WertVond, " ", ":")

                                                            ' The earlier time follows the same completion and
                                                            ' separator rules, so "7" yesterday and "8.15" today
                                                            ' become "7:00" and "8:15".
                                                            Anzahl = Len(VorWert)

                                                            If Anzahl <= 2 Then
                                                                VorWert = VorWert & ":00"
                                                            End If

                                                            VorWert = Replace(VorWert, ",", ":")
                                                            VorWert = Replace(VorWert, ".", ":")
                                                            VorWert = Replace(VorWert, "/", ":")
                                                            VorWert = Replace(VorWert, " ", ":")


                                                            ' The calculation needs both times to parse, a
                                                            ' quantity for today, and an earlier row. Any
                                                            ' missing piece gives no result.
                                                            If IsDate(WertVond) = True And IsDate(VorWert) = True And Not WertVond2 = "" And Not DatumVomEW = "" Then
                                                                Dim alter As Double
                                                                Dim altereffektiv As Double
                                                                ' A time-only Date converts to its fraction of a
                                                                ' day, for example 8:00 gives 0,3333. Adding it to
                                                                ' the day serial gives a point in time in days.
                                                                alter = CDbl(sDatumExcell) + CDate(WertVond).ToOADate
                                                                ' DatumVomEW is the DatumWert text of the earlier
                                                                ' row, read as its day serial. For example, "45291"
                                                                ' plus 7:00 gives about 45291,2917.
                                                                altereffektiv = CDbl(DatumVomEW) + CDate(VorWert).ToOADate
                                                                ' For example, yesterday at 8:00 and today at 10:00
                                                                ' give (1,4167 − 0,3333) × 24 = 26 hours. With B =
                                                                ' 130, the result is 130 / 26 × 24 = 120.
                                                                Differenz = (alter - altereffektiv) * 24
                                                                ' A gap of 365 hours or more means the earlier
                                                                ' reading is too old to use, and the result stays
                                                                ' empty.
                                                                If Differenz < 365 Then
                                                                    ErgebnisString = (CDbl(WertVond2) / Differenz) * 24
                                                                Else
                                                                    ErgebnisString = ""
                                                                End If
                                                            Else
                                                                ' A missing time, quantity or earlier row clears the
                                                                ' result, which also replaces any carry-forward
                                                                ' value.
                                                                ErgebnisString = ""

                                                            End If

                                                        End If
                                                    End If

                                                End If


                                            End If


                                        End If

                                    End If

                                End If

                            End If

                        End If


                    End If

' Both normal completion and the Zählerstand shortcut end up here. An empty ErgebnisString writes
' nothing, so a calculation that finds no inputs never clears a value already stored in the row.
FormelBerechnung:

                    If ErgebnisString <> "" Then

                        ' Stored values use a decimal comma. In English mode inputs were converted
                        ' to a dot for CDbl, so the result is converted back here, for example
                        ' "12.5" becomes "12,5". In the other mode the string is written exactly
                        ' as the implicit Double-to-String conversion produced it under the
                        ' current culture.
                        If Sprache = "e" Then
                            rsDatenAdo2.Fields(BtID).Value = Replace(ErgebnisString, ".", ",")
                        Else
                            rsDatenAdo2.Fields(BtID).Value = ErgebnisString
                        End If

                        ' rsDatenAdo2 is still positioned on the day's row opened before any
                        ' calculation started, so the update targets exactly that row and column.
                        ' No new row is ever inserted.
                        rsDatenAdo2.Update()
                    End If

weiter:

                    ' Cleanup runs after every computed or skipped parameter. Both recordsets are
                    ' reopened for the next one.
                    ErgebnisString = ""
                    ' rsDatenAdo2 is opened only after the early skip for formulas without inputs,
                    ' so a jump from there arrives before this parameter has opened it. The check
                    ' avoids calling Close in that case.
                    If rsDatenAdo2 IsNot Nothing Then rsDatenAdo2.Close()

                    rsDatenAdo2 = Nothing

                    ' rsBtAdo is open on every path that reaches this label, because each jump to
                    ' weiter comes after tblBt was reopened for the parameter.
                    rsBtAdo.Close()
                    rsBtAdo = Nothing

' Reaching this label simply ends the Try body, and the For loop then moves on to the next index.
naechster:

                Catch err As Exception
                End Try
            Next ii

            ' Two passes exist because parameters are handled in ParKatSort order, not in
            ' dependency order. In pass 1, values written in pass 0 count as existing and are
            ' skipped unless overwriting is enabled, so mostly the results that came out empty in
            ' pass 0 get a second chance.
            Durchlauf += 1
        Loop While Durchlauf <= 1

        ' The bar is hidden only after both passes, so a run with no formula parameters just shows
        ' it briefly.
        ToolStripProgressBar1.Visible = False

        ' rsBtAdo is normally already Nothing from the last cleanup, so Close would throw; the Try
        ' absorbs that case.
        Try
            rsBtAdo.Close()
            rsBtAdo = Nothing
        Catch ex As Exception

        End Try


    End Sub

End Class
