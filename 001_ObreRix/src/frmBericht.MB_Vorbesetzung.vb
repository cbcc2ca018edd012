' Pre-fills the cell editor of the report grid with a suggested value for the focused cell and
' never writes to the database itself. It starts from the cell's current text and finds the cell's
' parameter definition in tblBt. Depending on that definition it may apply a default value, carry
' forward the last earlier value, or evaluate a named formula from other parameters' values on the
' row's date. Formulas include sums, differences, monthly aggregates, ratios, VBScript expressions
' and if-then rules. The formula blocks run one after another, and any of them may overwrite
' TextEditBox. The recordsets rsBtAdo and rsDatenAdo come from outside the method. rsBtAdo stays
' open for the whole call and is closed at the end, while rsDatenAdo is opened and closed around
' each individual read. The final text is rounded to the configured decimals, and its trailing
' characters are selected for overtyping.
Imports ADODB

Partial Public Class frmBericht
    Inherits Form

#Region "Prozeduren MenüBand Home "
    ''' <summary>
    ''' Takes no arguments; its inputs are form state: Grid1.FocusCell, ColWert(2) (parameter name
    ''' of the column), RowWert(0) (row date text), udMonat, AktuMonat, BtnFlag, Sprache and the
    ''' connection Cn. The only outputs are TextEditBox.Text and its selection, the rtbInfobox
    ''' message and colour, AlterAenderungswert, and message boxes when a VBScript formula fails.
    ''' </summary>
    Public Sub MB_Vorbesetzung()
        Dim Ergebnis As Double
        Dim AktuDatum As Date
        Dim AktuDatumEnde As Date
        Dim AktuTagAnz As Integer
        Dim TagAnfangAktuMonat As Integer
        Dim TagEndeAktuMonat As Integer
        Dim ZAP As String
        Dim SimWert As String
        Dim DatzeitAlt As String
        Dim BtZähler As Integer
        Dim anzVarText As Integer
        Dim strFab As String
        Dim strFabSim As String
        Dim univFab As String
        Dim UntergrenzeMKeingestellt As String
        Dim n As Integer
        Dim FormelZwischenwert As Double
        Dim WetterParameter As String
        Dim uhrzeitParameter As String
        Dim ParH As String
        Dim ParWKS As String
        Dim ParDB As String
        Dim VarText As String
        Dim parResult As String
        Dim ParameterParam As String
        Dim DatumZeile As String
        Dim DatumWertZeile As String
        ' ParameterDB is the column and ParameterKat the table holding the focused parameter's
        ' values; the monthly formulas later replace both with the source parameter's column and
        ' table.
        Dim ParameterDB, ParameterKat As String
        Dim BtnFlag_Ok As String
        Dim Formel As String
        Dim ZuweisungsParameter As String
        Dim BBVolumen, LabdüsenNr, LabdüsenDimNr As String
        Dim ParEigeneFormel, ParEigeneFormelVar As String
        ' Names of up to six input parameters of the formula, as stored in tblBt; each is resolved
        ' to a column (Bez1..Bez6) and table (iniKatID..iniKatID6) by a further lookup in tblBt.
        Dim eFormelToParameter, eFormelToParameter2, eFormelToParameter3, eFormelToParameter4, eFormelToParameter5, eFormelToParameter6 As String
        Dim eStandardWert, eKommaStellen, eEinheit As String
        Dim eWertebereichMin, eWertebereichMax As String
        Dim eGrenzwertMin, eGrenzwertMax, eGrenzwertMaxTW As String
        Dim eTyp, eMarkierung, eFormelFaktor As String
        Dim Bez1, Bez2, Bez3, Bez4, Bez5, Bez6 As String
        Dim iniKatID, iniKatID2, iniKatID3, iniKatID4, iniKatID5, iniKatID6 As String
        ' SimZähler counts configured Summe inputs, SimWertZähler counts inputs whose table could
        ' be opened; Summe only accepts its result when both counts match.
        Dim SimZähler As Integer = 0
        Dim SimWertZähler As Integer = 0
        ' Holds the semicolon-separated variable list of an own formula; each entry is a
        ' four-character prefix followed by a parameter name.
        Dim Var As Array
        Dim AnzBZahl As Integer
        Dim FokusZelle As Point
        Dim Row As Integer
        ' Holds the day difference of Tagesdifferenz and, in 24h-Wert ermitteln, the gap between
        ' two readings in hours.
        Dim TagesdifferenzWert As Double
        Dim TextLen As Short
        ' Stays "" unless the weather key table has a value for the row date; only the values "1"
        ' and "2" keep formula results when ck18 is "1".
        Dim ZahlerstandÜbertragWert As String
        Dim OldText As String
        ' Numeric value of one formula variable; Replace converts it back to text when it is
        ' substituted into the formula string.
        Dim TageAusgleich As Double
        Dim Tag1_Typ, Tag2_Typ As String
        ' I1 and I2 are the two clock times of the time branch of Differenz.
        Dim I1, I2 As Date
        Dim ZeitDifferenz As Double
        Dim Zeit1Wert, Zeit2Wert As Double

        ' The focused cell is read once; Row is its Y index and is checked against the number of
        ' day rows below.
        FokusZelle = Grid1.FocusCell
        Row = Grid1.FocusCell.Y

        ' iniSW1..iniSW6 hold the input values read for the row date as text, with "" meaning no
        ' value; they are shared by all formula blocks, so they must start empty.
        Dim iniSW1 As String = ""
        Dim iniSW2 As String = ""
        Dim iniSW3 As String = ""
        Dim iniSW4 As String = ""
        Dim iniSW5 As String = ""
        Dim iniSW6 As String = ""

        ' Bez1..Bez6 and iniKatID.. must start empty because several blocks decide whether to read
        ' a table by testing iniKatID for "".
        Bez1 = ""
        Bez2 = ""
        Bez3 = ""
        Bez4 = ""
        Bez5 = ""
        Bez6 = ""

        iniKatID = ""
        iniKatID2 = ""
        iniKatID3 = ""
        iniKatID4 = ""
        iniKatID5 = ""
        iniKatID6 = ""

        uhrzeitParameter = ""
        AlterAenderungswert = ""
        ZahlerstandÜbertragWert = ""

        ' The pre-edit text of the cell is kept in the edit box and in AlterAenderungswert; if no
        ' later branch overwrites the box, the existing entry is what the user sees.
        OldText = CStr(Grid1.Cells(FokusZelle).Value)

        TextEditBox.Text = OldText
        AlterAenderungswert = OldText

        ' The column's third header value names the parameter; the first ten characters of the row
        ' header are the row date and must be parseable by CDate further down.
        ParameterParam = ColWert(2)
        DatumZeile = Microsoft.VisualBasic.Left(RowWert(0), 10)
        ' The year is taken from the udMonat control; AktuMonat keeps whatever value it already
        ' had.
        AktuJahr = CInt(udMonat.Value)
        AktuMonat = AktuMonat

        ' Builds the first day of the displayed month from text in day.month.year order; it is the
        ' basis for the month length and the month range.
        AktuDatum = CDate("01." & AktuMonat & "." & AktuJahr)

        ' Day 0 of the following month is the last day of the current one; for month 12,
        ' DateSerial rolls month 13 into January of the next year and day 0 back to 31 December.
        AktuDatumEnde = DateSerial(AktuJahr, AktuMonat + 1, 0)

        ' AktuTagAnz is the month length reported by DaysInMonth; it limits the day rows in the
        ' month view and scales the Monatssumme aus Einzelwerten result.
        AktuTagAnz = DaysInMonth(AktuDatum)

        ' ToOADate gives the day serial, a whole number for a date at midnight, so CInt is exact;
        ' the first-day and last-day serials bound the month queries.
        TagAnfangAktuMonat = CInt(AktuDatum.ToOADate)

        TagEndeAktuMonat = CInt(AktuDatumEnde.ToOADate)

        ' Rows beyond the day count plus three are not day rows in the month or year view; leaving
        ' at this point keeps the old cell text in the edit box.
        Select Case BtnFlag

            'Monat 
            Case "Monat"
                If Row > AktuTagAnz + 3 Then

                    Exit Sub

                End If

                'Jahr
            Case "Jahr"
                ' In the year view the bound is gJahresTage plus three instead of the month
                ' length.
                If Row > gJahresTage + 3 Then

                    Exit Sub

                End If

        End Select

        ParH = ""
        ParWKS = ""
        ParDB = ""
        WetterParameter = ""

        ' tblBt holds one definition row per parameter; it is searched by Find repeatedly and
        ' closed only at the end of the method.
        rsBtAdo = dbOpenRsTBL(Cn, "tblBt", CursorTypeEnum.adOpenDynamic, LockTypeEnum.adLockOptimistic, CursorLocationEnum.adUseClient)

        ' ADO Find searches forward from the current record, so each rsBtAdo.Find in this method
        ' follows a MoveFirst; without the rewind, a parameter above the position of the previous
        ' hit would not be found.
        rsBtAdo.MoveFirst()

        '*********************************************************
        ' Suche in der Messstellenfeldtabelle in der Spalte
        ' Wetterschlüssel nach der Datenbank-Nummer
        '*********************************************************
        rsBtAdo.Find("Parameterzuweisung = '" & "Wetterschlüssel" & "' ")
        ' Find leaves the recordset at EOF when nothing matches; in that case ParWKS stays "" and
        ' the weather-key value is not read at all.
        If Not rsBtAdo.EOF Then

            ' Appending "" turns a DBNull field into an empty string, so all later checks can
            ' simply compare with "".
            ParH = rsBtAdo.Fields("Parameterzuweisung").Value & ""
            ParWKS = rsBtAdo.Fields("KatID").Value & ""
            ' DBNr is the column name of a parameter inside its table; KatID is the table name.
            ParDB = rsBtAdo.Fields("DBNr").Value & ""
            WetterParameter = rsBtAdo.Fields("Parameter").Value & ""

        End If
        rsBtAdo.MoveFirst()

        ' The name of the clock-time parameter is remembered so that its cell can be pre-filled
        ' with the current time.
        rsBtAdo.Find("Parameterzuweisung = '" & "Uhrzeit" & "' ")
        If Not rsBtAdo.EOF Then uhrzeitParameter = rsBtAdo.Fields("Parameter").Value & ""

        'Datum der Zeile als Zahlenwert für die Datenbank
        DatumWertZeile = CStr(CDate(DatumZeile).ToOADate)

        ' Reads the weather-key parameter's value for the row date from its own table; this value
        ' takes part only in the ck18 check near the end.
        If ParWKS <> "" Then

            rsDatenAdo = dbOpenRsTBL(Cn, ParWKS, CursorTypeEnum.adOpenDynamic, LockTypeEnum.adLockOptimistic, CursorLocationEnum.adUseClient)

            ' Rewinding is done only when the recordset is not at EOF, because an empty table has
            ' no first record to move to.
            If Not rsDatenAdo.EOF Then rsDatenAdo.MoveFirst()

            ' DatumWert is compared with the text form of the row's day serial, so the stored
            ' value must have the same text form for Find to hit.
            rsDatenAdo.Find("Datumwert = '" & DatumWertZeile & "' ")

            If Not rsDatenAdo.EOF Then ZahlerstandÜbertragWert = rsDatenAdo.Fields(ParDB).Value & ""

            rsDatenAdo.Close()
            rsDatenAdo = Nothing

        End If

        ' BtnFlag_Ok is "1" only when a formula is set and has at least one input; Tagesdifferenz
        ' runs only with "1".
        BtnFlag_Ok = ""

        rsBtAdo.MoveFirst()

        ' No EOF check follows, so reading the fields below requires the column's parameter to
        ' exist in tblBt.
        rsBtAdo.Find("Parameter = '" & ParameterParam & "' ")

        ParameterDB = rsBtAdo.Fields("DBNr").Value & ""
        ParameterKat = rsBtAdo.Fields("KatID").Value & ""

        eStandardWert = rsBtAdo.Fields("eStandardWert").Value & ""

        eKommaStellen = rsBtAdo.Fields("eKommaStellen").Value & ""

        ' An empty decimal setting becomes "0", so the final rounding formats whole numbers.
        If eKommaStellen = "" Then eKommaStellen = "0"

        eEinheit = rsBtAdo.Fields("eEinheit").Value & ""

        eWertebereichMin = rsBtAdo.Fields("eWertebereichMin").Value & ""

        eWertebereichMax = rsBtAdo.Fields("eWertebereichMax").Value & ""

        eGrenzwertMin = rsBtAdo.Fields("eGrenzwertMin").Value & ""

        eGrenzwertMax = rsBtAdo.Fields("eGrenzwertMax").Value & ""
        eGrenzwertMaxTW = rsBtAdo.Fields("eGrenzwertMaxTW").Value & ""

        eTyp = rsBtAdo.Fields("eTyp").Value & ""

        ' eTyp "1" carries the last earlier value forward; "2" excludes the parameter from
        ' Tagesdifferenz; "3" on a Differenz input enables the time-of-day calculation.
        If eTyp = "" Then eTyp = "0"

        eMarkierung = rsBtAdo.Fields("eMarkierung").Value & ""

        ' eMarkierung is the number of trailing characters selected at the end; "0" selects the
        ' whole text.
        If eMarkierung = "" Then eMarkierung = "0"

        eFormelFaktor = rsBtAdo.Fields("eFormelFaktor").Value & ""
        ' A missing or zero factor becomes "1", so the many "result * eFormelFaktor" steps leave
        ' results unchanged; the string is converted to Double implicitly in each of those
        ' multiplications.
        If eFormelFaktor = "" Or eFormelFaktor = "0" Then eFormelFaktor = "1"

        ' The formula name picks which of the following If blocks computes a value; the names are
        ' compared as exact strings.
        Formel = rsBtAdo.Fields("eFormel").Value & ""

        ' When Sprache is "e", decimal commas in the stored settings are turned into dots; the
        ' same substitution is repeated for every value read below before it goes to CDbl.
        If Sprache = "e" Then

            eStandardWert = Replace(eStandardWert, ",", ".")
            eWertebereichMin = Replace(eWertebereichMin, ",", ".")
            eWertebereichMax = Replace(eWertebereichMax, ",", ".")

            eGrenzwertMin = Replace(eGrenzwertMin, ",", ".")
            eGrenzwertMax = Replace(eGrenzwertMax, ",", ".")
            eGrenzwertMaxTW = Replace(eGrenzwertMaxTW, ",", ".")

            eFormelFaktor = Replace(eFormelFaktor, ",", ".")
        End If

        eFormelToParameter = ""
        eFormelToParameter2 = ""
        eFormelToParameter3 = ""
        eFormelToParameter4 = ""
        eFormelToParameter5 = ""
        eFormelToParameter6 = ""

        ' eFormelToParameter2 is not always a parameter name: Monatsergebnis reads it as the
        ' aggregation mode and the "(Wert)" comparisons of Wenn-Dann read it as a literal value.
        eFormelToParameter = rsBtAdo.Fields("eFormelToParameter").Value & ""
        eFormelToParameter2 = rsBtAdo.Fields("eFormelToParameter2").Value & ""
        eFormelToParameter3 = rsBtAdo.Fields("eFormelToParameter3").Value & ""

        eFormelToParameter4 = rsBtAdo.Fields("eFormelToParameter4").Value & ""

        eFormelToParameter5 = rsBtAdo.Fields("eFormelToParameter5").Value & ""
        eFormelToParameter6 = rsBtAdo.Fields("eFormelToParameter6").Value & ""

        ZuweisungsParameter = rsBtAdo.Fields("ParameterZuweisung").Value & ""
        ' BBVolumen is a fixed number, not a parameter; Schlammalter and the
        ' Fracht/EW/Raumbelastung/Schlammbelastung group use it as the third operand.
        BBVolumen = rsBtAdo.Fields("BBVolumen").Value & ""

        ' LabdüsenNr holds the comparison operator of the Wenn-Dann formula, for example "<" to
        ' compare two parameters or "< (Wert)" to compare with a literal value.
        LabdüsenNr = rsBtAdo.Fields("LabdüsNr").Value & ""

        ' LabdüsenDimNr holds the else formula of Wenn-Dann, which uses the same variable list as
        ' the then formula.
        LabdüsenDimNr = rsBtAdo.Fields("LabdüsDimNr").Value & ""

        ' ParEigeneFormel is an expression whose letters stand for the entries of
        ' ParEigeneFormelVar in list order.
        ParEigeneFormel = rsBtAdo.Fields("eEigeneFormel").Value & ""
        ParEigeneFormelVar = rsBtAdo.Fields("eEigeneFormelVar").Value & ""
        strFab = rsBtAdo.Fields("ck3").Value & ""
        ' univFab "1" switches on carrying the last earlier value forward for parameters that are
        ' not of type 1.
        univFab = rsBtAdo.Fields("ck40").Value & ""
        UntergrenzeMKeingestellt = "0"
        UntergrenzeMKeingestellt = rsBtAdo.Fields("ck41").Value & ""

        ' The info box is reset to black so that only problems found during this call appear in
        ' red.
        rtbInfobox.ForeColor = Color.Black

        ' Checks the formula configuration only when a formula name is set.
        If Formel <> "" Then

            'Überprüfung der Formel "eFormel" und "eFormelToParameter"
            BtnFlag_Ok = "1"

            ' A formula counts as unconfigured when it has no input parameter, no own formula and
            ' a neutral factor; a factor other than "1" alone is enough to pass this check.
            If ((eFormelToParameter = "" _
                    And eFormelToParameter2 = "" _
                    And eFormelToParameter3 = "" _
                    And eFormelToParameter4 = "" _
                    And eFormelToParameter5 = "" _
                    And eFormelToParameter6 = "" _
                    And ParEigeneFormel = "" _
                    And eFormelFaktor = "1")) Then

                ' BtnFlag_Ok "0" blocks only the Tagesdifferenz branch; the other formula blocks
                ' still run and may overwrite the box.
                BtnFlag_Ok = "0"

                Console.Beep(500, 200)
                Console.Beep(500, 200)

                rtbInfobox.Text = "----  Fehler in der Formel  ----" & vbCrLf & "Parameter: " & ParameterParam & vbCrLf & "Formel:  " & Formel & vbCrLf & vbCrLf & "Korrektur im Modul 'Einstellungen.'"
                rtbInfobox.ForeColor = Color.Red
            End If

        End If

        ' ck18 defaults to "0"; when it is "1", the check at the end clears any formula result
        ' unless the weather-key value is "1" or "2".
        strFabSim = rsBtAdo.Fields("ck18").Value & ""
        If strFabSim = "" Then strFabSim = "0"

        SimWert = ""

        ' An empty cell of the clock-time parameter gets the current time, for example "14:05" at
        ' five past two in the afternoon.
        If uhrzeitParameter = ParameterParam Then
            If TextEditBox.Text = "" Then TextEditBox.Text = Format(Now(), "HH:mm")
        End If

        ' The default value fills only an empty box, so an existing entry or the current time
        ' takes precedence.
        If eStandardWert <> "" Then
            If (TextEditBox.Text = "") Then TextEditBox.Text = eStandardWert
        End If

        '---------------------------------------------------------------------------

        'Bei SimZählerstand erscheint kein Text

        If univFab = "1" And eTyp <> "1" Then

            ' Selects all earlier rows of the parameter's own column in ascending date order, so
            ' that the newest earlier row can be reached with MoveLast.
            rsDatenAdo = dbOpenRs(Cn, "SELECT DatumWert, [" & ParameterDB & "] FROM " & ParameterKat & " WHERE DatumWert < '" _
                           & DatumWertZeile & "' order by DatumWert", CursorTypeEnum.adOpenDynamic, LockTypeEnum.adLockOptimistic, CursorLocationEnum.adUseClient)

            ' On an empty result MoveLast is skipped; BOF is then already true and the loop below
            ' does not run, so SimWert stays "".
            If Not rsDatenAdo.EOF Then
                rsDatenAdo.MoveLast()
            End If

            ' Walks backwards and stops at the first non-empty value; with earlier values "7",
            ' "12", "" the walk starts at "", moves to "12" and stops, so SimWert is "12".
            ' MovePrevious from the first record sets BOF and ends the loop.
            While Not rsDatenAdo.BOF

                If Not rsDatenAdo.EOF Then

                    SimWert = rsDatenAdo.Fields(ParameterDB).Value & ""

                    If SimWert <> "" Then
                        Exit While
                    End If

                Else
                    Exit While
                End If

                rsDatenAdo.MovePrevious()

            End While

            ' The query recordset is released before the grid is consulted.
            rsDatenAdo.Close()
            rsDatenAdo = Nothing
            '----------------------------------------------------------------------

            'Ausgabe des Simulationswertes in die Tabelle
            If Grid1.Cells(FokusZelle).Value <> "" Then

                ' A value already in the cell wins over the carried-forward value.
                TextEditBox.Text = Grid1.Cells(FokusZelle).Value

            Else
                If Sprache = "e" Then

                    ' In English mode the carried value is shown with a decimal dot.
                    TextEditBox.Text = Replace(SimWert, ",", ".")

                Else

                    TextEditBox.Text = SimWert

                End If
            End If

        End If

        ' Type 1 parameters always carry the last earlier value forward, whatever univFab says;
        ' the block above excludes type 1, so the query runs only once.
        If eTyp = "1" Then

            rsDatenAdo = dbOpenRs(Cn, "SELECT DatumWert, [" & ParameterDB & "] FROM " & ParameterKat & " WHERE DatumWert < '" _
                           & DatumWertZeile & "' order by DatumWert", CursorTypeEnum.adOpenDynamic, LockTypeEnum.adLockOptimistic, CursorLocationEnum.adUseClient)

            If Not rsDatenAdo.EOF Then
                rsDatenAdo.MoveLast()
            End If

            While Not rsDatenAdo.BOF

                If Not rsDatenAdo.EOF Then

                    SimWert = rsDatenAdo.Fields(ParameterDB).Value & ""

                    If SimWert <> "" Then
                        Exit While
                    End If

                Else
                    Exit While
                End If

                rsDatenAdo.MovePrevious()

            End While

            rsDatenAdo.Close()
            rsDatenAdo = Nothing

            ' Again the existing cell value takes precedence over the carried value.
            If Grid1.Cells(FokusZelle).Value <> "" Then

                TextEditBox.Text = Grid1.Cells(FokusZelle).Value

            Else
                If Sprache = "e" Then

                    TextEditBox.Text = Replace(SimWert, ",", ".")

                Else

                    TextEditBox.Text = SimWert

                End If

            End If

        End If

        '----------------------------------------------------------------------------------
        If BtnFlag_Ok = "1" And eTyp <> "2" Then

            'Tagesdifferenz
            If Formel = "Tagesdifferenz" Or Formel = "Tagesdifferenz (Rückwärtszähler)" Then

                ' The input slots are cleared because earlier steps may have left values in them.
                iniSW1 = ""
                iniSW2 = ""
                iniSW3 = ""
                iniSW4 = ""

                ' ZAP receives the source parameter's value on the row date.
                ZAP = ""

                ' Tagesdifferenz is the source parameter's value on the row date minus its newest
                ' earlier non-empty value.
                If eFormelToParameter <> "" Then

                    rsBtAdo.MoveFirst()

                    rsBtAdo.Find("Parameter = '" & eFormelToParameter & "' ")

                    If Not rsBtAdo.EOF Then

                        Bez2 = rsBtAdo.Fields("DBNr").Value & ""

                        iniKatID2 = rsBtAdo.Fields("KatID").Value & ""

                        rsDatenAdo = dbOpenRsTBL(Cn, iniKatID2, CursorTypeEnum.adOpenDynamic, LockTypeEnum.adLockOptimistic, CursorLocationEnum.adUseClient)

                        If Not rsDatenAdo.EOF Then
                            rsDatenAdo.MoveFirst()
                        End If

                        ' LIKE without wildcards acts as an exact text comparison of the date
                        ' serial.
                        rsDatenAdo.Find("DatumWert LIKE '" & DatumWertZeile & "'")

                        ' Without a source row for the date no difference can be formed, so the
                        ' box is cleared.
                        If rsDatenAdo.EOF Then

                            TextEditBox.Text = ""

                        Else

                            ZAP = rsDatenAdo.Fields(Bez2).Value & ""

                            ' The table recordset is closed before rsDatenAdo is reused for the
                            ' query of earlier rows.
                            rsDatenAdo.Close()

                            '----------------------------------------------------------------------

                            rsDatenAdo = dbOpenRs(Cn, "SELECT DatumWert, [" & Bez2 & "] FROM " & iniKatID2 & " WHERE DatumWert < '" _
                                       & DatumWertZeile & "' order by DatumWert", CursorTypeEnum.adOpenDynamic, LockTypeEnum.adLockOptimistic, CursorLocationEnum.adUseClient)

                            ' Same backward search as for carried values, but on the source
                            ' parameter's column, so SimWert becomes the source's previous
                            ' reading.
                            If Not rsDatenAdo.EOF Then
                                rsDatenAdo.MoveLast()
                            End If

                            While Not rsDatenAdo.BOF

                                If Not rsDatenAdo.EOF Then

                                    SimWert = rsDatenAdo.Fields(Bez2).Value & ""

                                    If SimWert <> "" Then
                                        Exit While
                                    End If

                                Else
                                    Exit While
                                End If

                                rsDatenAdo.MovePrevious()

                            End While

                            rsDatenAdo.Close()

                            'Ausgabe
                            If ZAP = "" Then

                                ' An empty value on the row date clears the box; with a value but
                                ' no earlier reading the box keeps its previous text.
                                TextEditBox.Text = ""

                            ElseIf SimWert <> "" Then

                                If Sprache = "e" Then

                                    ZAP = Replace(ZAP, ",", ".")

                                    SimWert = Replace(SimWert, ",", ".")

                                End If

                                ' Example: ZAP 1530 and SimWert 1480 give 50; for a counter
                                ' running backwards, 1480 minus 1530 gives -50, which the sign
                                ' flip turns into 50.
                                TagesdifferenzWert = CDbl(ZAP) - CDbl(SimWert)

                                If Formel = "Tagesdifferenz (Rückwärtszähler)" Then

                                    ' The backwards variant only flips the sign; eFormelFaktor is
                                    ' not applied here.
                                    TextEditBox.Text = TagesdifferenzWert * -1

                                Else

                                    ' The forward variant scales the difference by the configured
                                    ' factor.
                                    TextEditBox.Text = TagesdifferenzWert * eFormelFaktor

                                End If

                            End If

                        End If

                    End If

                End If

            End If

        End If

        '----------------------------------------------------------------------------------

        'ZählerstandÜbertrag
        If Formel = "Zählerstand erzeugen" Then

            ' Zählerstand erzeugen builds a running counter: the parameter's own newest earlier
            ' value plus the source parameter's value on the row date.
            If eFormelToParameter <> "" Then

                rsBtAdo.MoveFirst()

                rsBtAdo.Find("Parameter = '" & eFormelToParameter & "' ")

                ' The fields are read without an EOF check, so the configured source parameter
                ' must exist in tblBt.
                Bez2 = rsBtAdo.Fields("DBNr").Value & ""

                iniKatID2 = rsBtAdo.Fields("KatID").Value & ""

                rsDatenAdo = dbOpenRsTBL(Cn, iniKatID2, CursorTypeEnum.adOpenDynamic, LockTypeEnum.adLockOptimistic, CursorLocationEnum.adUseClient)

                If Not rsDatenAdo.EOF Then
                    rsDatenAdo.MoveFirst()
                End If

                rsDatenAdo.Find("DatumWert LIKE '" & DatumWertZeile & "'")

                ' Without a source row for the date the counter cannot be advanced and the box is
                ' cleared.
                If rsDatenAdo.EOF Then

                    TextEditBox.Text = ""

                Else

                    ZAP = rsDatenAdo.Fields(Bez2).Value & ""

                    rsDatenAdo.Close()

                    ' The backward search here runs on the parameter's own column, not on the
                    ' source's.
                    rsDatenAdo = dbOpenRs(Cn, "SELECT DatumWert, [" & ParameterDB & "] FROM " & ParameterKat & " WHERE DatumWert < '" _
                                   & DatumWertZeile & "' order by DatumWert", CursorTypeEnum.adOpenDynamic, LockTypeEnum.adLockOptimistic, CursorLocationEnum.adUseClient)

                    If Not rsDatenAdo.EOF Then
                        rsDatenAdo.MoveLast()
                    End If

                    While Not rsDatenAdo.BOF

                        If Not rsDatenAdo.EOF Then

                            SimWert = rsDatenAdo.Fields(ParameterDB).Value & ""

                            If SimWert <> "" Then
                                Exit While
                            End If

                        Else
                            Exit While
                        End If

                        rsDatenAdo.MovePrevious()

                    End While

                    rsDatenAdo.Close()

                    ' With no earlier own value the counter starts at the source value, unscaled;
                    ' if ZAP is "" too, the box ends up empty.
                    If SimWert = "" Then

                        SimWert = ZAP

                        TextEditBox.Text = If(Sprache = "e", Replace(SimWert, ",", "."), SimWert)

                    ElseIf ZAP <> "" Then

                        If Sprache = "e" Then

                            ZAP = Replace(ZAP, ",", ".")

                            SimWert = Replace(SimWert, ",", ".")

                        End If

                        ' Example: previous counter 1480 plus today's 50 gives 1530, then scaled
                        ' by the factor.
                        Ergebnis = CDbl(SimWert) + CDbl(ZAP)

                        TextEditBox.Text = Ergebnis * eFormelFaktor
                        TextEditBox.Text = Ergebnis * eFormelFaktor
                    Else
                        ' An earlier own value without a source value on the row date yields no
                        ' result.
                        TextEditBox.Text = ""

                    End If

                End If

            End If
        End If

        ' Summe adds up to six parameters on the row date; each configured input is first resolved
        ' to its column and table.
        If Formel = "Summe" Then

            If eFormelToParameter <> "" Then
                SimZähler = SimZähler + 1

                rsBtAdo.MoveFirst()

                rsBtAdo.Find("Parameter = '" & eFormelToParameter & "' ")
                Bez1 = rsBtAdo.Fields("DBNr").Value & ""
                iniKatID = rsBtAdo.Fields("KatID").Value & ""

            End If

            If eFormelToParameter2 <> "" Then
                SimZähler = SimZähler + 1

                rsBtAdo.MoveFirst()

                rsBtAdo.Find("Parameter = '" & eFormelToParameter2 & "' ")
                Bez2 = rsBtAdo.Fields("DBNr").Value & ""
                iniKatID2 = rsBtAdo.Fields("KatID").Value & ""

            End If

            If eFormelToParameter3 <> "" Then
                SimZähler = SimZähler + 1

                rsBtAdo.MoveFirst()

                rsBtAdo.Find("Parameter = '" & eFormelToParameter3 & "' ")
                Bez3 = rsBtAdo.Fields("DBNr").Value & ""
                iniKatID3 = rsBtAdo.Fields("KatID").Value & ""

            End If

            If eFormelToParameter4 <> "" Then
                SimZähler = SimZähler + 1

                rsBtAdo.MoveFirst()

                rsBtAdo.Find("Parameter = '" & eFormelToParameter4 & "' ")
                Bez4 = rsBtAdo.Fields("DBNr").Value & ""
                iniKatID4 = rsBtAdo.Fields("KatID").Value & ""

            End If

            If eFormelToParameter5 <> "" Then
                SimZähler = SimZähler + 1

                rsBtAdo.MoveFirst()

                rsBtAdo.Find("Parameter = '" & eFormelToParameter5 & "' ")
                Bez5 = rsBtAdo.Fields("DBNr").Value & ""
                iniKatID5 = rsBtAdo.Fields("KatID").Value & ""

            End If

            If eFormelToParameter6 <> "" Then
                SimZähler = SimZähler + 1

                rsBtAdo.MoveFirst()

                rsBtAdo.Find("Parameter = '" & eFormelToParameter6 & "' ")
                Bez6 = rsBtAdo.Fields("DBNr").Value & ""
                iniKatID6 = rsBtAdo.Fields("KatID").Value & ""

            End If

            ' Each input whose table name is known is read for the row date; the counter tracks
            ' how many were read.
            If iniKatID <> "" Then
                SimWertZähler = SimWertZähler + 1

                rsDatenAdo = dbOpenRsTBL(Cn, iniKatID, CursorTypeEnum.adOpenDynamic, LockTypeEnum.adLockOptimistic, CursorLocationEnum.adUseClient)

                If Not rsDatenAdo.EOF Then rsDatenAdo.MoveFirst()

                rsDatenAdo.Find("DatumWert LIKE '" & DatumWertZeile & "'")

                ' The field is read without checking whether Find hit a record, so a row for the
                ' date must exist in each input table.
                iniSW1 = rsDatenAdo.Fields(Bez1).Value & ""

                rsDatenAdo.Close()

            End If

            If iniKatID2 <> "" Then
                SimWertZähler = SimWertZähler + 1

                rsDatenAdo = dbOpenRsTBL(Cn, iniKatID2, CursorTypeEnum.adOpenDynamic, LockTypeEnum.adLockOptimistic, CursorLocationEnum.adUseClient)

                If Not rsDatenAdo.EOF Then rsDatenAdo.MoveFirst()

                rsDatenAdo.Find("DatumWert LIKE '" & DatumWertZeile & "'")

                iniSW2 = rsDatenAdo.Fields(Bez2).Value & ""

                rsDatenAdo.Close()

            End If

            If iniKatID3 <> "" Then
                SimWertZähler = SimWertZähler + 1

                rsDatenAdo = dbOpenRsTBL(Cn, iniKatID3, CursorTypeEnum.adOpenDynamic, LockTypeEnum.adLockOptimistic, CursorLocationEnum.adUseClient)

                If Not rsDatenAdo.EOF Then rsDatenAdo.MoveFirst()

                rsDatenAdo.Find("DatumWert LIKE '" & DatumWertZeile & "'")

                iniSW3 = rsDatenAdo.Fields(Bez3).Value & ""

                rsDatenAdo.Close()

            End If

            If iniKatID4 <> "" Then
                SimWertZähler = SimWertZähler + 1

                rsDatenAdo = dbOpenRsTBL(Cn, iniKatID4, CursorTypeEnum.adOpenDynamic, LockTypeEnum.adLockOptimistic, CursorLocationEnum.adUseClient)

                If Not rsDatenAdo.EOF Then rsDatenAdo.MoveFirst()

                rsDatenAdo.Find("DatumWert LIKE '" & DatumWertZeile & "'")

                iniSW4 = rsDatenAdo.Fields(Bez4).Value & ""

                rsDatenAdo.Close()

            End If

            If iniKatID5 <> "" Then
                SimWertZähler = SimWertZähler + 1

                rsDatenAdo = dbOpenRsTBL(Cn, iniKatID5, CursorTypeEnum.adOpenDynamic, LockTypeEnum.adLockOptimistic, CursorLocationEnum.adUseClient)

                If Not rsDatenAdo.EOF Then rsDatenAdo.MoveFirst()

                rsDatenAdo.Find("DatumWert LIKE '" & DatumWertZeile & "'")

                iniSW5 = rsDatenAdo.Fields(Bez5).Value & ""

                rsDatenAdo.Close()

            End If

            If iniKatID6 <> "" Then
                SimWertZähler = SimWertZähler + 1

                rsDatenAdo = dbOpenRsTBL(Cn, iniKatID6, CursorTypeEnum.adOpenDynamic, LockTypeEnum.adLockOptimistic, CursorLocationEnum.adUseClient)

                If Not rsDatenAdo.EOF Then rsDatenAdo.MoveFirst()

                rsDatenAdo.Find("DatumWert LIKE '" & DatumWertZeile & "'")

                iniSW6 = rsDatenAdo.Fields(Bez6).Value & ""

                rsDatenAdo.Close()

            End If

            ' All inputs empty means nothing to add, so the box is cleared.
            If iniSW1 = "" And iniSW2 = "" And iniSW3 = "" And iniSW4 = "" And iniSW5 = "" And iniSW6 = "" Then

                TextEditBox.Text = ""

            Else

                ' Missing inputs count as 0: "4", "" and "6" sum to 10 before scaling.
                If iniSW1 = "" Then iniSW1 = "0"
                If iniSW2 = "" Then iniSW2 = "0"
                If iniSW3 = "" Then iniSW3 = "0"
                If iniSW4 = "" Then iniSW4 = "0"
                If iniSW5 = "" Then iniSW5 = "0"
                If iniSW6 = "" Then iniSW6 = "0"

                If Sprache = "e" Then

                    iniSW1 = Replace(iniSW1, ",", ".")

                    iniSW2 = Replace(iniSW2, ",", ".")

                    iniSW3 = Replace(iniSW3, ",", ".")

                    iniSW4 = Replace(iniSW4, ",", ".")

                    iniSW5 = Replace(iniSW5, ",", ".")

                    iniSW6 = Replace(iniSW6, ",", ".")

                End If

                ' After the comma-to-dot step each slot is converted with CDbl and the six values
                ' are added.
                Ergebnis = CDbl(iniSW1) + CDbl(iniSW2) + CDbl(iniSW3) + CDbl(iniSW4) + CDbl(iniSW5) + CDbl(iniSW6)

                TextEditBox.Text = Ergebnis * eFormelFaktor

                'Alle eingestellten Parameter müssen einen Wert haben
                If SimZähler = SimWertZähler Then

                    ' Both counters rise together unless a configured input has no KatID in tblBt;
                    ' only then is the sum rejected, with two beeps, a red message and a cleared
                    ' box.
                    TextEditBox.Text = Ergebnis * eFormelFaktor

                Else

                    Console.Beep(500, 200)
                    Console.Beep(500, 200)

                    rtbInfobox.Text = "----  Fehler in der Formel  ----" & vbCrLf & "Es fehlt ein Wert." & vbCrLf & "Formel:  " & Formel & vbCrLf & vbCrLf & "Korrektur im Modul 'Einstellungen', oder den fehlenden Wert eintragen."
                    rtbInfobox.ForeColor = Color.Red

                    TextEditBox.Text = ""

                End If

            End If

        End If

        ' Monatssumme aus Einzelwerten extrapolates the sparse values of the displayed month to a
        ' full month: their average multiplied by the number of days.
        If Formel = "Monatssumme aus Einzelwerten" Then

            ' When a source parameter is configured, it replaces the column and table of the
            ' focused parameter for the month query.
            If eFormelToParameter <> "" Then

                rsBtAdo.MoveFirst()

                rsBtAdo.Find("Parameter = '" & eFormelToParameter & "' ")

                ParameterDB = rsBtAdo.Fields("DBNr").Value & ""

                ParameterKat = rsBtAdo.Fields("KatID").Value & ""

            End If

            ' The query covers the day serials from the first to the last day of the displayed
            ' month.
            rsDatenAdo = dbOpenRs(Cn, "SELECT DatumWert, [" & ParameterDB & "] FROM " & ParameterKat & " WHERE  DatumWert >= '" & CStr(TagAnfangAktuMonat) & "' AND DatumWert <= '" _
                              & CStr(TagEndeAktuMonat) & "' order by DatumWert", CursorTypeEnum.adOpenDynamic, LockTypeEnum.adLockOptimistic, CursorLocationEnum.adUseClient)

            If Not rsDatenAdo.EOF Then
                rsDatenAdo.MoveLast()
            End If

            OldText = ""
            iniSW1 = "0"
            BtZähler = 0
            Ergebnis = 0

            ' Order does not matter for a sum; the walk runs backwards until MovePrevious passes
            ' the first record.
            While Not rsDatenAdo.BOF

                If Not rsDatenAdo.EOF Then

                    OldText = rsDatenAdo.Fields(ParameterDB).Value & ""

                    '----------------------------------------------------------
                    'Punkt - Komma Problem 
                    '----------------------------------------------------------
                    If Sprache = "e" Then OldText = Replace(OldText, ",", ".")

                    ' Non-numeric and empty values are skipped and not counted, so they do not
                    ' lower the average.
                    If IsNumeric(OldText) Then

                        ' The running sum is kept as text in iniSW1 and converted back on each
                        ' step.
                        iniSW1 = CDbl(iniSW1) + CDbl(OldText)
                        BtZähler = BtZähler + 1

                    End If

                End If

                rsDatenAdo.MovePrevious()

            End While

            rsDatenAdo.Close()
            rsDatenAdo = Nothing

            ' A sum of exactly zero is shown as blank, the same as a month without numeric values.
            If iniSW1 = "0" Then

                TextEditBox.Text = ""

            Else

                ' Example: the values 10, 20 and 30 in a 30-day month give 60 / 3 * 30 = 600.
                Ergebnis = CDbl(iniSW1) / BtZähler * AktuTagAnz

                TextEditBox.Text = Ergebnis * eFormelFaktor

            End If

        End If

        ' Monatsergebnis aggregates the numeric values of the month; eFormelToParameter2 selects
        ' Summe, Minwert, Mittelwert or Maxwert.
        If Formel = "Monatsergebnis" Then

            ' Minimum and maximum start at sentinel values; if a sentinel survives the loop, no
            ' numeric value was found.
            iniSW2 = "10000000"
            iniSW3 = "-10000000"

            If eFormelToParameter <> "" Then

                rsBtAdo.MoveFirst()

                rsBtAdo.Find("Parameter = '" & eFormelToParameter & "' ")

                ParameterDB = rsBtAdo.Fields("DBNr").Value & ""

                ParameterKat = rsBtAdo.Fields("KatID").Value & ""

            End If

            ' Same month range as for the monthly sum above.
            rsDatenAdo = dbOpenRs(Cn, "SELECT DatumWert, [" & ParameterDB & "] FROM " & ParameterKat & " WHERE  DatumWert >= '" & CStr(TagAnfangAktuMonat) & "' AND DatumWert <= '" _
                              & CStr(TagEndeAktuMonat) & "' order by DatumWert", CursorTypeEnum.adOpenDynamic, LockTypeEnum.adLockOptimistic, CursorLocationEnum.adUseClient)

            If Not rsDatenAdo.EOF Then
                rsDatenAdo.MoveLast()
            End If

            OldText = ""
            iniSW1 = "0"
            BtZähler = 0
            Ergebnis = 0

            While Not rsDatenAdo.BOF

                If Not rsDatenAdo.EOF Then

                    OldText = rsDatenAdo.Fields(ParameterDB).Value & ""

                    '----------------------------------------------------------
                    'Punkt - Komma Problem 
                    '----------------------------------------------------------
                    If Sprache = "e" Then OldText = Replace(OldText, ",", ".")

                    ' Only numeric values update the sum, the count and the extremes.
                    If IsNumeric(OldText) Then

                        iniSW1 = CDbl(iniSW1) + CDbl(OldText)

                        BtZähler = BtZähler + 1

                        ' The extremes keep the original text of the value, not a converted
                        ' number.
                        If CDbl(OldText) < CDbl(iniSW2) Then iniSW2 = OldText

                        If CDbl(OldText) > CDbl(iniSW3) Then iniSW3 = OldText

                    End If

                End If

                rsDatenAdo.MovePrevious()

            End While
            rsDatenAdo.Close()
            rsDatenAdo = Nothing

            ' Example: the month values 4, 9 and 2 give Summe 15, Minwert 2, Mittelwert 5 and
            ' Maxwert 9; any other mode text leaves the box unchanged.
            If eFormelToParameter2 = "Summe" Then

                If iniSW1 = "0" Then

                    TextEditBox.Text = ""

                Else

                    'Summe
                    Ergebnis = CDbl(iniSW1)
                    TextEditBox.Text = Ergebnis * eFormelFaktor

                End If

            ElseIf eFormelToParameter2 = "Minwert" Then

                ' A surviving sentinel means no numeric value in the month, so the box is cleared.
                If iniSW2 = "10000000" Then

                    TextEditBox.Text = ""

                Else

                    'kleinster Monatswert
                    Ergebnis = CDbl(iniSW2)
                    TextEditBox.Text = Ergebnis * eFormelFaktor

                End If

            ElseIf eFormelToParameter2 = "Mittelwert" Then

                ' A sum of exactly zero is treated as no data, as in the other monthly formula.
                If iniSW1 = "0" Then

                    TextEditBox.Text = ""

                Else
                    'Mittelwert
                    Ergebnis = CDbl(iniSW1) / BtZähler

                    TextEditBox.Text = Ergebnis * eFormelFaktor
                End If

            ElseIf eFormelToParameter2 = "Maxwert" Then

                ' Same sentinel check as for the minimum.
                If iniSW3 = "-10000000" Then

                    TextEditBox.Text = ""

                Else
                    'größter Monatswert
                    Ergebnis = CDbl(iniSW3)
                    TextEditBox.Text = Ergebnis * eFormelFaktor

                End If

            End If

        End If

        '------------------------------------------------------------------------------------
        'Differenz, bei Zeitwerten (Typ 3) Zeitberechnung in Stunden
        If Formel = "Differenz" Then

            ' The type of the first two inputs decides whether they are subtracted as numbers or
            ' as clock times.
            Tag1_Typ = ""
            Tag2_Typ = ""

            If eFormelToParameter <> "" Then

                rsBtAdo.MoveFirst()

                rsBtAdo.Find("Parameter = '" & eFormelToParameter & "' ")

                Bez1 = rsBtAdo.Fields("DBNr").Value & ""

                iniKatID = rsBtAdo.Fields("KatID").Value & ""
                Tag1_Typ = rsBtAdo.Fields("eTyp").Value & ""

            End If

            If eFormelToParameter2 <> "" Then

                rsBtAdo.MoveFirst()

                rsBtAdo.Find("Parameter = '" & eFormelToParameter2 & "' ")

                Bez2 = rsBtAdo.Fields("DBNr").Value & ""

                iniKatID2 = rsBtAdo.Fields("KatID").Value & ""
                Tag2_Typ = rsBtAdo.Fields("eTyp").Value & ""

            End If

            If eFormelToParameter3 <> "" Then

                rsBtAdo.MoveFirst()

                rsBtAdo.Find("Parameter = '" & eFormelToParameter3 & "' ")

                Bez3 = rsBtAdo.Fields("DBNr").Value & ""

                iniKatID3 = rsBtAdo.Fields("KatID").Value & ""

            End If

            ' Each of the up to three inputs is read for the row date from its own table.
            If iniKatID <> "" Then

                rsDatenAdo = dbOpenRsTBL(Cn, iniKatID, CursorTypeEnum.adOpenDynamic, LockTypeEnum.adLockOptimistic, CursorLocationEnum.adUseClient)

                If Not rsDatenAdo.EOF Then rsDatenAdo.MoveFirst()

                rsDatenAdo.Find("DatumWert LIKE '" & DatumWertZeile & "'")

                iniSW1 = rsDatenAdo.Fields(Bez1).Value & ""

                rsDatenAdo.Close()

            End If

            If iniKatID2 <> "" Then

                rsDatenAdo = dbOpenRsTBL(Cn, iniKatID2, CursorTypeEnum.adOpenDynamic, LockTypeEnum.adLockOptimistic, CursorLocationEnum.adUseClient)

                If Not rsDatenAdo.EOF Then rsDatenAdo.MoveFirst()

                rsDatenAdo.Find("DatumWert LIKE '" & DatumWertZeile & "'")

                iniSW2 = rsDatenAdo.Fields(Bez2).Value & ""

                rsDatenAdo.Close()

            End If

            If iniKatID3 <> "" Then

                rsDatenAdo = dbOpenRsTBL(Cn, iniKatID3, CursorTypeEnum.adOpenDynamic, LockTypeEnum.adLockOptimistic, CursorLocationEnum.adUseClient)

                If Not rsDatenAdo.EOF Then rsDatenAdo.MoveFirst()

                rsDatenAdo.Find("DatumWert LIKE '" & DatumWertZeile & "'")

                iniSW3 = rsDatenAdo.Fields(Bez3).Value & ""

                rsDatenAdo.Close()

            End If

            ' All three inputs empty clears the box; otherwise missing ones count as 0.
            If iniSW1 = "" And iniSW2 = "" And iniSW3 = "" Then

                TextEditBox.Text = ""
            Else
                '----------------------------------------------------------
                'Punkt - Komma Problem 
                '----------------------------------------------------------

                If iniSW1 = "" Then iniSW1 = "0"

                If iniSW2 = "" Then iniSW2 = "0"

                If iniSW3 = "" Then iniSW3 = "0"

                If Sprache = "e" Then
                    iniSW1 = Replace(iniSW1, ",", ".")
                    iniSW2 = Replace(iniSW2, ",", ".")
                    iniSW3 = Replace(iniSW3, ",", ".")
                End If

                'mögliche Zeit - Abfrage
                If IsDate(iniSW1) And IsDate(iniSW2) And iniSW3 = "0" _
                        And (Tag1_Typ = "3" Or Tag2_Typ = "3") Then

                    ' The time branch needs two date-like inputs, an empty or zero third input and
                    ' at least one input of type 3.
                    I1 = CDate(iniSW1)

                    I2 = CDate(iniSW2)

                    ' DateDiff returns the second time minus the first, whereas the numeric branch
                    ' takes first minus second.
                    ZeitDifferenz = DateDiff(DateInterval.Second, I1, I2)

                    ' Seconds are converted to hours, rounded to two decimals by Format; for
                    ' example 08:00 and 17:30 give 34200 seconds, that is 9.50 hours.
                    ZeitDifferenz = Format(ZeitDifferenz / 3600, "0.00")

                    TextEditBox.Text = ZeitDifferenz * eFormelFaktor

                Else

                    ' Example: 10, 3 and 2 give 10 - 3 - 2 = 5 before scaling.
                    Ergebnis = CDbl(iniSW1) - CDbl(iniSW2) - CDbl(iniSW3)

                    TextEditBox.Text = Ergebnis * eFormelFaktor

                End If

            End If

        End If

        '----------------------------------------------------------------------------------------
        ' Summe oder Differenz aus den drei Angaben

        If Formel = "Sum_Diff" Or Formel = "Diff_Sum" Then

            ' Sum_Diff and Diff_Sum read the same three inputs and differ only in how they combine
            ' them.
            If eFormelToParameter <> "" Then

                rsBtAdo.MoveFirst()

                rsBtAdo.Find("Parameter = '" & eFormelToParameter & "' ")

                Bez1 = rsBtAdo.Fields("DBNr").Value & ""

                iniKatID = rsBtAdo.Fields("KatID").Value & ""

            End If

            If eFormelToParameter2 <> "" Then
                rsBtAdo.MoveFirst()

                rsBtAdo.Find("Parameter = '" & eFormelToParameter2 & "' ")

                Bez2 = rsBtAdo.Fields("DBNr").Value & ""

                iniKatID2 = rsBtAdo.Fields("KatID").Value & ""

            End If

            If eFormelToParameter3 <> "" Then

                rsBtAdo.MoveFirst()

                rsBtAdo.Find("Parameter = '" & eFormelToParameter3 & "' ")

                Bez3 = rsBtAdo.Fields("DBNr").Value & ""

                iniKatID3 = rsBtAdo.Fields("KatID").Value & ""

            End If

            ' Each configured input is read for the row date; tables that were not configured are
            ' skipped.
            If iniKatID <> "" Then
                rsDatenAdo = dbOpenRsTBL(Cn, iniKatID, CursorTypeEnum.adOpenDynamic, LockTypeEnum.adLockOptimistic, CursorLocationEnum.adUseClient)

                If Not rsDatenAdo.EOF Then rsDatenAdo.MoveFirst()

                rsDatenAdo.Find("DatumWert LIKE '" & DatumWertZeile & "'")

                iniSW1 = rsDatenAdo.Fields(Bez1).Value & ""

                rsDatenAdo.Close()

            End If

            If iniKatID2 <> "" Then

                rsDatenAdo = dbOpenRsTBL(Cn, iniKatID2, CursorTypeEnum.adOpenDynamic, LockTypeEnum.adLockOptimistic, CursorLocationEnum.adUseClient)

                If Not rsDatenAdo.EOF Then rsDatenAdo.MoveFirst()

                rsDatenAdo.Find("DatumWert LIKE '" & DatumWertZeile & "'")

                iniSW2 = rsDatenAdo.Fields(Bez2).Value & ""

                rsDatenAdo.Close()

            End If

            If iniKatID3 <> "" Then

                rsDatenAdo = dbOpenRsTBL(Cn, iniKatID3, CursorTypeEnum.adOpenDynamic, LockTypeEnum.adLockOptimistic, CursorLocationEnum.adUseClient)

                If Not rsDatenAdo.EOF Then rsDatenAdo.MoveFirst()

                rsDatenAdo.Find("DatumWert LIKE '" & DatumWertZeile & "'")

                iniSW3 = rsDatenAdo.Fields(Bez3).Value & ""

                rsDatenAdo.Close()

            End If

            ' All inputs empty clears the box; otherwise missing values count as 0.
            If iniSW1 = "" And iniSW2 = "" And iniSW3 = "" Then

                TextEditBox.Text = ""

            Else

                If iniSW1 = "" Then iniSW1 = "0"
                If iniSW2 = "" Then iniSW2 = "0"
                If iniSW3 = "" Then iniSW3 = "0"

                If Sprache = "e" Then
                    iniSW1 = Replace(iniSW1, ",", ".")
                    iniSW2 = Replace(iniSW2, ",", ".")
                    iniSW3 = Replace(iniSW3, ",", ".")
                End If

                ' Example with 10, 3 and 2: Sum_Diff gives 10 + 3 - 2 = 11, Diff_Sum gives 10 - (3
                ' + 2) = 5.
                If Formel = "Sum_Diff" Then
                    Ergebnis = CDbl(iniSW1) + CDbl(iniSW2) - CDbl(iniSW3)
                ElseIf Formel = "Diff_Sum" Then
                    Ergebnis = CDbl(iniSW1) - (CDbl(iniSW2) + CDbl(iniSW3))
                End If

                TextEditBox.Text = Ergebnis * eFormelFaktor

            End If

        End If

        '----------------------------------------------------------------------------------------

        'Schlammalter

        If Formel = "Schlammalter" Then

            ' Schlammalter uses inputs 1, 2 and 4 plus BBVolumen as the third operand; input slot
            ' 3 is not read from a table here.
            If eFormelToParameter <> "" Then
                rsBtAdo.MoveFirst()

                rsBtAdo.Find("Parameter = '" & eFormelToParameter & "' ")

                Bez1 = rsBtAdo.Fields("DBNr").Value & ""

                iniKatID = rsBtAdo.Fields("KatID").Value & ""

            End If

            If eFormelToParameter2 <> "" Then

                rsBtAdo.MoveFirst()

                rsBtAdo.Find("Parameter = '" & eFormelToParameter2 & "' ")

                Bez2 = rsBtAdo.Fields("DBNr").Value & ""

                iniKatID2 = rsBtAdo.Fields("KatID").Value & ""

            End If

            If eFormelToParameter4 <> "" Then

                rsBtAdo.MoveFirst()

                rsBtAdo.Find("Parameter = '" & eFormelToParameter4 & "' ")

                Bez4 = rsBtAdo.Fields("DBNr").Value & ""

                iniKatID4 = rsBtAdo.Fields("KatID").Value & ""

            End If

            ' Inputs are read for the row date from their tables.
            If iniKatID <> "" Then

                rsDatenAdo = dbOpenRsTBL(Cn, iniKatID, CursorTypeEnum.adOpenDynamic, LockTypeEnum.adLockOptimistic, CursorLocationEnum.adUseClient)

                If Not rsDatenAdo.EOF Then rsDatenAdo.MoveFirst()

                rsDatenAdo.Find("DatumWert LIKE '" & DatumWertZeile & "'")

                iniSW1 = rsDatenAdo.Fields(Bez1).Value & ""

                rsDatenAdo.Close()

            End If

            If iniKatID2 <> "" Then

                rsDatenAdo = dbOpenRsTBL(Cn, iniKatID2, CursorTypeEnum.adOpenDynamic, LockTypeEnum.adLockOptimistic, CursorLocationEnum.adUseClient)

                If Not rsDatenAdo.EOF Then rsDatenAdo.MoveFirst()

                rsDatenAdo.Find("DatumWert LIKE '" & DatumWertZeile & "'")

                iniSW2 = rsDatenAdo.Fields(Bez2).Value & ""

                rsDatenAdo.Close()

            End If

            'Volumen des Belebungsbeckens
            If BBVolumen <> "" Then

                ' The fixed volume setting becomes the third operand.
                iniSW3 = BBVolumen
                If iniSW3 = "" Then iniSW3 = "0"

            End If

            ' The fourth configured input is read for the row date like the others.
            If iniKatID4 <> "" Then

                rsDatenAdo = dbOpenRsTBL(Cn, iniKatID4, CursorTypeEnum.adOpenDynamic, LockTypeEnum.adLockOptimistic, CursorLocationEnum.adUseClient)

                If Not rsDatenAdo.EOF Then rsDatenAdo.MoveFirst()

                rsDatenAdo.Find("DatumWert LIKE '" & DatumWertZeile & "'")

                iniSW4 = rsDatenAdo.Fields(Bez4).Value & ""

                rsDatenAdo.Close()

            End If

            ' All operands empty clears the box.
            If iniSW1 = "" And iniSW2 = "" And iniSW3 = "" And iniSW4 = "" Then

                TextEditBox.Text = ""

            Else

                If iniSW1 = "" Then iniSW1 = "0"
                If iniSW2 = "" Then iniSW2 = "0"
                If iniSW3 = "" Then iniSW3 = "0"
                If iniSW4 = "" Then iniSW4 = "0"

                If Sprache = "e" Then

                    iniSW1 = Replace(iniSW1, ",", ".")
                    iniSW2 = Replace(iniSW2, ",", ".")
                    iniSW3 = Replace(iniSW3, ",", ".")
                    iniSW4 = Replace(iniSW4, ",", ".")
                End If

                ' Zero in either divisor operand gives a blank instead of a division by zero.
                If iniSW2 = "0" Or iniSW4 = "0" Then

                    TextEditBox.Text = ""

                Else

                    ' Result is a * V / (b * d); for example 3, V 1000, b 6 and d 100 give 3000 /
                    ' 600 = 5.
                    Ergebnis = CDbl(iniSW1) * CDbl(iniSW3) / (CDbl(iniSW2) * CDbl(iniSW4))

                    TextEditBox.Text = Ergebnis * eFormelFaktor

                End If

            End If

        End If

        '----------------------------------------------------------------------------------------

        If Formel = "Multiplikation" Or Formel = "Fracht" Or Formel = "Raumbelastung" Or Formel = "Rücklaufverhältnis" Or Formel = "Schlammbelastung" Or Formel = "EW" Then

            ' Six formula names share one block: the inputs 1, 2 and 4 are read from tables and
            ' BBVolumen supplies the third operand.
            If eFormelToParameter <> "" Then
                rsBtAdo.MoveFirst()

                rsBtAdo.Find("Parameter = '" & eFormelToParameter & "' ")

                Bez1 = rsBtAdo.Fields("DBNr").Value & ""
                iniKatID = rsBtAdo.Fields("KatID").Value & ""
            End If

            If eFormelToParameter2 <> "" Then
                rsBtAdo.MoveFirst()

                rsBtAdo.Find("Parameter = '" & eFormelToParameter2 & "' ")

                Bez2 = rsBtAdo.Fields("DBNr").Value & ""
                iniKatID2 = rsBtAdo.Fields("KatID").Value & ""
            End If

            If eFormelToParameter4 <> "" Then
                rsBtAdo.MoveFirst()

                rsBtAdo.Find("Parameter = '" & eFormelToParameter4 & "' ")

                Bez4 = rsBtAdo.Fields("DBNr").Value & ""
                iniKatID4 = rsBtAdo.Fields("KatID").Value & ""
            End If

            ' Inputs are read for the row date from their tables.
            If iniKatID <> "" Then
                rsDatenAdo = dbOpenRsTBL(Cn, iniKatID, CursorTypeEnum.adOpenDynamic, LockTypeEnum.adLockOptimistic, CursorLocationEnum.adUseClient)

                If Not rsDatenAdo.EOF Then rsDatenAdo.MoveFirst()
                rsDatenAdo.Find("DatumWert LIKE '" & DatumWertZeile & "'")

                iniSW1 = rsDatenAdo.Fields(Bez1).Value & ""

                rsDatenAdo.Close()

            End If

            If iniKatID2 <> "" Then
                rsDatenAdo = dbOpenRsTBL(Cn, iniKatID2, CursorTypeEnum.adOpenDynamic, LockTypeEnum.adLockOptimistic, CursorLocationEnum.adUseClient)

                If Not rsDatenAdo.EOF Then rsDatenAdo.MoveFirst()
                rsDatenAdo.Find("DatumWert LIKE '" & DatumWertZeile & "'")

                iniSW2 = rsDatenAdo.Fields(Bez2).Value & ""

                rsDatenAdo.Close()

            End If

            'Volumen des Belebungsbeckens
            If BBVolumen <> "" Then

                ' The fixed volume setting becomes the third operand, as in Schlammalter.
                iniSW3 = BBVolumen
                If iniSW3 = "" Then iniSW3 = "0"

            End If

            If iniKatID4 <> "" Then

                rsDatenAdo = dbOpenRsTBL(Cn, iniKatID4, CursorTypeEnum.adOpenDynamic, LockTypeEnum.adLockOptimistic, CursorLocationEnum.adUseClient)

                If Not rsDatenAdo.EOF Then rsDatenAdo.MoveFirst()

                rsDatenAdo.Find("DatumWert LIKE '" & DatumWertZeile & "'")

                iniSW4 = rsDatenAdo.Fields(Bez4).Value & ""

                rsDatenAdo.Close()

            End If

            ' All operands empty clears the box; otherwise missing ones become 0.
            If iniSW1 = "" And iniSW2 = "" And iniSW3 = "" And iniSW4 = "" Then

                TextEditBox.Text = ""

            Else

                If iniSW1 = "" Then iniSW1 = "0"
                If iniSW2 = "" Then iniSW2 = "0"
                If iniSW3 = "" Then iniSW3 = "0"
                If iniSW4 = "" Then iniSW4 = "0"

                If Sprache = "e" Then

                    iniSW1 = Replace(iniSW1, ",", ".")
                    iniSW2 = Replace(iniSW2, ",", ".")
                    iniSW3 = Replace(iniSW3, ",", ".")
                    iniSW4 = Replace(iniSW4, ",", ".")
                End If

                ' Fracht is a * b / 1000; for example 200 and 1500 give 300.
                If Formel = "Fracht" Then

                    Ergebnis = CDbl(iniSW1) * CDbl(iniSW2) / 1000

                ElseIf Formel = "EW" And iniSW3 <> "0" Then

                    Ergebnis = (CDbl(iniSW1) * CDbl(iniSW2) / 1000) * 1000 / CDbl(iniSW3)

                ElseIf Formel = "Raumbelastung" And iniSW3 <> "0" Then

                    Ergebnis = (CDbl(iniSW1) * CDbl(iniSW2) / 1000) / CDbl(iniSW3)

                ElseIf Formel = "Schlammbelastung" And iniSW3 <> "0" And iniSW4 <> "0" Then

                    Ergebnis = (CDbl(iniSW1) * CDbl(iniSW2) / 1000) / CDbl(iniSW3) / CDbl(iniSW4)

                ElseIf Formel = "Multiplikation" Then

                    Ergebnis = CDbl(iniSW1) * CDbl(iniSW2)

                ElseIf Formel = "Rücklaufverhältnis" And (CDbl(iniSW2) - CDbl(iniSW1)) <> CDbl("0") Then

                    Ergebnis = CDbl(iniSW1) / (CDbl(iniSW2) - CDbl(iniSW1))

                End If

                ' When no case applies, Ergebnis is still 0, so a skipped case and a true zero
                ' result both show as blank.
                If Ergebnis = 0 Then

                    TextEditBox.Text = ""

                Else

                    TextEditBox.Text = Ergebnis * eFormelFaktor

                End If

            End If

        End If

        '----------------------------------------------------------------------------------------

        If Formel = "Diffision" Then

            ' Diffision divides the first input by the second on the row date.
            If eFormelToParameter <> "" Then
                rsBtAdo.MoveFirst()

                rsBtAdo.Find("Parameter = '" & eFormelToParameter & "' ")

                Bez1 = rsBtAdo.Fields("DBNr").Value & ""
                iniKatID = rsBtAdo.Fields("KatID").Value & ""
            End If

            If eFormelToParameter2 <> "" Then
                rsBtAdo.MoveFirst()

                rsBtAdo.Find("Parameter = '" & eFormelToParameter2 & "' ")

                Bez2 = rsBtAdo.Fields("DBNr").Value & ""
                iniKatID2 = rsBtAdo.Fields("KatID").Value & ""
            End If

            If iniKatID <> "" Then

                rsDatenAdo = dbOpenRsTBL(Cn, iniKatID, CursorTypeEnum.adOpenDynamic, LockTypeEnum.adLockOptimistic, CursorLocationEnum.adUseClient)

                If Not rsDatenAdo.EOF Then rsDatenAdo.MoveFirst()

                rsDatenAdo.Find("DatumWert LIKE '" & DatumWertZeile & "'")

                iniSW1 = rsDatenAdo.Fields(Bez1).Value & ""

                rsDatenAdo.Close()

            End If

            If iniKatID2 <> "" Then

                rsDatenAdo = dbOpenRsTBL(Cn, iniKatID2, CursorTypeEnum.adOpenDynamic, LockTypeEnum.adLockOptimistic, CursorLocationEnum.adUseClient)

                If Not rsDatenAdo.EOF Then rsDatenAdo.MoveFirst()

                rsDatenAdo.Find("DatumWert LIKE '" & DatumWertZeile & "'")

                iniSW2 = rsDatenAdo.Fields(Bez2).Value & ""

                rsDatenAdo.Close()

            End If

            If iniSW1 = "" And iniSW2 = "" Then

                TextEditBox.Text = ""

            Else

                If iniSW1 = "" Then iniSW1 = "0"
                If iniSW2 = "" Then iniSW2 = "0"

                If Sprache = "e" Then

                    iniSW1 = Replace(iniSW1, ",", ".")
                    iniSW2 = Replace(iniSW2, ",", ".")

                End If

                ' Either value zero gives a blank, which also avoids division by zero.
                If iniSW1 = "0" Or iniSW2 = "0" Then

                    TextEditBox.Text = ""

                Else

                    Ergebnis = CDbl(iniSW1) / CDbl(iniSW2)

                    TextEditBox.Text = Ergebnis * eFormelFaktor

                End If

            End If

        End If

        '----------------------------------------------------------------------------------------

        If Formel = "Prozentanteil" Then

            ' Prozentanteil gives the first value's share of the sum of both inputs.
            If eFormelToParameter <> "" Then
                rsBtAdo.MoveFirst()

                rsBtAdo.Find("Parameter = '" & eFormelToParameter & "' ")

                Bez1 = rsBtAdo.Fields("DBNr").Value & ""
                iniKatID = rsBtAdo.Fields("KatID").Value & ""
            End If

            If eFormelToParameter2 <> "" Then
                rsBtAdo.MoveFirst()

                rsBtAdo.Find("Parameter = '" & eFormelToParameter2 & "' ")

                Bez2 = rsBtAdo.Fields("DBNr").Value & ""
                iniKatID2 = rsBtAdo.Fields("KatID").Value & ""
            End If

            If iniKatID <> "" Then

                rsDatenAdo = dbOpenRsTBL(Cn, iniKatID, CursorTypeEnum.adOpenDynamic, LockTypeEnum.adLockOptimistic, CursorLocationEnum.adUseClient)

                If Not rsDatenAdo.EOF Then rsDatenAdo.MoveFirst()

                rsDatenAdo.Find("DatumWert LIKE '" & DatumWertZeile & "'")

                iniSW1 = rsDatenAdo.Fields(Bez1).Value & ""

                rsDatenAdo.Close()

            End If

            If iniKatID2 <> "" Then

                rsDatenAdo = dbOpenRsTBL(Cn, iniKatID2, CursorTypeEnum.adOpenDynamic, LockTypeEnum.adLockOptimistic, CursorLocationEnum.adUseClient)

                If Not rsDatenAdo.EOF Then rsDatenAdo.MoveFirst()

                rsDatenAdo.Find("DatumWert LIKE '" & DatumWertZeile & "'")

                iniSW2 = rsDatenAdo.Fields(Bez2).Value & ""

                rsDatenAdo.Close()

            End If

            If iniSW1 = "" And iniSW2 = "" Then

                TextEditBox.Text = ""

            Else

                If iniSW1 = "" Then iniSW1 = "0"
                If iniSW2 = "" Then iniSW2 = "0"

                If Sprache = "e" Then

                    iniSW1 = Replace(iniSW1, ",", ".")
                    iniSW2 = Replace(iniSW2, ",", ".")

                End If

                ' A zero in either input is shown as blank rather than as 0 or 100 percent.
                If iniSW1 = "0" Or iniSW2 = "0" Then

                    TextEditBox.Text = ""

                Else

                    ' Example: 30 and 70 give 100 * 30 / 100 = 30.
                    Ergebnis = 100 * CDbl(iniSW1) / (CDbl(iniSW1) + CDbl(iniSW2))

                    TextEditBox.Text = Ergebnis * eFormelFaktor

                End If

            End If

        End If

        '----------------------------------------------------------------------------------------

        If Formel = "Abbauleistung" Then

            ' Abbauleistung is the percentage by which the second input falls below the first.
            If eFormelToParameter <> "" Then
                rsBtAdo.MoveFirst()

                rsBtAdo.Find("Parameter = '" & eFormelToParameter & "' ")

                Bez1 = rsBtAdo.Fields("DBNr").Value & ""
                iniKatID = rsBtAdo.Fields("KatID").Value & ""
            End If

            If eFormelToParameter2 <> "" Then
                rsBtAdo.MoveFirst()

                rsBtAdo.Find("Parameter = '" & eFormelToParameter2 & "' ")

                Bez2 = rsBtAdo.Fields("DBNr").Value & ""
                iniKatID2 = rsBtAdo.Fields("KatID").Value & ""
            End If

            If iniKatID <> "" Then

                rsDatenAdo = dbOpenRsTBL(Cn, iniKatID, CursorTypeEnum.adOpenDynamic, LockTypeEnum.adLockOptimistic, CursorLocationEnum.adUseClient)

                If Not rsDatenAdo.EOF Then rsDatenAdo.MoveFirst()

                rsDatenAdo.Find("DatumWert LIKE '" & DatumWertZeile & "'")

                iniSW1 = rsDatenAdo.Fields(Bez1).Value & ""

                rsDatenAdo.Close()

            End If

            If iniKatID2 <> "" Then

                rsDatenAdo = dbOpenRsTBL(Cn, iniKatID2, CursorTypeEnum.adOpenDynamic, LockTypeEnum.adLockOptimistic, CursorLocationEnum.adUseClient)

                If Not rsDatenAdo.EOF Then rsDatenAdo.MoveFirst()

                rsDatenAdo.Find("DatumWert LIKE '" & DatumWertZeile & "'")

                iniSW2 = rsDatenAdo.Fields(Bez2).Value & ""

                rsDatenAdo.Close()

            End If

            If iniSW1 = "" And iniSW2 = "" Then

                TextEditBox.Text = ""

            Else

                If iniSW1 = "" Then iniSW1 = "0"
                If iniSW2 = "" Then iniSW2 = "0"

                If Sprache = "e" Then

                    iniSW1 = Replace(iniSW1, ",", ".")
                    iniSW2 = Replace(iniSW2, ",", ".")

                End If

                If iniSW1 = "0" Or iniSW2 = "0" Then

                    TextEditBox.Text = ""

                Else

                    ' Example: 250 and 10 give (250 - 10) / 250 * 100 = 96.
                    Ergebnis = (CDbl(iniSW1) - CDbl(iniSW2)) / CDbl(iniSW1) * 100

                    TextEditBox.Text = Ergebnis * eFormelFaktor

                End If

            End If

        End If

        '----------------------------------------------------------------------------------------
        'Schlammindex
        If Formel = "Schlammindex" Then

            ' Schlammindex reads three inputs; the first one acts as a multiplier.
            If eFormelToParameter <> "" Then
                rsBtAdo.MoveFirst()

                rsBtAdo.Find("Parameter = '" & eFormelToParameter & "' ")

                Bez1 = rsBtAdo.Fields("DBNr").Value & ""
                iniKatID = rsBtAdo.Fields("KatID").Value & ""
            End If

            If eFormelToParameter2 <> "" Then
                rsBtAdo.MoveFirst()

                rsBtAdo.Find("Parameter = '" & eFormelToParameter2 & "' ")

                Bez2 = rsBtAdo.Fields("DBNr").Value & ""
                iniKatID2 = rsBtAdo.Fields("KatID").Value & ""
            End If

            If eFormelToParameter3 <> "" Then
                rsBtAdo.MoveFirst()

                rsBtAdo.Find("Parameter = '" & eFormelToParameter3 & "' ")

                Bez3 = rsBtAdo.Fields("DBNr").Value & ""
                iniKatID3 = rsBtAdo.Fields("KatID").Value & ""
            End If

            If iniKatID <> "" Then

                rsDatenAdo = dbOpenRsTBL(Cn, iniKatID, CursorTypeEnum.adOpenDynamic, LockTypeEnum.adLockOptimistic, CursorLocationEnum.adUseClient)

                If Not rsDatenAdo.EOF Then rsDatenAdo.MoveFirst()

                rsDatenAdo.Find("DatumWert LIKE '" & DatumWertZeile & "'")

                iniSW1 = rsDatenAdo.Fields(Bez1).Value & ""

                rsDatenAdo.Close()

            End If

            If iniKatID2 <> "" Then

                rsDatenAdo = dbOpenRsTBL(Cn, iniKatID2, CursorTypeEnum.adOpenDynamic, LockTypeEnum.adLockOptimistic, CursorLocationEnum.adUseClient)

                If Not rsDatenAdo.EOF Then rsDatenAdo.MoveFirst()

                rsDatenAdo.Find("DatumWert LIKE '" & DatumWertZeile & "'")

                iniSW2 = rsDatenAdo.Fields(Bez2).Value & ""

                rsDatenAdo.Close()

            End If

            If iniKatID3 <> "" Then

                rsDatenAdo = dbOpenRsTBL(Cn, iniKatID3, CursorTypeEnum.adOpenDynamic, LockTypeEnum.adLockOptimistic, CursorLocationEnum.adUseClient)

                If Not rsDatenAdo.EOF Then rsDatenAdo.MoveFirst()

                rsDatenAdo.Find("DatumWert LIKE '" & DatumWertZeile & "'")

                iniSW3 = rsDatenAdo.Fields(Bez3).Value & ""

                rsDatenAdo.Close()

            End If

            ' Only the second and third inputs decide whether there is anything to compute.
            If iniSW2 = "" And iniSW3 = "" Then

                TextEditBox.Text = ""

            Else
                ' An empty first input defaults to 1, not 0, so the result is then simply b / c;
                ' for example 300 and 3 give 100.
                If iniSW1 = "" Then iniSW1 = "1"
                If iniSW2 = "" Then iniSW2 = "0"
                If iniSW3 = "" Then iniSW3 = "0"

                If Sprache = "e" Then

                    iniSW1 = Replace(iniSW1, ",", ".")
                    iniSW2 = Replace(iniSW2, ",", ".")
                    iniSW3 = Replace(iniSW3, ",", ".")

                End If

                ' Zero in the second or third input gives a blank, which also avoids division by
                ' zero.
                If iniSW2 = "0" Or iniSW3 = "0" Then

                    TextEditBox.Text = ""

                Else
                    Ergebnis = CDbl(iniSW1) * CDbl(iniSW2) / CDbl(iniSW3)

                    TextEditBox.Text = Ergebnis * eFormelFaktor

                End If

            End If

        End If

        ' The formula text buffers are cleared before the own-formula and Wenn-Dann sections use
        ' them.
        VarText = ""
        parResult = ""

        'Eigene Formel

        If Formel = "Eigene Formel" Then
            ' Eigene Formel replaces each letter of the expression with the value of the matching
            ' list entry and lets VBScript evaluate the result.
            FormelZwischenwert = 0
            If ParEigeneFormelVar <> "" Or ParEigeneFormel <> "" Then

                ' Var splits the list; the loop below runs from 0 to the value CountStrings
                ' returns, so with two entries it covers both only if that value is 1.
                Var = Split(ParEigeneFormelVar, ";")
                VarText = ParEigeneFormel

                ' The n-th list entry replaces every occurrence of FormelArray(n) in the formula
                ' text.
                Dim FormelArray() As String = {"a", "b", "c", "d", "e", "f", "g", "h", "i", "k", "l", "m", "n", "o", "p", "q", "r", "s", "t", "u", "v", "w", "x", "y", "z"}

                anzVarText = 0
                anzVarText = CountStrings(ParEigeneFormelVar, ";")

                Try

                    For n = 0 To anzVarText

                        rsBtAdo.MoveFirst()

                        ' The first four characters of each entry are cut off, and the rest is
                        ' looked up as a parameter name.
                        rsBtAdo.Find("Parameter = '" & Microsoft.VisualBasic.Right(Var(n), Len(Var(n)) - 4) & "' ")

                        Bez1 = rsBtAdo.Fields("DBNr").Value & ""
                        iniKatID = rsBtAdo.Fields("KatID").Value & ""

                        rsDatenAdo = dbOpenRsTBL(Cn, iniKatID, CursorTypeEnum.adOpenDynamic, LockTypeEnum.adLockOptimistic, CursorLocationEnum.adUseClient)

                        If Not rsDatenAdo.EOF Then rsDatenAdo.MoveFirst()

                        rsDatenAdo.Find("DatumWert LIKE '" & DatumWertZeile & "'")

                        ' The variable's value is read for the row date; the field is read without
                        ' checking whether Find hit a record.
                        OldText = rsDatenAdo.Fields(Bez1).Value & ""

                        rsDatenAdo.Close()

                        '----------------------------------------------------------
                        'Punkt - Komma Problem 
                        '----------------------------------------------------------
                        If Sprache = "e" Then OldText = Replace(OldText, ",", ".")

                        ' A non-numeric or empty variable stops the substitution; Exit Try skips
                        ' Eval, so the box keeps its earlier text while the message turns red.
                        If Not IsNumeric(OldText) Then

                            rtbInfobox.ForeColor = Color.Black

                            rtbInfobox.Text = "- Fehler in der Formel -" & vbCrLf & "Parameter: " & ParameterParam & vbCrLf & "Formel:  " & Formel & vbCrLf & "Hinweis: Es sind 'leere' Werte vorhanden."
                            rtbInfobox.ForeColor = Color.Red

                            Exit Try

                        End If

                        TageAusgleich = CDbl(OldText)

                        ' Example: "a*b" with the values 4 and 2.5 becomes "4*2.5"; the number is
                        ' turned into text with the current culture's decimal separator.
                        parResult = Replace(VarText, FormelArray(n), TageAusgleich)

                        VarText = parResult

                    Next

                    ' The COM ScriptControl evaluates the finished text as a VBScript expression.
                    Dim ScriptControl As New MSScriptControl.ScriptControl()
                    Dim term As String

                    ScriptControl.Language = "VBScript"

                    ' Commas from culture-formatted numbers become dots, because VBScript expects
                    ' a decimal dot.
                    term = Replace(VarText, ",", ".")

                    ' With the example above, Eval returns 10.
                    TextEditBox.Text = ScriptControl.Eval(term)

                Catch s As Exception

                    ' Any failure while reading or evaluating is reported with its reason, and the
                    ' box is cleared.
                    If Sprache = "e" Then
                        MsgBox("Error in the formula!" & vbCrLf & "Grund: " & s.Message, MsgBoxStyle.Information, "Error!")
                    Else
                        MsgBox("Fehler in der Formel!" & vbCrLf & "Grund: " & s.Message, MsgBoxStyle.Information, "Fehler!")
                    End If

                    TextEditBox.Text = ""

                End Try

            End If

        End If

        ' Eigene Wenn-Dann-Formel
        Do
            ' The Do ... Loop runs exactly once, ending with the final Exit Do; its only purpose
            ' is to allow leaving the Wenn-Dann logic at any point with Exit Do.
            Dim Bedingung As Boolean = True

            VarText = ""
            parResult = ""

            ' Only the Wenn-Dann formula with a configured operator goes any further.
            If Formel <> "Wenn-Dann" Then Exit Do

            If LabdüsenNr = "" Then Exit Do

            If eFormelToParameter <> "" Then

                rsBtAdo.MoveFirst()

                rsBtAdo.Find("Parameter = '" & eFormelToParameter & "' ")

                Bez1 = rsBtAdo.Fields("DBNr").Value & ""
                iniKatID = rsBtAdo.Fields("KatID").Value & ""

            End If

            ' With a "(Wert)" operator the second operand is the literal text in
            ' eFormelToParameter2, so no parameter is looked up.
            If eFormelToParameter2 <> "" And Microsoft.VisualBasic.Right(LabdüsenNr, 6) <> "(Wert)" Then

                rsBtAdo.MoveFirst()

                rsBtAdo.Find("Parameter = '" & eFormelToParameter2 & "' ")

                Bez2 = rsBtAdo.Fields("DBNr").Value & ""
                iniKatID2 = rsBtAdo.Fields("KatID").Value & ""

            End If

            ' The first operand is read for the row date.
            If iniKatID <> "" Then

                rsDatenAdo = dbOpenRsTBL(Cn, iniKatID, CursorTypeEnum.adOpenDynamic, LockTypeEnum.adLockOptimistic, CursorLocationEnum.adUseClient)

                If Not rsDatenAdo.EOF Then rsDatenAdo.MoveFirst()
                rsDatenAdo.Find("DatumWert LIKE '" & DatumWertZeile & "'")

                iniSW1 = rsDatenAdo.Fields(Bez1).Value & ""

                rsDatenAdo.Close()

            End If

            If iniKatID2 <> "" Then
                rsDatenAdo = dbOpenRsTBL(Cn, iniKatID2, CursorTypeEnum.adOpenDynamic, LockTypeEnum.adLockOptimistic, CursorLocationEnum.adUseClient)

                If Not rsDatenAdo.EOF Then rsDatenAdo.MoveFirst()
                rsDatenAdo.Find("DatumWert LIKE '" & DatumWertZeile & "'")

                iniSW2 = rsDatenAdo.Fields(Bez2).Value & ""
                rsDatenAdo.Close()

            Else

                ' The literal comparison value is taken as it stands, without the comma-to-dot
                ' step.
                If Microsoft.VisualBasic.Right(LabdüsenNr, 6) = "(Wert)" Then iniSW2 = eFormelToParameter2

            End If

            'Vergleich
            If LabdüsenNr = "=" Or LabdüsenNr = "= (Wert)" Then

                ' Both operands must be numeric; otherwise the Wenn-Dann logic stops and the box
                ' keeps its text.
                If IsNumeric(iniSW1) And IsNumeric(iniSW2) Then

                    ' A true condition without a then formula clears the box and ends; a false
                    ' condition moves on to the else formula. For example, "=" with 5 and 5 is
                    ' true.
                    If CDbl(iniSW1) = CDbl(iniSW2) Then

                        If ParEigeneFormel = "" Then

                            TextEditBox.Text = ""

                            Exit Do

                        End If

                    Else

                        Bedingung = False

                    End If

                Else
                    Exit Do

                End If

            ElseIf LabdüsenNr = "<" Or LabdüsenNr = "< (Wert)" Then

                If IsNumeric(iniSW1) And IsNumeric(iniSW2) Then

                    If CDbl(iniSW1) < CDbl(iniSW2) Then

                        If ParEigeneFormel = "" Then

                            TextEditBox.Text = ""

                            Exit Do

                        End If

                    Else

                        Bedingung = False

                    End If

                Else
                    Exit Do

                End If

            ElseIf LabdüsenNr = "<=" Or LabdüsenNr = "<= (Wert)" Then

                If IsNumeric(iniSW1) And IsNumeric(iniSW2) Then

                    If CDbl(iniSW1) <= CDbl(iniSW2) Then

                        If ParEigeneFormel = "" Then

                            TextEditBox.Text = ""

                            Exit Do

                        End If

                    Else

                        Bedingung = False

                    End If

                Else
                    Exit Do

                End If

            ElseIf LabdüsenNr = ">" Or LabdüsenNr = "> (Wert)" Then

                If IsNumeric(iniSW1) And IsNumeric(iniSW2) Then

                    If CDbl(iniSW1) > CDbl(iniSW2) Then

                        If ParEigeneFormel = "" Then

                            TextEditBox.Text = ""

                            Exit Do

                        End If

                    Else

                        Bedingung = False

                    End If

                Else
                    Exit Do

                End If

            ElseIf LabdüsenNr = ">=" Or LabdüsenNr = ">= (Wert)" Then

                If IsNumeric(iniSW1) And IsNumeric(iniSW2) Then

                    If CDbl(iniSW1) >= CDbl(iniSW2) Then

                        If ParEigeneFormel = "" Then

                            TextEditBox.Text = ""

                            Exit Do

                        End If

                    Else

                        Bedingung = False

                    End If

                Else
                    Exit Do

                End If

            ElseIf LabdüsenNr = "ist leer" Then

                ' "ist leer" is true when the first operand is empty; it does not need a second
                ' operand.
                If iniSW1 = "" Then

                    iniSW1 = "0"

                    If ParEigeneFormel = "" Then

                        TextEditBox.Text = ""

                        Exit Do

                    End If

                Else

                    Bedingung = False

                End If

            End If

            'Formelverrechnung, wenn die Bedingung erfüllt ist
            If Bedingung Then

                ' The then formula is applied only while Bedingung is still true.
                FormelZwischenwert = 0

                ' Without a variable list and without a formula there is nothing to apply.
                If Not (ParEigeneFormelVar <> "" Or ParEigeneFormel <> "") Then Exit Do

                Var = Split(ParEigeneFormelVar, ";")
                VarText = ParEigeneFormel

                ' A formula without variables is shown as it stands, so a constant such as "0" can
                ' be the then result.
                If ParEigeneFormelVar = "" And ParEigeneFormel <> "" Then

                    TextEditBox.Text = VarText

                    Exit Do

                End If

                ' Same letter-to-entry mapping as for Eigene Formel; the n-th entry replaces
                ' FormelArray(n).
                Dim FormelArray() As String = {"a", "b", "c", "d", "e", "f", "g", "h", "i", "j", "k", "l", "m", "n", "o", "p", "q", "r", "s", "t", "u", "v", "w", "x", "y", "z"}

                anzVarText = 0
                anzVarText = CountStrings(ParEigeneFormelVar, ";")

                Try

                    For n = 0 To anzVarText

                        rsBtAdo.MoveFirst()

                        ' The four-character prefix of each entry is cut off before the parameter
                        ' lookup.
                        rsBtAdo.Find("Parameter = '" & Microsoft.VisualBasic.Right(Var(n), Len(Var(n)) - 4) & "' ")

                        Bez1 = rsBtAdo.Fields("DBNr").Value & ""
                        iniKatID = rsBtAdo.Fields("KatID").Value & ""

                        rsDatenAdo = dbOpenRsTBL(Cn, iniKatID, CursorTypeEnum.adOpenDynamic, LockTypeEnum.adLockOptimistic, CursorLocationEnum.adUseClient)

                        If Not rsDatenAdo.EOF Then rsDatenAdo.MoveFirst()
                        rsDatenAdo.Find("DatumWert LIKE '" & DatumWertZeile & "'")

                        OldText = rsDatenAdo.Fields(Bez1).Value & ""

                        rsDatenAdo.Close()

                        ' For "ist leer" without a then formula the value is blanked; with a
                        ' formula, a non-numeric value ends the Wenn-Dann logic silently.
                        If LabdüsenNr = "ist leer" And ParEigeneFormel = "" Then

                            OldText = ""

                        ElseIf LabdüsenNr = "ist leer" And ParEigeneFormel <> "" Then
                            If Not IsNumeric(OldText) Then

                                Exit Do

                            End If

                        End If

                        '----------------------------------------------------------
                        'Punkt - Komma Problem 
                        '----------------------------------------------------------
                        If Sprache = "e" Then OldText = Replace(OldText, ",", ".")

                        ' A non-numeric variable aborts with a red message and leaves the box
                        ' unchanged.
                        If Not IsNumeric(OldText) Then

                            rtbInfobox.ForeColor = Color.Black

                            rtbInfobox.Text = "- Fehler in der Formel -" & vbCrLf & "Parameter: " & ParameterParam & vbCrLf & "Formel:  " & Formel & vbCrLf & "Hinweis: Es sind 'leere' Werte vorhanden."
                            rtbInfobox.ForeColor = Color.Red

                            Exit Do

                        End If

                        TageAusgleich = CDbl(OldText)

                        ' Each variable's value is substituted into the then formula text.
                        parResult = Replace(VarText, FormelArray(n), TageAusgleich)

                        VarText = parResult

                    Next
                    '----------------------------------------------------------
                    'Punkt - Komma Problem 'Scriptcontrol'
                    '----------------------------------------------------------
                    Dim ScriptControl As New MSScriptControl.ScriptControl()
                    Dim result As String
                    ScriptControl.Language = "VBScript"

                    result = ""

                    ' Commas become dots so that VBScript reads the numbers correctly.
                    result = Replace(VarText, ",", ".")

                    TextEditBox.Text = ScriptControl.Eval(result)

                    ' If Eval yields an empty string, the substituted expression itself is shown.
                    If TextEditBox.Text = "" And result <> "" Then

                        TextEditBox.Text = result

                    End If

                Catch s As Exception

                    ' Evaluation errors are reported with their reason, the box is cleared and the
                    ' logic ends.
                    If Sprache = "e" Then
                        MsgBox("Error in the formula!" & vbCrLf & "Grund: " & s.Message, MsgBoxStyle.Information, "Error!")
                    Else
                        MsgBox("Fehler in der Formel!" & vbCrLf & "Grund: " & s.Message, MsgBoxStyle.Information, "Fehler!")
                    End If

                    TextEditBox.Text = ""

                    Exit Do
                End Try

            End If

            'Sonst-Formel, wenn noch kein Wert ermittelt wurde
            FormelZwischenwert = 0

            ' The else formula runs only if a variable list or an else formula exists and the box
            ' is still empty, that is, when no then result was produced and the cell had no text.
            If Not ((ParEigeneFormelVar <> "" Or LabdüsenDimNr <> "") And TextEditBox.Text = "") Then Exit Do

            Var = Split(ParEigeneFormelVar, ";")
            ' The else formula is taken from LabdüsenDimNr but uses the same variable list.
            VarText = LabdüsenDimNr

            ' With a then formula and no variables, that formula text is shown directly, as in the
            ' then part.
            If ParEigeneFormelVar = "" And ParEigeneFormel <> "" Then

                TextEditBox.Text = VarText

                Exit Do

            End If

            If LabdüsenDimNr = "" Then Exit Do

            ' Same letter mapping for the else formula's variables.
            Dim SonstFormelArray() As String = {"a", "b", "c", "d", "e", "f", "g", "h", "i", "j", "k", "l", "m", "n", "o", "p", "q", "r", "s", "t", "u", "v", "w", "x", "y", "z"}

            anzVarText = 0
            anzVarText = CountStrings(ParEigeneFormelVar, ";")

            Try

                For n = 0 To anzVarText

                    rsBtAdo.MoveFirst()

                    ' The four-character prefix of each entry is cut off before the parameter
                    ' lookup.
                    rsBtAdo.Find("Parameter = '" & Microsoft.VisualBasic.Right(Var(n), Len(Var(n)) - 4) & "' ")

                    Bez1 = rsBtAdo.Fields("DBNr").Value & ""
                    iniKatID = rsBtAdo.Fields("KatID").Value & ""

                    rsDatenAdo = dbOpenRsTBL(Cn, iniKatID, CursorTypeEnum.adOpenDynamic, LockTypeEnum.adLockOptimistic, CursorLocationEnum.adUseClient)

                    If Not rsDatenAdo.EOF Then rsDatenAdo.MoveFirst()
                    rsDatenAdo.Find("DatumWert LIKE '" & DatumWertZeile & "'")

                    OldText = rsDatenAdo.Fields(Bez1).Value & ""

                    rsDatenAdo.Close()

                    ' For "ist leer" with no formulas at all the else part stops without a result.
                    If LabdüsenNr = "ist leer" And ParEigeneFormel = "" And LabdüsenDimNr = "" Then

                        OldText = ""

                        Exit Do

                    End If

                    '----------------------------------------------------------
                    'Punkt - Komma Problem 
                    '----------------------------------------------------------
                    If Sprache = "e" Then OldText = Replace(OldText, ",", ".")

                    ' A non-numeric variable stops the else formula with a red message.
                    If Not IsNumeric(OldText) Then

                        rtbInfobox.ForeColor = Color.Black

                        rtbInfobox.Text = "- Fehler in der Formel -" & vbCrLf & "Parameter: " & ParameterParam & vbCrLf & "Formel:  " & Formel & vbCrLf & "Hinweis: Es sind 'leere' Werte vorhanden."
                        rtbInfobox.ForeColor = Color.Red

                        Exit Do

                    End If

                    TageAusgleich = CDbl(OldText)

                    ' Each variable's value is substituted into the else formula text.
                    parResult = Replace(VarText, SonstFormelArray(n), TageAusgleich)

                    VarText = parResult

                Next

                Dim ScriptControl As New MSScriptControl.ScriptControl()
                Dim result As String
                ScriptControl.Language = "VBScript"

                ' Commas become dots so that VBScript reads the numbers correctly.
                result = Replace(VarText, ",", ".")

                TextEditBox.Text = ScriptControl.Eval(result)

                ' As in the then part, an empty Eval result falls back to the expression text.
                If TextEditBox.Text = "" And result <> "" Then

                    TextEditBox.Text = result

                End If

            Catch s As Exception

                ' Evaluation errors are reported with their reason, and the box is cleared.
                If Sprache = "e" Then
                    MsgBox("Error in the formula!" & vbCrLf & "Grund: " & s.Message, MsgBoxStyle.Information, "Error!")
                Else
                    MsgBox("Fehler in der Formel!" & vbCrLf & "Grund: " & s.Message, MsgBoxStyle.Information, "Fehler!")
                End If

                TextEditBox.Text = ""

                Exit Do
            End Try

            ' Ends the single pass of the Wenn-Dann block.
            Exit Do

        Loop

        '------------------------------------------------------------------------------------------------------------------------------------------------------------------------------------------------------
        If Formel = "24h-Wert ermitteln" Then

            ' 24h-Wert ermitteln scales an amount to 24 hours: the first input holds clock times
            ' of readings and the second input the amount on the row date.
            DatzeitAlt = ""

            If eFormelToParameter <> "" Then

                rsBtAdo.MoveFirst()

                rsBtAdo.Find("Parameter = '" & eFormelToParameter & "' ")

                Bez1 = rsBtAdo.Fields("DBNr").Value & ""
                iniKatID = rsBtAdo.Fields("KatID").Value & ""

            End If

            ' The clock time of today's reading is read for the row date.
            If iniKatID <> "" Then

                rsDatenAdo = dbOpenRsTBL(Cn, iniKatID, CursorTypeEnum.adOpenDynamic, LockTypeEnum.adLockOptimistic, CursorLocationEnum.adUseClient)

                If Not rsDatenAdo.EOF Then rsDatenAdo.MoveFirst()

                rsDatenAdo.Find("DatumWert LIKE '" & DatumWertZeile & "'")

                iniSW1 = rsDatenAdo.Fields(Bez1).Value & ""

                rsDatenAdo.Close()

            End If

            ' Finds the newest earlier non-empty clock time together with its DatumWert, giving
            ' the previous reading's day and time.
            rsDatenAdo = dbOpenRs(Cn, "SELECT DatumWert, [" & Bez1 & "] FROM " & iniKatID & " WHERE DatumWert < '" _
                     & DatumWertZeile & "' order by DatumWert", CursorTypeEnum.adOpenDynamic, LockTypeEnum.adLockOptimistic, CursorLocationEnum.adUseClient)

            If Not rsDatenAdo.EOF Then
                rsDatenAdo.MoveLast()
            End If

            While Not rsDatenAdo.BOF

                If Not rsDatenAdo.EOF Then

                    SimWert = rsDatenAdo.Fields(Bez1).Value & ""
                    DatzeitAlt = rsDatenAdo.Fields("DatumWert").Value & ""

                    If SimWert <> "" Then
                        Exit While
                    End If

                Else
                    Exit While
                End If

                rsDatenAdo.MovePrevious()

            End While

            rsDatenAdo.Close()

            If eFormelToParameter2 <> "" Then

                rsBtAdo.MoveFirst()

                rsBtAdo.Find("Parameter = '" & eFormelToParameter2 & "' ")

                Bez2 = rsBtAdo.Fields("DBNr").Value & ""

                iniKatID2 = rsBtAdo.Fields("KatID").Value & ""

            End If

            ' The amount on the row date comes from the second input.
            If iniKatID2 <> "" Then

                rsDatenAdo = dbOpenRsTBL(Cn, iniKatID2, CursorTypeEnum.adOpenDynamic, LockTypeEnum.adLockOptimistic, CursorLocationEnum.adUseClient)

                If Not rsDatenAdo.EOF Then rsDatenAdo.MoveFirst()

                rsDatenAdo.Find("DatumWert LIKE '" & DatumWertZeile & "'")

                iniSW2 = rsDatenAdo.Fields(Bez2).Value & ""

                rsDatenAdo.Close()

            End If

            '----------------------------------------------------------
            'Punkt - Komma Problem 
            '----------------------------------------------------------
            If Sprache = "e" Then
                iniSW1 = Replace(iniSW1, ",", ".")
                iniSW2 = Replace(iniSW2, ",", ".")
                SimWert = Replace(SimWert, ",", ".")
            End If

            ' A bare hour such as "8" becomes "8:00", so that IsDate accepts it.
            AnzBZahl = Len(iniSW1)
            If AnzBZahl <= 2 Then iniSW1 = iniSW1 & ":00"

            'Trennzeichen der Uhrzeit vereinheitlichen
            iniSW1 = Replace(iniSW1, ",", ":")
            ' Dots, slashes, commas and spaces are all turned into colons, so "7,30" becomes
            ' "7:30".
            iniSW1 = Replace(iniSW1, ".", ":")
            iniSW1 = Replace(iniSW1, "/", ":")
            iniSW1 = Replace(iniSW1, " ", ":")

            ' The earlier clock time is normalized in the same way.
            AnzBZahl = Len(SimWert)
            If AnzBZahl <= 2 Then SimWert = SimWert & ":00"

            'Trennzeichen der Uhrzeit vereinheitlichen
            SimWert = Replace(SimWert, ",", ":")
            SimWert = Replace(SimWert, ".", ":")
            SimWert = Replace(SimWert, "/", ":")
            SimWert = Replace(SimWert, " ", ":")

            ' All four pieces are needed: both clock times, the amount and the earlier row's day
            ' serial.
            If IsDate(iniSW1) And IsDate(SimWert) And iniSW2 <> "" And DatzeitAlt <> "" Then

                ' Day serial plus the day fraction of the clock time gives one point in time; a
                ' time-only value converts to just its fraction of a day.
                Zeit1Wert = CDbl(DatumWertZeile) + CDate(iniSW1).ToOADate

                Zeit2Wert = CDbl(DatzeitAlt) + CDate(SimWert).ToOADate

                ' Example: 8:00 today and 7:30 on the previous day are 24.5 hours apart.
                TagesdifferenzWert = (Zeit1Wert - Zeit2Wert) * 24

                ' Gaps of 365 hours or more give a blank; otherwise, for example, an amount of 49
                ' over 24.5 hours gives 49 / 24.5 * 24 = 48.
                If TagesdifferenzWert < 365 Then

                    TextEditBox.Text = CDbl(iniSW2) / TagesdifferenzWert * 24

                Else

                    TextEditBox.Text = ""

                End If

            Else

                TextEditBox.Text = ""

            End If

        End If

        ' With ck18 set to "1", any parameter that has a formula is cleared unless the weather-key
        ' value for the date is "1" or "2".
        If Formel <> "" And ZahlerstandÜbertragWert <> "1" And ZahlerstandÜbertragWert <> "2" And strFabSim = "1" Then TextEditBox.Text = ""

        'Nachkommastellen
        If IsNumeric(TextEditBox.Text) And Not IsDate(TextEditBox.Text) Then

            ' Numeric, non-date text is rounded to 0 to 4 decimals; for example, 2 turns 9.5 into
            ' "9.50". Higher settings leave the text unchanged, and clock times are excluded.
            If Not IsNumeric(eKommaStellen) Then eKommaStellen = "0"

            If eKommaStellen = "" Then eKommaStellen = "0"
            If CInt(eKommaStellen) = 0 Then
                TextEditBox.Text = Format(CDbl(TextEditBox.Text), "0")
            ElseIf CInt(eKommaStellen) = 1 Then
                TextEditBox.Text = Format(CDbl(TextEditBox.Text), "0.0")
            ElseIf CInt(eKommaStellen) = 2 Then
                TextEditBox.Text = Format(CDbl(TextEditBox.Text), "0.00")
            ElseIf CInt(eKommaStellen) = 3 Then
                TextEditBox.Text = Format(CDbl(TextEditBox.Text), "0.000")
            ElseIf CInt(eKommaStellen) = 4 Then
                TextEditBox.Text = Format(CDbl(TextEditBox.Text), "0.0000")
            End If
        End If

        TextLen = Len(TextEditBox.Text)
        ' Selects the last eMarkierung characters; empty, zero or a count at least as long as the
        ' text selects everything. For example, "12.50" with 2 starts the selection after three
        ' characters and selects "50".
        If eMarkierung = "" Or eMarkierung = "0" Or CInt(eMarkierung) >= TextLen Then eMarkierung = TextLen

        TextEditBox.SelectionStart = TextLen - CInt(eMarkierung)
        TextEditBox.SelectionLength = TextLen

        'Tabellen schliessen
        rsBtAdo.Close()
        ' Each read above has already closed rsDatenAdo, so only references are dropped here.
        rsBtAdo = Nothing
        rsDatenAdo = Nothing

    End Sub

#End Region

End Class
