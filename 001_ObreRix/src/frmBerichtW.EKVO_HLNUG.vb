Partial Public Class frmBerichtW
    Inherits System.Windows.Forms.Form

#Region "BerichtEKVO_HLNUG"

    ''' <summary>
    ''' Builds the report for the period chosen in EKVODatenZR. It reads the sample-type texts and
    ''' 20 lab series from the database and then fills GridEKVO with one row per parameter: counts,
    ''' means, medians and the PerzentilMax percentile for the first group and for the 24h group.
    ''' </summary>
    Public Sub EKVO_HLNUG()

        ' PerzentilMax is the upper percentile that both groups report. It feeds the header
        ' captions and every rank calculation after the day loops. Because it is read once here,
        ' captions and numbers stay in step for all 20 strips.
        Dim PerzentilMax As Integer
        ' myGwarray collects the numeric values of the first group, the days flagged by
        ' wSpTyp2hZul or wSpTypSp, for the strip being evaluated. One array serves all 20 strips
        ' in turn. That is why it is cleared at the start of each strip and again after its ranks
        ' are read.
        Dim myGwarray(1000) As Double
        ' myEwarray plays the same role for the 24h group. It is filled at index iAnzahl1_2m, then
        ' sorted and read with the same rank rules as myGwarray, and it is cleared at the same two
        ' points.
        Dim myEwarray(1000) As Double

        ' Only reading the setting is guarded. A database or grid error further down is not caught
        ' inside this method and propagates to its caller.
        Try
            ' If reading or converting the setting throws, the exception is discarded and
            ' PerzentilMax stays 0. The percentile then uses index k, and the headers read
            ' "0-Percentil". Values above 100 leave the percentile loop without a single pass.
            INI.iniR("My.Settings", "PerzentilMax", CStr(True), sb, sb.Capacity, INIDatei)
            ' The setting text is taken from sb, the buffer handed to iniR together with its
            ' capacity and the CStr(True) default.
            MyString = sb.ToString
            ' CInt parses the text with the current culture, so a stored "90" gives 90. Text that
            ' cannot be parsed throws and ends in the empty Catch.
            PerzentilMax = CInt(MyString)
        Catch ex As Exception
        End Try

        ' The four sampling texts start as "". A tblKA key that the optional lookups do not find
        ' therefore leaves its variable empty, and the normalization after the lookups turns it
        ' into "False".
        Dim wTyp24h As String = ""
        Dim wTyp2h As String = ""
        Dim wSp24hZul As String = ""
        Dim wSp2hZul As String = ""

        ' These three marker texts get no start value. Each is assigned from a tblKA lookup
        ' further down that reads the field without an EOF check, so their keys must exist for the
        ' report to run at all.
        Dim wSpTyp24hZul, wSpTyp2hZul, wSpTypSp As String

        ' TagDiff is the number of days in the period. Every per-day array is sized from it with
        ' one spare slot, and the day loop of each strip runs exactly TagDiff times.
        Dim TagDiff As Double
        ' MinDatum and MaxDatum are the first and last calendar day of the period, both at
        ' midnight. Every query below includes both ends.
        Dim MinDatum, MaxDatum As Date
        ' MinDat and MaxDat hold the same two days as whole OLE Automation day numbers. MinDat is
        ' also the origin of every array index: the row for day MinDat + n is stored in slot n.
        Dim MinDat, MaxDat As Integer

        ' i is the day offset of the data row being read, Datumwert minus MinDat. It is the slot
        ' written in FuL, FlL or one of the 20 value arrays.
        Dim i As Integer
        Dim y1, y2 As String

        ' In each tblBt lookup, MytblBt receives the KatID value, which becomes the table name in
        ' the query. MytblKA receives the DBNr value, which names the column read from every
        ' returned row.
        Dim MytblKA As String
        Dim MytblBt As String

        ' KlaKurz receives the GdWerte text stored under the tblKA key 'KläranlagenName'.
        Dim KlaKurz As String = ""
        Dim Param_kl As String = ""
        ' col1 and col2 hold tblBt parameter names read from tblKA. They choose which parameters
        ' deliver the daily sample-type texts, not which values are evaluated.
        Dim col1, col2 As String

        Dim myParameterZul As String = ""

        ' FuL and FlL hold the raw daily sample-type texts, with slot n for day MinDat + n. The
        ' day loop lower-cases them and searches them for the three marker texts.
        Dim FuL(), FlL() As String
        ' Each Zul_ and Abl_ array holds the daily value texts of one tblBt parameter, indexed by
        ' day offset like FuL. Each is read by a single strip.
        Dim Zul_BSB(), Zul_CSB(), Zul_NH4(), Zul_NO2(), Zul_NO3(), Zul_TKN(), Zul_Nges(), Zul_TNb(), Zul_Pges(), Zul_oPO4() As String
        Dim Abl_BSB(), Abl_CSB(), Abl_NH4(), Abl_NO3(), Abl_NO2(), Abl_TKN(), Abl_Nges(), Abl_TNb(), Abl_Pges(), Abl_oPO4() As String


FortsetzungHLNUG:

        ' The year comes from the up-down control and is used by every period case below.
        Dim iJahr As Integer = CInt(udDTPWeitere.Value)

        ' EKVODatenZR is set outside this method. Each named case sets MinDatum, MaxDatum, TagDiff
        ' and the GroupBoxEKVO caption together, so the queries, the array sizes and the caption
        ' all describe the same span.
        Select Case EKVODatenZR
            ' An empty period choice ends the report before any database access or grid change.
            Case ""
                Exit Sub
            ' The four quarter cases follow one pattern: fixed day and month bounds inside iJahr,
            ' TagDiff from DateDiff, then an English or German caption. Only the bounds and the
            ' quarter digit differ.
            Case "Q1"
                ' The dotted day.month.year strings are parsed with the current culture. They give
                ' these dates only where that culture reads the day before the month.
                MinDatum = CDate("1.1." & CStr(iJahr))
                ' MaxDatum is the last day of the quarter. It is fully included because MaxDat is
                ' compared with "<=" in every query.
                MaxDatum = CDate("31.3." & CStr(iJahr))
                ' DateDiff counts the days between the two ends, and + 1 adds the last day. Q1 of
                ' a non-leap year gives 89 + 1 = 90; a leap year gives 91.
                TagDiff = DateDiff(DateInterval.Day, MinDatum, MaxDatum) + 1
                ' Only a Sprache value of exactly "e" picks the English caption. Every other
                ' value, an empty one included, gets the German text.
                If Sprache = "e" Then
                    GroupBoxEKVO.Text = "Evaluation period  -  Quarter " & "1" & " " & CStr(iJahr)
                Else
                    GroupBoxEKVO.Text = "Auswertungszeitraum  -  " & "1" & ". Quartal " & CStr(iJahr)
                End If
            ' Q2 covers 30 + 31 + 30 days, so TagDiff is 91 in every year and the per-day arrays
            ' get slots 0 to 91.
            Case "Q2"
                MinDatum = CDate("1.4." & CStr(iJahr))
                MaxDatum = CDate("30.6." & CStr(iJahr))
                TagDiff = DateDiff(DateInterval.Day, MinDatum, MaxDatum) + 1
                If Sprache = "e" Then
                    GroupBoxEKVO.Text = "Evaluation period  -  Quarter " & "2" & " " & CStr(iJahr)
                Else
                    GroupBoxEKVO.Text = "Auswertungszeitraum  -  " & "2" & ". Quartal " & CStr(iJahr)
                End If
            ' Q3 covers 31 + 31 + 30 = 92 days, the same in leap and non-leap years.
            Case "Q3"
                MinDatum = CDate("1.7." & CStr(iJahr))
                MaxDatum = CDate("30.9." & CStr(iJahr))
                TagDiff = DateDiff(DateInterval.Day, MinDatum, MaxDatum) + 1
                If Sprache = "e" Then
                    GroupBoxEKVO.Text = "Evaluation period  -  Quarter " & "3" & " " & CStr(iJahr)
                Else
                    GroupBoxEKVO.Text = "Auswertungszeitraum  -  " & "3" & ". Quartal " & CStr(iJahr)
                End If
            ' Q4 covers 31 + 30 + 31 = 92 days, so for Q3 and Q4 the day loop runs over offsets 0
            ' to 91.
            Case "Q4"
                MinDatum = CDate("1.10." & CStr(iJahr))
                MaxDatum = CDate("31.12." & CStr(iJahr))
                TagDiff = DateDiff(DateInterval.Day, MinDatum, MaxDatum) + 1
                If Sprache = "e" Then
                    GroupBoxEKVO.Text = "Evaluation period  -  Quarter " & "4" & " " & CStr(iJahr)
                Else
                    GroupBoxEKVO.Text = "Auswertungszeitraum  -  " & "4" & ". Quartal " & CStr(iJahr)
                End If
            ' The whole year gives TagDiff 365, or 366 in a leap year. This is the largest span
            ' any case produces, so the per-day arrays get at most 367 slots.
            Case "Jahr"
                MinDatum = CDate("1.1." & CStr(iJahr))
                MaxDatum = CDate("31.12." & CStr(iJahr))
                TagDiff = DateDiff(DateInterval.Day, MinDatum, MaxDatum) + 1
                If Sprache = "e" Then
                    GroupBoxEKVO.Text = "Evaluation period  -  Year " & CStr(iJahr)
                Else
                    GroupBoxEKVO.Text = "Auswertungszeitraum  -  Jahr " & CStr(iJahr)
                End If
            Case "Monat"
                ' The month number is the list position, not the shown text. The text only feeds
                ' the caption, so the list entries must be months 1 to 12 from position 1 onward.
                Dim iMonat As Integer = CbMonat_EKVO.SelectedIndex
                If iMonat = 0 Then Exit Sub
                ' CbMonat_EKVO list index n is taken as month n, and index 0 ends the report
                ' above. TagDiff is the day count of the chosen month, and MaxDatum is the last
                ' day of that span.
                TagDiff = DaysInMonth(DateSerial(iJahr, iMonat, 1))
                ' DateSerial returns midnight of day 1, which keeps MinDat a whole day number
                ' after ToOADate.
                MinDatum = DateSerial(iJahr, iMonat, 1)
                ' MinDatum + (TagDiff - 1) days gives the last day of the month. For a 30-day
                ' month that is day 30.
                MaxDatum = DateAdd(DateInterval.Day, TagDiff - 1, MinDatum)
                ' The English caption uses CbMonat_EKVO.Text as it stands, even when that text is
                ' empty.
                If Sprache = "e" Then
                    GroupBoxEKVO.Text = "Evaluation period  -  Month " & CbMonat_EKVO.Text & " " & CStr(iJahr)
                Else
                    ' In the German caption, an empty month text drops both month and year, so the
                    ' caption ends right after the dash.
                    If CbMonat_EKVO.Text = "" Then
                        GroupBoxEKVO.Text = "Auswertungszeitraum  -  "
                    Else
                        GroupBoxEKVO.Text = "Auswertungszeitraum  -  " & CbMonat_EKVO.Text & " " & CStr(iJahr)
                    End If
                End If
            ' Any other value leaves TagDiff at 0, so no day is evaluated. The strips then write
            ' only zero counts and 0.000 ranks.
            Case Else

        End Select

        ' Dates are at midnight, so the OLE Automation value is a whole day number and assigning
        ' it to an Integer loses nothing. Both numbers are the inclusive bounds of every data
        ' query below.
        MinDat = MinDatum.ToOADate
        ' Example: a 31-day month gives MaxDat = MinDat + 30. A row dated on the last day
        ' therefore lands in slot 30, the last slot the day loop reads, and slot 31 stays unused.
        MaxDat = MaxDatum.ToOADate

        ' KA-Daten
        rsKAAdo = dbOpenRsTBL(Cn, "tblKA", ADODB.CursorTypeEnum.adOpenDynamic, ADODB.LockTypeEnum.adLockOptimistic, ADODB.CursorLocationEnum.adUseClient)
        ' MoveFirst raises an error on an empty recordset, so tblKA must contain rows.
        rsKAAdo.MoveFirst()
        ' Find searches forward from the current row, which is why the cursor is moved back to the
        ' first row before each lookup.
        rsKAAdo.Find("Grunddaten = 'KläranlagenName' ")
        ' This key is read without an EOF check. ADO raises an error when Fields is read at EOF,
        ' so 'KläranlagenName' must exist.
        KlaKurz = "" & rsKAAdo.Fields("GdWerte").Value

        ' Rewinds after the 'KläranlagenName' match, so the search for 'ProbeNahme24h' scans tblKA
        ' from its first row.
        rsKAAdo.MoveFirst()
        If rsKAAdo.EOF <> True Then rsKAAdo.MoveFirst()
        ' The four sampling keys are optional. When Find ends at EOF, the variable keeps its ""
        ' start value.
        rsKAAdo.Find("Grunddaten = 'ProbeNahme24h' ")
        ' When the key exists but its GdWerte is DBNull, the prefix yields "" here, and the
        ' normalization below turns that into "False" as well.
        If rsKAAdo.EOF <> True Then wTyp24h = "" & rsKAAdo.Fields("GdWerte").Value
        ' After a Find that ended at EOF, this MoveFirst is skipped, and the next Find starts from
        ' that position.
        If rsKAAdo.EOF <> True Then rsKAAdo.MoveFirst()
        rsKAAdo.Find("Grunddaten = 'ProbeNahme2h' ")
        If rsKAAdo.EOF <> True Then wTyp2h = "" & rsKAAdo.Fields("GdWerte").Value
        If rsKAAdo.EOF <> True Then rsKAAdo.MoveFirst()
        rsKAAdo.Find("Grunddaten = 'ProbeNahme24hZul' ")
        If rsKAAdo.EOF <> True Then wSp24hZul = "" & rsKAAdo.Fields("GdWerte").Value
        If rsKAAdo.EOF <> True Then rsKAAdo.MoveFirst()
        rsKAAdo.Find("Grunddaten = 'ProbeNahme2hZul' ")
        If rsKAAdo.EOF <> True Then wSp2hZul = "" & rsKAAdo.Fields("GdWerte").Value

        ' An empty or "0" setting becomes "False", so the four flags always hold text.
        If wTyp24h = "" Or wTyp24h = "0" Then wTyp24h = "False"
        If wTyp2h = "" Or wTyp2h = "0" Then wTyp2h = "False"
        If wSp24hZul = "" Or wSp24hZul = "0" Then wSp24hZul = "False"
        If wSp2hZul = "" Or wSp2hZul = "0" Then wSp2hZul = "False"

        ' This MoveFirst runs without a condition. Even if the last optional Find ended at EOF,
        ' the required lookups that follow start from the first row.
        rsKAAdo.MoveFirst()
        ' From here on, every key is read without an EOF check. tblKA must hold
        ' 'ProbenahmeTypZul', 'ProbenahmeTypZulZul', the three 'ProbenahmeSpalteTyp' keys and both
        ' 'Amt_' keys, or reading Fields at EOF raises an error.
        rsKAAdo.Find("Grunddaten = 'ProbenahmeTypZul' ")
        ' col2 names the tblBt parameter whose daily text gives the Ablauf sample type in FuL.
        col2 = "" & rsKAAdo.Fields("GdWerte").Value
        rsKAAdo.MoveFirst()
        rsKAAdo.Find("Grunddaten = 'ProbenahmeTypZulZul' ")
        ' col1 names the tblBt parameter whose daily text gives the Zulauf sample type in FlL.
        col1 = "" & rsKAAdo.Fields("GdWerte").Value
        rsKAAdo.MoveFirst()
        rsKAAdo.Find("Grunddaten = 'ProbenahmeSpalteTyp24h' ")
        ' wSpTyp24hZul is a marker text searched for inside the daily type texts. A match sends
        ' the value into the 24h group (iAnzahl1_2m).
        wSpTyp24hZul = "" & rsKAAdo.Fields("GdWerte").Value
        rsKAAdo.MoveFirst()
        rsKAAdo.Find("Grunddaten = 'ProbenahmeSpalteTyp2h' ")
        ' A wSpTyp2hZul match counts in the first group under "2h-Probe".
        wSpTyp2hZul = "" & rsKAAdo.Fields("GdWerte").Value
        rsKAAdo.MoveFirst()
        rsKAAdo.Find("Grunddaten = 'ProbenahmeSpalteTypSP' ")
        ' A wSpTypSp match counts in the first group and also in o, the "qual.SP" column.
        wSpTypSp = "" & rsKAAdo.Fields("GdWerte").Value
        rsKAAdo.MoveFirst()
        rsKAAdo.Find("Grunddaten = 'Amt_ZulTyp' ")
        ' y2 takes the GdWerte text of 'Amt_ZulTyp', and y1 below takes that of 'Amt_AblTyp'.
        y2 = "" & rsKAAdo.Fields("GdWerte").Value
        rsKAAdo.MoveFirst()
        rsKAAdo.Find("Grunddaten = 'Amt_AblTyp' ")
        y1 = "" & rsKAAdo.Fields("GdWerte").Value

        ' After this Close, every tblKA setting needed later sits in local variables, so rsKAAdo
        ' is not touched again in this method.
        rsKAAdo.Close()
        rsKAAdo = Nothing

        ' bt-Daten
        rsBtAdo = dbOpenRsTBL(Cn, "tblBt", ADODB.CursorTypeEnum.adOpenDynamic, ADODB.LockTypeEnum.adLockOptimistic, ADODB.CursorLocationEnum.adUseClient)

        ' FuL gets TagDiff + 1 slots, numbered 0 to TagDiff. The type texts are read from the
        ' parameter named by col2, and a missing parameter leaves every slot empty.
        ReDim FuL(TagDiff)

        ' These three names are cleared before each tblBt lookup. A found branch fills them again
        ' from the matched row before they are used in a query or a field read.
        Param_kl = ""
        MytblBt = ""
        MytblKA = ""

        ' tblBt must contain rows for MoveFirst to succeed. Unlike the value lookups, this one
        ' matches on Parameter, not Parameterzuweisung.
        rsBtAdo.MoveFirst()
        ' Find moves to the first row, from the cursor onward, whose Parameter equals col2. It
        ' stops at EOF when no row matches.
        rsBtAdo.Find("Parameter = '" & col2 & "'")
        ' If no parameter is named col2, FuL keeps only empty slots. No day then raises an Ablauf
        ' flag, so strips 11 to 20 count nothing, while days with FlL text are still evaluated for
        ' Zulauf.
        If rsBtAdo.EOF <> True Then

            ' Parameter, KatID and DBNr of the matched row are copied into locals before the data
            ' query opens a second recordset.
            Param_kl = "" & rsBtAdo.Fields("Parameter").Value
            MytblBt = "" & rsBtAdo.Fields("KatID").Value
            MytblKA = "" & rsBtAdo.Fields("DBNr").Value

            ' KatID names the table and DBNr the column that hold this parameter. Both date bounds
            ' are inclusive.
            rsDatenAdo = dbOpenRs(Cn, "SELECT * FROM " & MytblBt & " WHERE Datumwert >= '" & MinDat & "' and Datumwert <= '" & MaxDat & "'  ORDER BY Datumwert", ADODB.CursorTypeEnum.adOpenDynamic, ADODB.LockTypeEnum.adLockOptimistic, ADODB.CursorLocationEnum.adUseClient)

            i = 0
            ' The guarded MoveFirst keeps an empty result from raising an error. The loop then
            ' ends at once, and FuL stays empty for the whole period.
            If rsDatenAdo.EOF <> True Then rsDatenAdo.MoveFirst()
            ' Each row fills the slot of its own day, Datumwert - MinDat.
            Do Until rsDatenAdo.EOF = True
                ' Fix drops any time fraction, so a Datumwert of MinDat + 12.5 gives i = 12.
                ' Because the query keeps only rows between MinDat and MaxDat, i stays between 0
                ' and TagDiff, inside the ReDim bounds.
                i = CInt(Fix(CDbl(rsDatenAdo.Fields("Datumwert").Value))) - MinDat
                If Sprache = "e" Then
                    ' For Sprache "e" a decimal comma becomes a point, so IsNumeric and CDbl below
                    ' can read the value. Both parse with the current culture, so this assumes the
                    ' English setting runs under a culture that uses points as decimals.
                    FuL(i) = Replace(CStr("" & rsDatenAdo.Fields(MytblKA).Value), ",", ".")
                Else
                    ' Prefixing "" turns a DBNull field into an empty string. IsNumeric later
                    ' rejects it, so a missing lab value simply isn't counted.
                    FuL(i) = "" & rsDatenAdo.Fields(MytblKA).Value
                End If
                ' MoveNext advances one row, and the Do Until ends once it passes the last row of
                ' the result.
                rsDatenAdo.MoveNext()
                i += 1
            Loop
            ' Closing and releasing the data recordset lets the next lookup assign rsDatenAdo
            ' again.
            rsDatenAdo.Close()
            rsDatenAdo = Nothing

        End If

        ' FlL gets the type texts of the parameter named by col1, with the same sizing and the
        ' same empty result when the parameter isn't found.
        ReDim FlL(TagDiff)

        Param_kl = ""
        MytblBt = ""
        MytblKA = ""

        ' The col2 Find left the cursor on its own match. Without this rewind, a col1 row stored
        ' before that match would not be found.
        rsBtAdo.MoveFirst()
        rsBtAdo.Find("Parameter = '" & col1 & "'")
        ' If col1 names no parameter, FlL stays empty and no day raises a Zulauf flag. Strips 1 to
        ' 10 then count nothing, while Ablauf evaluation still runs on the FuL texts.
        If rsBtAdo.EOF <> True Then

            Param_kl = "" & rsBtAdo.Fields("Parameter").Value
            MytblBt = "" & rsBtAdo.Fields("KatID").Value
            MytblKA = "" & rsBtAdo.Fields("DBNr").Value

            rsDatenAdo = dbOpenRs(Cn, "SELECT * FROM " & MytblBt & " WHERE Datumwert >= '" & MinDat & "' and Datumwert <= '" & MaxDat & "'  ORDER BY Datumwert", ADODB.CursorTypeEnum.adOpenDynamic, ADODB.LockTypeEnum.adLockOptimistic, ADODB.CursorLocationEnum.adUseClient)

            i = 0
            If rsDatenAdo.EOF <> True Then rsDatenAdo.MoveFirst()
            Do Until rsDatenAdo.EOF = True
                ' FlL uses the same MinDat offset as FuL, so slot n of either array and slot n of
                ' every value array describe the same day.
                i = CInt(Fix(CDbl(rsDatenAdo.Fields("Datumwert").Value))) - MinDat
                If Sprache = "e" Then
                    FlL(i) = Replace(CStr("" & rsDatenAdo.Fields(MytblKA).Value), ",", ".")
                Else
                    FlL(i) = "" & rsDatenAdo.Fields(MytblKA).Value
                End If
                rsDatenAdo.MoveNext()
                i += 1
            Loop
            rsDatenAdo.Close()
            rsDatenAdo = Nothing

        End If

        ' ... ZULAUF

        Param_kl = ""
        MytblBt = ""
        MytblKA = ""
        myParameterZul = ""

        ' ReDim runs before the lookup. If no tblBt row has this Parameterzuweisung, the array
        ' still exists with empty slots, the day loop can index it, and the parameter reports zero
        ' counts.
        ReDim Zul_BSB(TagDiff)

        ' Rewinding before every Find is required. The previous lookup left the cursor on its own
        ' match, and Find only searches forward from there.
        rsBtAdo.MoveFirst()
        ' The row of day i fills Zul_BSB(i). Strip 2 evaluates it into row 5.
        rsBtAdo.Find("Parameterzuweisung = 'Zulauf_BSB5'")
        If rsBtAdo.EOF <> True Then

            Param_kl = "" & rsBtAdo.Fields("Parameter").Value
            MytblBt = "" & rsBtAdo.Fields("KatID").Value
            MytblKA = "" & rsBtAdo.Fields("DBNr").Value
            myParameterZul = "" & rsBtAdo.Fields("eGrenzwertMax").Value

            ' The query returns every column of the table named by KatID, sorted by Datumwert.
            ' From each row, only Datumwert and the DBNr column are read.
            rsDatenAdo = dbOpenRs(Cn, "SELECT * FROM " & MytblBt & " WHERE Datumwert >= '" & MinDat & "' and Datumwert <= '" & MaxDat & "'  ORDER BY Datumwert", ADODB.CursorTypeEnum.adOpenDynamic, ADODB.LockTypeEnum.adLockOptimistic, ADODB.CursorLocationEnum.adUseClient)

            i = 0
            If rsDatenAdo.EOF <> True Then rsDatenAdo.MoveFirst()
            Do Until rsDatenAdo.EOF = True
                ' If two rows fall on the same day, both map to the same slot, and the row read
                ' later overwrites the earlier one.
                i = CInt(Fix(CDbl(rsDatenAdo.Fields("Datumwert").Value))) - MinDat
                If Sprache = "e" Then
                    Zul_BSB(i) = Replace(CStr("" & rsDatenAdo.Fields(MytblKA).Value), ",", ".")
                Else
                    ' Outside the "e" branch, the value text is kept exactly as stored, decimal
                    ' comma included. IsNumeric and CDbl later read it with the current culture.
                    Zul_BSB(i) = "" & rsDatenAdo.Fields(MytblKA).Value
                End If
                rsDatenAdo.MoveNext()
                i += 1
            Loop
            rsDatenAdo.Close()
            rsDatenAdo = Nothing

        End If

        Param_kl = ""
        MytblBt = ""
        MytblKA = ""
        myParameterZul = ""

        ReDim Zul_CSB(TagDiff)

        rsBtAdo.MoveFirst()
        ' The row of day i fills Zul_CSB(i). Strip 1 evaluates it into row 4, the first Zulauf row.
        rsBtAdo.Find("Parameterzuweisung = 'Zulauf_CSB'")
        ' A found row leads to one data query for this parameter. Several parameters may name the
        ' same KatID table; each block then queries that table again and reads its own DBNr
        ' column.
        If rsBtAdo.EOF <> True Then

            Param_kl = "" & rsBtAdo.Fields("Parameter").Value
            MytblBt = "" & rsBtAdo.Fields("KatID").Value
            MytblKA = "" & rsBtAdo.Fields("DBNr").Value
            myParameterZul = "" & rsBtAdo.Fields("eGrenzwertMax").Value

            rsDatenAdo = dbOpenRs(Cn, "SELECT * FROM " & MytblBt & " WHERE Datumwert >= '" & MinDat & "' and Datumwert <= '" & MaxDat & "'  ORDER BY Datumwert", ADODB.CursorTypeEnum.adOpenDynamic, ADODB.LockTypeEnum.adLockOptimistic, ADODB.CursorLocationEnum.adUseClient)

            i = 0
            If rsDatenAdo.EOF <> True Then rsDatenAdo.MoveFirst()
            Do Until rsDatenAdo.EOF = True
                ' Example: in Q1 of a non-leap year TagDiff is 90, rows map to offsets 0 to 89,
                ' and slot 90 is never filled.
                i = CInt(Fix(CDbl(rsDatenAdo.Fields("Datumwert").Value))) - MinDat
                If Sprache = "e" Then
                    Zul_CSB(i) = Replace(CStr("" & rsDatenAdo.Fields(MytblKA).Value), ",", ".")
                Else
                    Zul_CSB(i) = "" & rsDatenAdo.Fields(MytblKA).Value
                End If
                rsDatenAdo.MoveNext()
                i += 1
            Loop
            rsDatenAdo.Close()
            rsDatenAdo = Nothing

        End If

        Param_kl = ""
        MytblBt = ""
        MytblKA = ""
        myParameterZul = ""

        ReDim Zul_NH4(TagDiff)

        rsBtAdo.MoveFirst()
        ' Fills Zul_NH4, which strip 3 evaluates into row 6.
        rsBtAdo.Find("Parameterzuweisung = 'Zulauf_NH4-N'")
        ' The EOF test checks only this Find. The Zulauf blocks do not depend on one another, so a
        ' missing parameter here leaves the following blocks unaffected.
        If rsBtAdo.EOF <> True Then

            Param_kl = "" & rsBtAdo.Fields("Parameter").Value
            MytblBt = "" & rsBtAdo.Fields("KatID").Value
            MytblKA = "" & rsBtAdo.Fields("DBNr").Value
            myParameterZul = "" & rsBtAdo.Fields("eGrenzwertMax").Value

            ' MinDat and MaxDat are written into the SQL text as whole numbers between quotes, and
            ' the comparison with Datumwert is left to the database.
            rsDatenAdo = dbOpenRs(Cn, "SELECT * FROM " & MytblBt & " WHERE Datumwert >= '" & MinDat & "' and Datumwert <= '" & MaxDat & "'  ORDER BY Datumwert", ADODB.CursorTypeEnum.adOpenDynamic, ADODB.LockTypeEnum.adLockOptimistic, ADODB.CursorLocationEnum.adUseClient)

            i = 0
            If rsDatenAdo.EOF <> True Then rsDatenAdo.MoveFirst()
            Do Until rsDatenAdo.EOF = True
                i = CInt(Fix(CDbl(rsDatenAdo.Fields("Datumwert").Value))) - MinDat
                If Sprache = "e" Then
                    Zul_NH4(i) = Replace(CStr("" & rsDatenAdo.Fields(MytblKA).Value), ",", ".")
                Else
                    ' Fields(MytblKA) looks the column up by the DBNr name. If tblBt names a
                    ' column that the table lacks, ADO raises an error here and the report stops.
                    Zul_NH4(i) = "" & rsDatenAdo.Fields(MytblKA).Value
                End If
                rsDatenAdo.MoveNext()
                i += 1
            Loop
            rsDatenAdo.Close()
            rsDatenAdo = Nothing

        End If

        Param_kl = ""
        MytblBt = ""
        MytblKA = ""
        myParameterZul = ""

        ReDim Zul_NO2(TagDiff)

        rsBtAdo.MoveFirst()
        ' Fills Zul_NO2, which strip 4 evaluates into row 7.
        rsBtAdo.Find("Parameterzuweisung = 'Zulauf_NO2-N'")
        If rsBtAdo.EOF <> True Then

            Param_kl = "" & rsBtAdo.Fields("Parameter").Value
            MytblBt = "" & rsBtAdo.Fields("KatID").Value
            MytblKA = "" & rsBtAdo.Fields("DBNr").Value
            myParameterZul = "" & rsBtAdo.Fields("eGrenzwertMax").Value

            rsDatenAdo = dbOpenRs(Cn, "SELECT * FROM " & MytblBt & " WHERE Datumwert >= '" & MinDat & "' and Datumwert <= '" & MaxDat & "'  ORDER BY Datumwert", ADODB.CursorTypeEnum.adOpenDynamic, ADODB.LockTypeEnum.adLockOptimistic, ADODB.CursorLocationEnum.adUseClient)

            i = 0
            If rsDatenAdo.EOF <> True Then rsDatenAdo.MoveFirst()
            Do Until rsDatenAdo.EOF = True
                ' The same day offset is used for NO2-N, so a missing NO2-N row for a day leaves
                ' only that slot empty while the other arrays keep their values.
                i = CInt(Fix(CDbl(rsDatenAdo.Fields("Datumwert").Value))) - MinDat
                If Sprache = "e" Then
                    Zul_NO2(i) = Replace(CStr("" & rsDatenAdo.Fields(MytblKA).Value), ",", ".")
                Else
                    ' "" & Value turns a numeric field into text with the current culture. Under a
                    ' comma culture, a stored 0.45 arrives as "0,45", and CDbl in the same culture
                    ' reads it back as 0.45.
                    Zul_NO2(i) = "" & rsDatenAdo.Fields(MytblKA).Value
                End If
                rsDatenAdo.MoveNext()
                i += 1
            Loop
            rsDatenAdo.Close()
            rsDatenAdo = Nothing

        End If

        Param_kl = ""
        MytblBt = ""
        MytblKA = ""
        myParameterZul = ""

        ReDim Zul_NO3(TagDiff)

        rsBtAdo.MoveFirst()
        ' Fills Zul_NO3, which strip 5 evaluates into row 8.
        rsBtAdo.Find("Parameterzuweisung = 'Zulauf_NO3-N'")
        ' The order of the Zulauf blocks does not change the results. Each one rewinds rsBtAdo,
        ' fills only its own array, and resets the shared lookup names first.
        If rsBtAdo.EOF <> True Then

            Param_kl = "" & rsBtAdo.Fields("Parameter").Value
            MytblBt = "" & rsBtAdo.Fields("KatID").Value
            MytblKA = "" & rsBtAdo.Fields("DBNr").Value
            myParameterZul = "" & rsBtAdo.Fields("eGrenzwertMax").Value

            rsDatenAdo = dbOpenRs(Cn, "SELECT * FROM " & MytblBt & " WHERE Datumwert >= '" & MinDat & "' and Datumwert <= '" & MaxDat & "'  ORDER BY Datumwert", ADODB.CursorTypeEnum.adOpenDynamic, ADODB.LockTypeEnum.adLockOptimistic, ADODB.CursorLocationEnum.adUseClient)

            i = 0
            If rsDatenAdo.EOF <> True Then rsDatenAdo.MoveFirst()
            Do Until rsDatenAdo.EOF = True
                ' Example for the "e" branch: a stored text "0,45" becomes "0.45", which a culture
                ' with decimal points reads as 0.45.
                i = CInt(Fix(CDbl(rsDatenAdo.Fields("Datumwert").Value))) - MinDat
                If Sprache = "e" Then
                    Zul_NO3(i) = Replace(CStr("" & rsDatenAdo.Fields(MytblKA).Value), ",", ".")
                Else
                    Zul_NO3(i) = "" & rsDatenAdo.Fields(MytblKA).Value
                End If
                rsDatenAdo.MoveNext()
                i += 1
            Loop
            rsDatenAdo.Close()
            rsDatenAdo = Nothing

        End If

        Param_kl = ""
        MytblBt = ""
        MytblKA = ""
        myParameterZul = ""

        ReDim Zul_TKN(TagDiff)

        rsBtAdo.MoveFirst()
        ' Fills Zul_TKN, which strip 6 evaluates into row 9.
        rsBtAdo.Find("Parameterzuweisung = 'Zulauf_TKN'")
        ' Zul_TKN is filled only when this Find succeeds. Otherwise all TagDiff + 1 slots stay
        ' empty, and strip 6 finds no numeric value on any day.
        If rsBtAdo.EOF <> True Then

            Param_kl = "" & rsBtAdo.Fields("Parameter").Value
            MytblBt = "" & rsBtAdo.Fields("KatID").Value
            MytblKA = "" & rsBtAdo.Fields("DBNr").Value
            myParameterZul = "" & rsBtAdo.Fields("eGrenzwertMax").Value

            rsDatenAdo = dbOpenRs(Cn, "SELECT * FROM " & MytblBt & " WHERE Datumwert >= '" & MinDat & "' and Datumwert <= '" & MaxDat & "'  ORDER BY Datumwert", ADODB.CursorTypeEnum.adOpenDynamic, ADODB.LockTypeEnum.adLockOptimistic, ADODB.CursorLocationEnum.adUseClient)

            i = 0
            If rsDatenAdo.EOF <> True Then rsDatenAdo.MoveFirst()
            Do Until rsDatenAdo.EOF = True
                ' Example for a 30-day month: a row dated MinDat + 29 fills slot 29, the last day
                ' the strips read.
                i = CInt(Fix(CDbl(rsDatenAdo.Fields("Datumwert").Value))) - MinDat
                If Sprache = "e" Then
                    Zul_TKN(i) = Replace(CStr("" & rsDatenAdo.Fields(MytblKA).Value), ",", ".")
                Else
                    Zul_TKN(i) = "" & rsDatenAdo.Fields(MytblKA).Value
                End If
                rsDatenAdo.MoveNext()
                i += 1
            Loop
            rsDatenAdo.Close()
            rsDatenAdo = Nothing

        End If

        Param_kl = ""
        MytblBt = ""
        MytblKA = ""
        myParameterZul = ""

        ReDim Zul_Nges(TagDiff)

        rsBtAdo.MoveFirst()
        ' Fills Zul_Nges, which strip 7 evaluates into row 10 ("Ngesan").
        rsBtAdo.Find("Parameterzuweisung = 'Zulauf_Nges'")
        If rsBtAdo.EOF <> True Then

            Param_kl = "" & rsBtAdo.Fields("Parameter").Value
            MytblBt = "" & rsBtAdo.Fields("KatID").Value
            MytblKA = "" & rsBtAdo.Fields("DBNr").Value
            myParameterZul = "" & rsBtAdo.Fields("eGrenzwertMax").Value

            rsDatenAdo = dbOpenRs(Cn, "SELECT * FROM " & MytblBt & " WHERE Datumwert >= '" & MinDat & "' and Datumwert <= '" & MaxDat & "'  ORDER BY Datumwert", ADODB.CursorTypeEnum.adOpenDynamic, ADODB.LockTypeEnum.adLockOptimistic, ADODB.CursorLocationEnum.adUseClient)

            i = 0
            If rsDatenAdo.EOF <> True Then rsDatenAdo.MoveFirst()
            Do Until rsDatenAdo.EOF = True
                ' The index comes from the row's own date, not from its position in the result.
                ' Gaps in the data therefore leave empty slots and do not shift later days.
                i = CInt(Fix(CDbl(rsDatenAdo.Fields("Datumwert").Value))) - MinDat
                If Sprache = "e" Then
                    Zul_Nges(i) = Replace(CStr("" & rsDatenAdo.Fields(MytblKA).Value), ",", ".")
                Else
                    Zul_Nges(i) = "" & rsDatenAdo.Fields(MytblKA).Value
                End If
                rsDatenAdo.MoveNext()
                i += 1
            Loop
            rsDatenAdo.Close()
            rsDatenAdo = Nothing

        End If

        Param_kl = ""
        MytblBt = ""
        MytblKA = ""
        myParameterZul = ""

        ReDim Zul_TNb(TagDiff)

        rsBtAdo.MoveFirst()
        ' Fills Zul_TNb, which strip 8 evaluates into row 11.
        rsBtAdo.Find("Parameterzuweisung = 'Zulauf_GesN_(TN)'")
        ' 'Zulauf_GesN_(TN)' feeds Zul_TNb, which is reported as TNb. 'Zulauf_Nges' above feeds
        ' the separate "Ngesan" row.
        If rsBtAdo.EOF <> True Then

            Param_kl = "" & rsBtAdo.Fields("Parameter").Value
            MytblBt = "" & rsBtAdo.Fields("KatID").Value
            MytblKA = "" & rsBtAdo.Fields("DBNr").Value
            myParameterZul = "" & rsBtAdo.Fields("eGrenzwertMax").Value

            rsDatenAdo = dbOpenRs(Cn, "SELECT * FROM " & MytblBt & " WHERE Datumwert >= '" & MinDat & "' and Datumwert <= '" & MaxDat & "'  ORDER BY Datumwert", ADODB.CursorTypeEnum.adOpenDynamic, ADODB.LockTypeEnum.adLockOptimistic, ADODB.CursorLocationEnum.adUseClient)

            i = 0
            If rsDatenAdo.EOF <> True Then rsDatenAdo.MoveFirst()
            Do Until rsDatenAdo.EOF = True
                ' An empty result set skips this loop entirely, so Zul_TNb keeps its empty slots,
                ' just as when the Find fails.
                i = CInt(Fix(CDbl(rsDatenAdo.Fields("Datumwert").Value))) - MinDat
                If Sprache = "e" Then
                    Zul_TNb(i) = Replace(CStr("" & rsDatenAdo.Fields(MytblKA).Value), ",", ".")
                Else
                    Zul_TNb(i) = "" & rsDatenAdo.Fields(MytblKA).Value
                End If
                rsDatenAdo.MoveNext()
                i += 1
            Loop
            rsDatenAdo.Close()
            rsDatenAdo = Nothing

        End If

        Param_kl = ""
        MytblBt = ""
        MytblKA = ""
        myParameterZul = ""

        ReDim Zul_Pges(TagDiff)

        rsBtAdo.MoveFirst()
        ' Fills Zul_Pges, which strip 9 evaluates into row 12.
        rsBtAdo.Find("Parameterzuweisung = 'Zulauf_Pges'")
        ' The Pges values are read from the column named by this row's DBNr, which may differ from
        ' the column names used by the other parameters in the same table.
        If rsBtAdo.EOF <> True Then

            Param_kl = "" & rsBtAdo.Fields("Parameter").Value
            MytblBt = "" & rsBtAdo.Fields("KatID").Value
            MytblKA = "" & rsBtAdo.Fields("DBNr").Value
            myParameterZul = "" & rsBtAdo.Fields("eGrenzwertMax").Value

            rsDatenAdo = dbOpenRs(Cn, "SELECT * FROM " & MytblBt & " WHERE Datumwert >= '" & MinDat & "' and Datumwert <= '" & MaxDat & "'  ORDER BY Datumwert", ADODB.CursorTypeEnum.adOpenDynamic, ADODB.LockTypeEnum.adLockOptimistic, ADODB.CursorLocationEnum.adUseClient)

            i = 0
            If rsDatenAdo.EOF <> True Then rsDatenAdo.MoveFirst()
            Do Until rsDatenAdo.EOF = True
                ' A row whose Datumwert cannot be read as a number makes CDbl throw here. Nothing
                ' in this method catches it.
                i = CInt(Fix(CDbl(rsDatenAdo.Fields("Datumwert").Value))) - MinDat
                If Sprache = "e" Then
                    Zul_Pges(i) = Replace(CStr("" & rsDatenAdo.Fields(MytblKA).Value), ",", ".")
                Else
                    Zul_Pges(i) = "" & rsDatenAdo.Fields(MytblKA).Value
                End If
                rsDatenAdo.MoveNext()
                i += 1
            Loop
            rsDatenAdo.Close()
            rsDatenAdo = Nothing

        End If

        Param_kl = ""
        MytblBt = ""
        MytblKA = ""
        myParameterZul = ""

        ReDim Zul_oPO4(TagDiff)

        rsBtAdo.MoveFirst()
        ' Fills Zul_oPO4, which strip 10 evaluates into row 13.
        rsBtAdo.Find("Parameterzuweisung = 'Zulauf_oPO4-P'")
        ' oPO4-P is the last Zulauf lookup. After it, all ten Zul_ arrays exist with TagDiff + 1
        ' slots, filled or empty.
        If rsBtAdo.EOF <> True Then

            Param_kl = "" & rsBtAdo.Fields("Parameter").Value
            MytblBt = "" & rsBtAdo.Fields("KatID").Value
            MytblKA = "" & rsBtAdo.Fields("DBNr").Value
            myParameterZul = "" & rsBtAdo.Fields("eGrenzwertMax").Value

            rsDatenAdo = dbOpenRs(Cn, "SELECT * FROM " & MytblBt & " WHERE Datumwert >= '" & MinDat & "' and Datumwert <= '" & MaxDat & "'  ORDER BY Datumwert", ADODB.CursorTypeEnum.adOpenDynamic, ADODB.LockTypeEnum.adLockOptimistic, ADODB.CursorLocationEnum.adUseClient)

            i = 0
            If rsDatenAdo.EOF <> True Then rsDatenAdo.MoveFirst()
            Do Until rsDatenAdo.EOF = True
                ' Fix also truncates toward zero, so only rows from MinDat onward, which the query
                ' guarantees, give non-negative offsets.
                i = CInt(Fix(CDbl(rsDatenAdo.Fields("Datumwert").Value))) - MinDat
                If Sprache = "e" Then
                    Zul_oPO4(i) = Replace(CStr("" & rsDatenAdo.Fields(MytblKA).Value), ",", ".")
                Else
                    Zul_oPO4(i) = "" & rsDatenAdo.Fields(MytblKA).Value
                End If
                rsDatenAdo.MoveNext()
                i += 1
            Loop
            rsDatenAdo.Close()
            rsDatenAdo = Nothing

        End If

        ' ... ABLAUF

        Param_kl = ""
        MytblBt = ""
        MytblKA = ""
        myParameterZul = ""

        ReDim Abl_BSB(TagDiff)

        ' The Ablauf blocks repeat the Zulauf pattern with the 'Ablauf_' keys. Only the key and
        ' the target array change.
        rsBtAdo.MoveFirst()
        ' Fills Abl_BSB, which strip 12 evaluates into row 17.
        rsBtAdo.Find("Parameterzuweisung = 'Ablauf_BSB5'")
        ' A missing 'Ablauf_BSB5' row leaves Abl_BSB empty, so strip 12 writes zero counts and
        ' 0.000 ranks for row 17.
        If rsBtAdo.EOF <> True Then

            Param_kl = "" & rsBtAdo.Fields("Parameter").Value
            MytblBt = "" & rsBtAdo.Fields("KatID").Value
            MytblKA = "" & rsBtAdo.Fields("DBNr").Value
            myParameterZul = "" & rsBtAdo.Fields("eGrenzwertMax").Value

            rsDatenAdo = dbOpenRs(Cn, "SELECT * FROM " & MytblBt & " WHERE Datumwert >= '" & MinDat & "' and Datumwert <= '" & MaxDat & "'  ORDER BY Datumwert", ADODB.CursorTypeEnum.adOpenDynamic, ADODB.LockTypeEnum.adLockOptimistic, ADODB.CursorLocationEnum.adUseClient)

            i = 0
            If rsDatenAdo.EOF <> True Then rsDatenAdo.MoveFirst()
            Do Until rsDatenAdo.EOF = True
                ' In a leap year the "Jahr" case gives TagDiff 366. Rows then map to offsets 0 to
                ' 365, and slot 366 stays empty.
                i = CInt(Fix(CDbl(rsDatenAdo.Fields("Datumwert").Value))) - MinDat
                If Sprache = "e" Then
                    Abl_BSB(i) = Replace(CStr("" & rsDatenAdo.Fields(MytblKA).Value), ",", ".")
                Else
                    Abl_BSB(i) = "" & rsDatenAdo.Fields(MytblKA).Value
                End If
                rsDatenAdo.MoveNext()
                i += 1
            Loop
            rsDatenAdo.Close()
            rsDatenAdo = Nothing

        End If

        Param_kl = ""
        MytblBt = ""
        MytblKA = ""
        myParameterZul = ""

        ReDim Abl_CSB(TagDiff)

        rsBtAdo.MoveFirst()
        ' Fills Abl_CSB, which strip 11 evaluates into row 16, the first Ablauf row.
        rsBtAdo.Find("Parameterzuweisung = 'Ablauf_CSB'")
        ' The Ablauf lookups use the same rsBtAdo recordset that stays open since the type-text
        ' lookups. It is rewound before each Find as on the Zulauf side.
        If rsBtAdo.EOF <> True Then

            Param_kl = "" & rsBtAdo.Fields("Parameter").Value
            MytblBt = "" & rsBtAdo.Fields("KatID").Value
            MytblKA = "" & rsBtAdo.Fields("DBNr").Value
            myParameterZul = "" & rsBtAdo.Fields("eGrenzwertMax").Value

            rsDatenAdo = dbOpenRs(Cn, "SELECT * FROM " & MytblBt & " WHERE Datumwert >= '" & MinDat & "' and Datumwert <= '" & MaxDat & "'  ORDER BY Datumwert", ADODB.CursorTypeEnum.adOpenDynamic, ADODB.LockTypeEnum.adLockOptimistic, ADODB.CursorLocationEnum.adUseClient)

            i = 0
            If rsDatenAdo.EOF <> True Then rsDatenAdo.MoveFirst()
            Do Until rsDatenAdo.EOF = True
                ' The Ablauf arrays use the same day origin MinDat, so Abl_CSB(n) and the FuL text
                ' in slot n belong to the same day.
                i = CInt(Fix(CDbl(rsDatenAdo.Fields("Datumwert").Value))) - MinDat
                If Sprache = "e" Then
                    Abl_CSB(i) = Replace(CStr("" & rsDatenAdo.Fields(MytblKA).Value), ",", ".")
                Else
                    Abl_CSB(i) = "" & rsDatenAdo.Fields(MytblKA).Value
                End If
                rsDatenAdo.MoveNext()
                i += 1
            Loop
            rsDatenAdo.Close()
            rsDatenAdo = Nothing

        End If

        Param_kl = ""
        MytblBt = ""
        MytblKA = ""
        myParameterZul = ""

        ReDim Abl_NH4(TagDiff)

        rsBtAdo.MoveFirst()
        ' Fills Abl_NH4, which strip 13 evaluates into row 18.
        rsBtAdo.Find("Parameterzuweisung = 'Ablauf_NH4-N'")
        ' If this Find fails, strip 13 reads only empty slots, and its cells show counts of 0 with
        ' median and percentile 0.000.
        If rsBtAdo.EOF <> True Then

            Param_kl = "" & rsBtAdo.Fields("Parameter").Value
            MytblBt = "" & rsBtAdo.Fields("KatID").Value
            MytblKA = "" & rsBtAdo.Fields("DBNr").Value
            myParameterZul = "" & rsBtAdo.Fields("eGrenzwertMax").Value

            rsDatenAdo = dbOpenRs(Cn, "SELECT * FROM " & MytblBt & " WHERE Datumwert >= '" & MinDat & "' and Datumwert <= '" & MaxDat & "'  ORDER BY Datumwert", ADODB.CursorTypeEnum.adOpenDynamic, ADODB.LockTypeEnum.adLockOptimistic, ADODB.CursorLocationEnum.adUseClient)

            i = 0
            If rsDatenAdo.EOF <> True Then rsDatenAdo.MoveFirst()
            Do Until rsDatenAdo.EOF = True
                ' Each data query is opened and closed inside its block, so at most two
                ' recordsets, rsBtAdo and rsDatenAdo, are open at once.
                i = CInt(Fix(CDbl(rsDatenAdo.Fields("Datumwert").Value))) - MinDat
                If Sprache = "e" Then
                    Abl_NH4(i) = Replace(CStr("" & rsDatenAdo.Fields(MytblKA).Value), ",", ".")
                Else
                    Abl_NH4(i) = "" & rsDatenAdo.Fields(MytblKA).Value
                End If
                rsDatenAdo.MoveNext()
                i += 1
            Loop
            rsDatenAdo.Close()
            rsDatenAdo = Nothing

        End If

        Param_kl = ""
        MytblBt = ""
        MytblKA = ""
        myParameterZul = ""

        ReDim Abl_NO3(TagDiff)

        rsBtAdo.MoveFirst()
        ' Fills Abl_NO3, which strip 15 evaluates into row 20. The fetch order here differs from
        ' the strip order.
        rsBtAdo.Find("Parameterzuweisung = 'Ablauf_NO3-N'")
        If rsBtAdo.EOF <> True Then

            Param_kl = "" & rsBtAdo.Fields("Parameter").Value
            MytblBt = "" & rsBtAdo.Fields("KatID").Value
            MytblKA = "" & rsBtAdo.Fields("DBNr").Value
            myParameterZul = "" & rsBtAdo.Fields("eGrenzwertMax").Value

            rsDatenAdo = dbOpenRs(Cn, "SELECT * FROM " & MytblBt & " WHERE Datumwert >= '" & MinDat & "' and Datumwert <= '" & MaxDat & "'  ORDER BY Datumwert", ADODB.CursorTypeEnum.adOpenDynamic, ADODB.LockTypeEnum.adLockOptimistic, ADODB.CursorLocationEnum.adUseClient)

            i = 0
            If rsDatenAdo.EOF <> True Then rsDatenAdo.MoveFirst()
            Do Until rsDatenAdo.EOF = True
                ' Rows come sorted by Datumwert, but the slot placement does not rely on that
                ' order; only same-day duplicates depend on it, since the later one wins.
                i = CInt(Fix(CDbl(rsDatenAdo.Fields("Datumwert").Value))) - MinDat
                If Sprache = "e" Then
                    Abl_NO3(i) = Replace(CStr("" & rsDatenAdo.Fields(MytblKA).Value), ",", ".")
                Else
                    Abl_NO3(i) = "" & rsDatenAdo.Fields(MytblKA).Value
                End If
                rsDatenAdo.MoveNext()
                i += 1
            Loop
            rsDatenAdo.Close()
            rsDatenAdo = Nothing

        End If

        Param_kl = ""
        MytblBt = ""
        MytblKA = ""
        myParameterZul = ""

        ReDim Abl_NO2(TagDiff)

        rsBtAdo.MoveFirst()
        ' Fills Abl_NO2, which strip 14 evaluates into row 19.
        rsBtAdo.Find("Parameterzuweisung = 'Ablauf_NO2-N'")
        ' Abl_NO2 is filled after Abl_NO3. Both arrays are complete before any strip runs, so the
        ' fetch order does not affect the grid.
        If rsBtAdo.EOF <> True Then

            Param_kl = "" & rsBtAdo.Fields("Parameter").Value
            MytblBt = "" & rsBtAdo.Fields("KatID").Value
            MytblKA = "" & rsBtAdo.Fields("DBNr").Value
            myParameterZul = "" & rsBtAdo.Fields("eGrenzwertMax").Value

            rsDatenAdo = dbOpenRs(Cn, "SELECT * FROM " & MytblBt & " WHERE Datumwert >= '" & MinDat & "' and Datumwert <= '" & MaxDat & "'  ORDER BY Datumwert", ADODB.CursorTypeEnum.adOpenDynamic, ADODB.LockTypeEnum.adLockOptimistic, ADODB.CursorLocationEnum.adUseClient)

            i = 0
            If rsDatenAdo.EOF <> True Then rsDatenAdo.MoveFirst()
            Do Until rsDatenAdo.EOF = True
                ' The offset of every Ablauf row is computed exactly as for Zulauf, so the same
                ' day lands in the same slot on both sides.
                i = CInt(Fix(CDbl(rsDatenAdo.Fields("Datumwert").Value))) - MinDat
                If Sprache = "e" Then
                    Abl_NO2(i) = Replace(CStr("" & rsDatenAdo.Fields(MytblKA).Value), ",", ".")
                Else
                    Abl_NO2(i) = "" & rsDatenAdo.Fields(MytblKA).Value
                End If
                rsDatenAdo.MoveNext()
                i += 1
            Loop
            rsDatenAdo.Close()
            rsDatenAdo = Nothing

        End If

        Param_kl = ""
        MytblBt = ""
        MytblKA = ""
        myParameterZul = ""

        ReDim Abl_TKN(TagDiff)

        rsBtAdo.MoveFirst()
        ' Fills Abl_TKN, which strip 16 evaluates into row 21.
        rsBtAdo.Find("Parameterzuweisung = 'Ablauf_TKN'")
        ' The 'Ablauf_TKN' row is found by Parameterzuweisung, and its own Parameter, KatID and
        ' DBNr values decide where the data is read.
        If rsBtAdo.EOF <> True Then

            Param_kl = "" & rsBtAdo.Fields("Parameter").Value
            MytblBt = "" & rsBtAdo.Fields("KatID").Value
            MytblKA = "" & rsBtAdo.Fields("DBNr").Value
            myParameterZul = "" & rsBtAdo.Fields("eGrenzwertMax").Value

            rsDatenAdo = dbOpenRs(Cn, "SELECT * FROM " & MytblBt & " WHERE Datumwert >= '" & MinDat & "' and Datumwert <= '" & MaxDat & "'  ORDER BY Datumwert", ADODB.CursorTypeEnum.adOpenDynamic, ADODB.LockTypeEnum.adLockOptimistic, ADODB.CursorLocationEnum.adUseClient)

            i = 0
            If rsDatenAdo.EOF <> True Then rsDatenAdo.MoveFirst()
            Do Until rsDatenAdo.EOF = True
                ' Days without a TKN row keep an empty slot, which IsNumeric rejects later, so
                ' such days are simply not counted for row 21.
                i = CInt(Fix(CDbl(rsDatenAdo.Fields("Datumwert").Value))) - MinDat
                If Sprache = "e" Then
                    Abl_TKN(i) = Replace(CStr("" & rsDatenAdo.Fields(MytblKA).Value), ",", ".")
                Else
                    Abl_TKN(i) = "" & rsDatenAdo.Fields(MytblKA).Value
                End If
                rsDatenAdo.MoveNext()
                i += 1
            Loop
            rsDatenAdo.Close()
            rsDatenAdo = Nothing

        End If

        Param_kl = ""
        MytblBt = ""
        MytblKA = ""
        myParameterZul = ""

        ReDim Abl_Nges(TagDiff)

        rsBtAdo.MoveFirst()
        ' Fills Abl_Nges, which strip 17 evaluates into row 22.
        rsBtAdo.Find("Parameterzuweisung = 'Ablauf_Nges'")
        ' Abl_Nges feeds the Ablauf "Ngesan" row. Its key is 'Ablauf_Nges', separate from the TN
        ' key below.
        If rsBtAdo.EOF <> True Then

            Param_kl = "" & rsBtAdo.Fields("Parameter").Value
            MytblBt = "" & rsBtAdo.Fields("KatID").Value
            MytblKA = "" & rsBtAdo.Fields("DBNr").Value
            myParameterZul = "" & rsBtAdo.Fields("eGrenzwertMax").Value

            rsDatenAdo = dbOpenRs(Cn, "SELECT * FROM " & MytblBt & " WHERE Datumwert >= '" & MinDat & "' and Datumwert <= '" & MaxDat & "'  ORDER BY Datumwert", ADODB.CursorTypeEnum.adOpenDynamic, ADODB.LockTypeEnum.adLockOptimistic, ADODB.CursorLocationEnum.adUseClient)

            i = 0
            If rsDatenAdo.EOF <> True Then rsDatenAdo.MoveFirst()
            Do Until rsDatenAdo.EOF = True
                ' Slot TagDiff may receive a row only when MaxDat itself has data. The strips
                ' never read that slot, because their day loop stops at TagDiff - 1.
                i = CInt(Fix(CDbl(rsDatenAdo.Fields("Datumwert").Value))) - MinDat
                If Sprache = "e" Then
                    Abl_Nges(i) = Replace(CStr("" & rsDatenAdo.Fields(MytblKA).Value), ",", ".")
                Else
                    Abl_Nges(i) = "" & rsDatenAdo.Fields(MytblKA).Value
                End If
                rsDatenAdo.MoveNext()
                i += 1
            Loop
            rsDatenAdo.Close()
            rsDatenAdo = Nothing

        End If

        Param_kl = ""
        MytblBt = ""
        MytblKA = ""
        myParameterZul = ""

        ReDim Abl_TNb(TagDiff)

        rsBtAdo.MoveFirst()
        ' Fills Abl_TNb, which strip 18 evaluates into row 23.
        rsBtAdo.Find("Parameterzuweisung = 'Ablauf_GesN_(TN)'")
        ' 'Ablauf_GesN_(TN)' fills Abl_TNb. As on the Zulauf side, TNb and Ngesan come from two
        ' different tblBt assignments.
        If rsBtAdo.EOF <> True Then

            Param_kl = "" & rsBtAdo.Fields("Parameter").Value
            MytblBt = "" & rsBtAdo.Fields("KatID").Value
            MytblKA = "" & rsBtAdo.Fields("DBNr").Value
            myParameterZul = "" & rsBtAdo.Fields("eGrenzwertMax").Value

            rsDatenAdo = dbOpenRs(Cn, "SELECT * FROM " & MytblBt & " WHERE Datumwert >= '" & MinDat & "' and Datumwert <= '" & MaxDat & "'  ORDER BY Datumwert", ADODB.CursorTypeEnum.adOpenDynamic, ADODB.LockTypeEnum.adLockOptimistic, ADODB.CursorLocationEnum.adUseClient)

            i = 0
            If rsDatenAdo.EOF <> True Then rsDatenAdo.MoveFirst()
            Do Until rsDatenAdo.EOF = True
                ' For Sprache "e" the comma replacement runs on every value text, including texts
                ' that IsNumeric later rejects.
                i = CInt(Fix(CDbl(rsDatenAdo.Fields("Datumwert").Value))) - MinDat
                If Sprache = "e" Then
                    Abl_TNb(i) = Replace(CStr("" & rsDatenAdo.Fields(MytblKA).Value), ",", ".")
                Else
                    Abl_TNb(i) = "" & rsDatenAdo.Fields(MytblKA).Value
                End If
                rsDatenAdo.MoveNext()
                i += 1
            Loop
            rsDatenAdo.Close()
            rsDatenAdo = Nothing

        End If

        Param_kl = ""
        MytblBt = ""
        MytblKA = ""
        myParameterZul = ""

        ReDim Abl_Pges(TagDiff)

        rsBtAdo.MoveFirst()
        ' Fills Abl_Pges, which strip 19 evaluates into row 24.
        rsBtAdo.Find("Parameterzuweisung = 'Ablauf_Pges'")
        ' A missing 'Ablauf_Pges' row leaves Abl_Pges empty, so strip 19 writes only zero counts
        ' into row 24.
        If rsBtAdo.EOF <> True Then

            Param_kl = "" & rsBtAdo.Fields("Parameter").Value
            MytblBt = "" & rsBtAdo.Fields("KatID").Value
            MytblKA = "" & rsBtAdo.Fields("DBNr").Value
            myParameterZul = "" & rsBtAdo.Fields("eGrenzwertMax").Value

            rsDatenAdo = dbOpenRs(Cn, "SELECT * FROM " & MytblBt & " WHERE Datumwert >= '" & MinDat & "' and Datumwert <= '" & MaxDat & "'  ORDER BY Datumwert", ADODB.CursorTypeEnum.adOpenDynamic, ADODB.LockTypeEnum.adLockOptimistic, ADODB.CursorLocationEnum.adUseClient)

            i = 0
            If rsDatenAdo.EOF <> True Then rsDatenAdo.MoveFirst()
            Do Until rsDatenAdo.EOF = True
                ' The offset is recomputed from each row's date, so the counter increment at the
                ' loop end has no effect on where the next row is stored.
                i = CInt(Fix(CDbl(rsDatenAdo.Fields("Datumwert").Value))) - MinDat
                If Sprache = "e" Then
                    Abl_Pges(i) = Replace(CStr("" & rsDatenAdo.Fields(MytblKA).Value), ",", ".")
                Else
                    Abl_Pges(i) = "" & rsDatenAdo.Fields(MytblKA).Value
                End If
                rsDatenAdo.MoveNext()
                i += 1
            Loop
            rsDatenAdo.Close()
            rsDatenAdo = Nothing

        End If

        Param_kl = ""
        MytblBt = ""
        MytblKA = ""
        myParameterZul = ""

        ReDim Abl_oPO4(TagDiff)

        rsBtAdo.MoveFirst()
        ' Fills Abl_oPO4, which strip 20 evaluates into row 25.
        rsBtAdo.Find("Parameterzuweisung = 'Ablauf_oPO4-P'")
        ' The oPO4-P lookup is the last use of rsBtAdo. After it, all 20 value arrays and both
        ' type arrays are filled.
        If rsBtAdo.EOF <> True Then

            Param_kl = "" & rsBtAdo.Fields("Parameter").Value
            MytblBt = "" & rsBtAdo.Fields("KatID").Value
            MytblKA = "" & rsBtAdo.Fields("DBNr").Value
            myParameterZul = "" & rsBtAdo.Fields("eGrenzwertMax").Value

            rsDatenAdo = dbOpenRs(Cn, "SELECT * FROM " & MytblBt & " WHERE Datumwert >= '" & MinDat & "' and Datumwert <= '" & MaxDat & "'  ORDER BY Datumwert", ADODB.CursorTypeEnum.adOpenDynamic, ADODB.LockTypeEnum.adLockOptimistic, ADODB.CursorLocationEnum.adUseClient)

            i = 0
            If rsDatenAdo.EOF <> True Then rsDatenAdo.MoveFirst()
            Do Until rsDatenAdo.EOF = True
                ' With this last loop, every per-day array uses the same slot layout, which the
                ' strip loop below relies on when it reads them all by iExtrakt.
                i = CInt(Fix(CDbl(rsDatenAdo.Fields("Datumwert").Value))) - MinDat
                If Sprache = "e" Then
                    Abl_oPO4(i) = Replace(CStr("" & rsDatenAdo.Fields(MytblKA).Value), ",", ".")
                Else
                    Abl_oPO4(i) = "" & rsDatenAdo.Fields(MytblKA).Value
                End If
                rsDatenAdo.MoveNext()
                i += 1
            Loop
            rsDatenAdo.Close()
            rsDatenAdo = Nothing

        End If

        ' Closing tblBt ends all database access. From here on, the method works only on the
        ' arrays filled above and on the grid.
        rsBtAdo.Close()
        rsBtAdo = Nothing

REDIM_ZUL:

        ' ... Variablen
        Dim iStripCount As Integer = 0
        Dim AblTest As Double = -100000000
        Dim ZulTest As Double = -100000000
        Dim ZulParameter As String = ""


        Dim myZul1, myZul1_n1, myZul1_n2, myZul1_n3 As Integer
        Dim myZul2, myZul2_n1, myZul2_n2, myZul2_n3 As Integer
        Dim myZul3, myZul3_n1, myZul3_n2, myZul3_n3 As Integer
        Dim myZul4, myZul4_n1, myZul4_n2, myZul4_n3 As Integer
        Dim myZul5, myZul5_n1, myZul5_n2, myZul5_n3 As Integer

        Dim myAbl1, myAbl1_n1, myAbl1_n2, myAbl1_n3 As Integer
        Dim myAbl2, myAbl2_n1, myAbl2_n2, myAbl2_n3 As Integer
        Dim myAbl3, myAbl3_n1, myAbl3_n2, myAbl3_n3 As Integer
        Dim myAbl4, myAbl4_n1, myAbl4_n2, myAbl4_n3 As Integer
        Dim myAbl5, myAbl5_n1, myAbl5_n2, myAbl5_n3 As Integer

        ' k is the number of first-group values stored in the current strip. Because k is raised
        ' before each store, it is also the last filled index of myGwarray.
        Dim k As Integer = 0
        ' n is the loop variable of every rank read. Since it is an Integer, each Double loop
        ' bound is rounded to a whole number before the loop starts.
        Dim n As Integer = 0
        ' o counts the wSpTypSp days among the k first-group days. It rises only in the branch
        ' that also raises k, so o never exceeds k and k - o is never negative.
        Dim o As Integer = 0
        Dim j As Integer = 0
        Dim myart As Integer = 0
        Dim myTestWert As Integer = 0

        ' Each line serves one parameter: the sum and mean of its first group and of its 24h
        ' group. A mean is derived from its sum only after the day loop of that parameter's strip.
        Dim Summe2h_Zul_CSB, Summe24h_Zul_CSB, Mittel2h_Zul_CSB, Mittel24h_Zul_CSB As Double
        Dim Summe2h_Zul_BSB, Summe24h_Zul_BSB, Mittel2h_Zul_BSB, Mittel24h_Zul_BSB As Double
        Dim Summe2h_Zul_NH4, Summe24h_Zul_NH4, Mittel2h_Zul_NH4, Mittel24h_Zul_NH4 As Double
        Dim Summe2h_Zul_NO2, Summe24h_Zul_NO2, Mittel2h_Zul_NO2, Mittel24h_Zul_NO2 As Double
        Dim Summe2h_Zul_NO3, Summe24h_Zul_NO3, Mittel2h_Zul_NO3, Mittel24h_Zul_NO3 As Double
        Dim Summe2h_Zul_TKN, Summe24h_Zul_TKN, Mittel2h_Zul_TKN, Mittel24h_Zul_TKN As Double
        Dim Summe2h_Zul_Nges, Summe24h_Zul_Nges, Mittel2h_Zul_Nges, Mittel24h_Zul_Nges As Double
        Dim Summe2h_Zul_TNb, Summe24h_Zul_TNb, Mittel2h_Zul_TNb, Mittel24h_Zul_TNb As Double
        Dim Summe2h_Zul_Pges, Summe24h_Zul_Pges, Mittel2h_Zul_Pges, Mittel24h_Zul_Pges As Double
        Dim Summe2h_Zul_oPO4, Summe24h_Zul_oPO4, Mittel2h_Zul_oPO4, Mittel24h_Zul_oPO4 As Double

        Dim Summe2h_Abl_CSB, Summe24h_Abl_CSB, Mittel2h_Abl_CSB, Mittel24h_Abl_CSB As Double
        Dim Summe2h_Abl_BSB, Summe24h_Abl_BSB, Mittel2h_Abl_BSB, Mittel24h_Abl_BSB As Double
        Dim Summe2h_Abl_NH4, Summe24h_Abl_NH4, Mittel2h_Abl_NH4, Mittel24h_Abl_NH4 As Double
        Dim Summe2h_Abl_NO2, Summe24h_Abl_NO2, Mittel2h_Abl_NO2, Mittel24h_Abl_NO2 As Double
        Dim Summe2h_Abl_NO3, Summe24h_Abl_NO3, Mittel2h_Abl_NO3, Mittel24h_Abl_NO3 As Double
        Dim Summe2h_Abl_TKN, Summe24h_Abl_TKN, Mittel2h_Abl_TKN, Mittel24h_Abl_TKN As Double
        Dim Summe2h_Abl_Nges, Summe24h_Abl_Nges, Mittel2h_Abl_Nges, Mittel24h_Abl_Nges As Double
        Dim Summe2h_Abl_TNb, Summe24h_Abl_TNb, Mittel2h_Abl_TNb, Mittel24h_Abl_TNb As Double
        Dim Summe2h_Abl_Pges, Summe24h_Abl_Pges, Mittel2h_Abl_Pges, Mittel24h_Abl_Pges As Double
        Dim Summe2h_Abl_oPO4, Summe24h_Abl_oPO4, Mittel2h_Abl_oPO4, Mittel24h_Abl_oPO4 As Double

        ' Median1 holds the index k \ 2 (or iAnzahl1_2m \ 2), and Median2 the value read there.
        ' Percentil1 holds the value read at the rounded percentile index.
        Dim Median1, Median2 As Double
        Dim Percentil1, Percentil2 As Double
        ' xNummer is the percentile position as a Double, before the For bound rounds it to an
        ' Integer.
        Dim xNummer As Double

        Dim schmutzwasser As Boolean = False

        Dim test_Abl As Boolean = False
        Dim test_Abl_2m As Boolean = False
        Dim test_Abl_24m As Boolean = False
        Dim test_Zul As Boolean = False
        Dim test_Zul_2m As Boolean = False
        Dim test_Zul_24m As Boolean = False

        ' sSteuerzeichen holds the lower-cased FuL text of the current day, the text the Ablauf
        ' markers are searched in.
        Dim sSteuerzeichen As String = ""

        ' iExtrakt is the day offset of the day loop and the common index into FuL, FlL and the
        ' value array of the current strip.
        Dim iExtrakt As Integer = 0
        ' iLcase_i1 and iLcase_i2 take the IndexOf results for the FuL and FlL texts; -1 means the
        ' marker was not found.
        Dim iLcase_i1 As Integer = 0
        Dim iLcase_i2 As Integer = 0

        ' wert_1 holds the value text of the current strip's array for the day. wert_2 holds the
        ' lower-cased FlL type text of the same day.
        Dim wert_1 As String
        Dim wert_2 As String
        Dim iWert2 As Integer
        Dim iWert1 As Integer

        Dim iAnzahl1 As Integer
        ' iAnzahl1_2m counts the 24h-group values of the current strip. Like k, it is raised
        ' before each store, so it is also the last filled index of myEwarray.
        Dim iAnzahl1_2m As Integer

        ' Inside this With block, .Cells and GridEKVO.Cells both address the same control, so the
        ' mixed spellings below all write to one grid.
        With Me.GridEKVO

            ' Clearing rows and columns discards the layout and values of an earlier run before
            ' the fixed layout of 18 columns and 26 rows is built again.
            .Rows.Clear()
            .Cols.Clear()

            ' There are 18 columns: name, unit, a spare, two counts, then mean, median and
            ' percentile pairs for the first group, then the 24h count with its three pairs. There
            ' are 26 rows: headers 0 to 3, Zulauf 4 to 13, the Ablauf band 14 to 15, and Ablauf 16
            ' to 25.
            .AddCols(18)
            ' With 26 rows the strips address rows 4 to 13 and 16 to 25. Rows 0 to 3 and 14 to 15
            ' stay free for captions.
            .AddRows(26)

            Dim c As Integer

            ' All rows get the default height first. The header rows below override it, so this
            ' loop must stay ahead of those settings.
            For c = 0 To .Rows.Count - 1

                ' 20 is the height every data row keeps. Only rows 0, 1, 2, 14 and 15 get other
                ' heights below.
                .Rows(c).Height = 20

            Next

            ' Row 3's bottom border separates the header block from the Zulauf rows. Row 14's
            ' bottom border does the same for the Ablauf rows.
            .Rows(3).CellBorderList.Add(New dalneVia.GridCellBorder(dalneVia.eCellBorderSide.Bottom, System.Drawing.Color.Black, 1, dalneVia.eDashStyle.None))
            ' Row 3 also gets a right border, and row 15, the second Ablauf caption row, receives
            ' the same one below.
            .Rows(3).CellBorderList.Add(New dalneVia.GridCellBorder(dalneVia.eCellBorderSide.Right, System.Drawing.Color.Black, 1, dalneVia.eDashStyle.None))

            .Rows(14).CellBorderList.Add(New dalneVia.GridCellBorder(dalneVia.eCellBorderSide.Bottom, System.Drawing.Color.Black, 1, dalneVia.eDashStyle.None))
            .Rows(15).CellBorderList.Add(New dalneVia.GridCellBorder(dalneVia.eCellBorderSide.Right, System.Drawing.Color.Black, 1, dalneVia.eDashStyle.None))

            ' The left borders of columns 2 and 3 frame column 2, the "Analyse" column, between
            ' the name and unit columns and the counts.
            .Cols(2).CellBorderList.Add(New dalneVia.GridCellBorder(dalneVia.eCellBorderSide.Left, System.Drawing.Color.Black, 1, dalneVia.eDashStyle.None))
            .Cols(3).CellBorderList.Add(New dalneVia.GridCellBorder(dalneVia.eCellBorderSide.Left, System.Drawing.Color.Black, 1, dalneVia.eDashStyle.None))
            ' Column 12's left border runs between the 24h count in column 11 and the 24h mean,
            ' median and percentile pairs.
            .Cols(12).CellBorderList.Add(New dalneVia.GridCellBorder(dalneVia.eCellBorderSide.Left, System.Drawing.Color.Black, 1, dalneVia.eDashStyle.None))


            ' ... Kopfzeilen
            ' ... row 0

            .Rows(0).Font = New Font("Microsoft Sans Serif", 9, FontStyle.Bold)
            ' Rows 0 and 1 are merged header bands. Row 14 repeats the row 1 styling to open the
            ' Ablauf half.
            .Rows(0).BackColorCell = Color.Gray
            .Rows(0).ForeColorCell = Color.White
            ' Row 0 carries the group captions and, at 40, is the tallest row of the grid.
            .Rows(0).Height = 40
            .Rows(0).CellMerge = True

            ' ... row 1

            .Rows(1).Font = New Font("Microsoft Sans Serif", 9, FontStyle.Bold)
            .Rows(1).BackColorCell = Color.Gainsboro
            .Rows(1).ForeColorCell = Color.Black
            .Rows(1).Height = 25
            .Rows(1).CellMerge = True

            ' ... row 2

            .Rows(2).Font = New Font("Microsoft Sans Serif", 9, FontStyle.Regular)
            .Rows(2).BackColorCell = Color.Gainsboro
            .Rows(2).ForeColorCell = Color.Black
            .Rows(2).Height = 30

            ' Row 3 uses a smaller font because it carries only the column numbers.
            .Rows(3).Font = New Font("Microsoft Sans Serif", 7, FontStyle.Regular)

            ' ... row 14

            .Rows(14).Font = New Font("Microsoft Sans Serif", 9, FontStyle.Bold)
            .Rows(14).BackColorCell = Color.Gainsboro
            .Rows(14).ForeColorCell = Color.Black
            .Rows(14).Height = 25
            ' Row 14 is a merged band like row 1. It carries "Ablauf" and the statistic names
            ' above the Ablauf rows.
            .Rows(14).CellMerge = True

            ' ... row 15

            .Rows(15).Font = New Font("Microsoft Sans Serif", 9, FontStyle.Regular)
            .Rows(15).BackColorCell = Color.Gainsboro
            .Rows(15).ForeColorCell = Color.Black
            ' Row 15 is the Ablauf counterpart of row 2, with the same height and centered
            ' sub-captions.
            .Rows(15).Height = 30

            ' ... Alignment

            ' ... row 15
            .Rows(15).StringAlignHorz = dalneVia.eContentAlign.Center

            ' ... row 2
            .Rows(2).StringAlignHorz = dalneVia.eContentAlign.Center

            ' ... row 3
            .Rows(3).StringAlignHorz = dalneVia.eContentAlign.Center

            ' ... Spalten
            .Cols(0).StringAlignHorz = dalneVia.eContentAlign.Near
            ' Column 1 holds the unit, "mg/l" for every parameter.
            .Cols(1).StringAlignHorz = dalneVia.eContentAlign.Near
            .Cols(2).StringAlignHorz = dalneVia.eContentAlign.Center
            .Cols(3).StringAlignHorz = dalneVia.eContentAlign.Center
            .Cols(4).StringAlignHorz = dalneVia.eContentAlign.Center
            .Cols(5).StringAlignHorz = dalneVia.eContentAlign.Center
            ' Columns 6, 8, 10, 13, 15 and 17 receive numbers and are right-aligned. Every number
            ' there is formatted with three decimals, so the decimal signs line up.
            .Cols(6).StringAlignHorz = dalneVia.eContentAlign.Far
            .Cols(7).StringAlignHorz = dalneVia.eContentAlign.Center
            .Cols(8).StringAlignHorz = dalneVia.eContentAlign.Far
            .Cols(9).StringAlignHorz = dalneVia.eContentAlign.Center
            .Cols(10).StringAlignHorz = dalneVia.eContentAlign.Far
            ' Column 11 holds the 24h count and is centered like the two counts in columns 3 and
            ' 4.
            .Cols(11).StringAlignHorz = dalneVia.eContentAlign.Center
            .Cols(12).StringAlignHorz = dalneVia.eContentAlign.Center
            .Cols(13).StringAlignHorz = dalneVia.eContentAlign.Far
            .Cols(14).StringAlignHorz = dalneVia.eContentAlign.Center
            .Cols(15).StringAlignHorz = dalneVia.eContentAlign.Far
            .Cols(16).StringAlignHorz = dalneVia.eContentAlign.Center
            .Cols(17).StringAlignHorz = dalneVia.eContentAlign.Far

            ' ... Spaltenbreite

            .Cols(0).Width = 80
            .Cols(1).Width = 40
            .Cols(2).Width = 70
            .Cols(3).Width = 65
            .Cols(4).Width = 65
            ' The narrow columns hold "<" captions. Only the "Wert" column next to each one
            ' receives numbers.
            .Cols(5).Width = 20
            .Cols(6).Width = 70
            .Cols(7).Width = 20
            .Cols(8).Width = 70
            .Cols(9).Width = 20
            .Cols(10).Width = 70
            .Cols(11).Width = 66
            .Cols(12).Width = 20
            .Cols(13).Width = 70
            .Cols(14).Width = 20
            .Cols(15).Width = 70
            .Cols(16).Width = 20
            .Cols(17).Width = 70

            ' As in the data part, the first index is the column. These cells fill header row 0
            ' across columns 0 to 17.
            .Cells(0, 0).Value = "Parameter"
            ' The same caption is written into every column of a band: columns 0 and 1, then 3 to
            ' 10, then 11 to 17. Each part of the merged row 0 therefore shows one repeated text.
            .Cells(1, 0).Value = "Parameter"
            ' No data row writes to column 2, so it keeps only its header texts.
            .Cells(2, 0).Value = "Analyse"
            .Cells(3, 0).Value = "qualifizierte Stichprobe / 2h-Probe"
            .Cells(4, 0).Value = "qualifizierte Stichprobe / 2h-Probe"
            .Cells(5, 0).Value = "qualifizierte Stichprobe / 2h-Probe"
            .Cells(6, 0).Value = "qualifizierte Stichprobe / 2h-Probe"
            .Cells(7, 0).Value = "qualifizierte Stichprobe / 2h-Probe"
            .Cells(8, 0).Value = "qualifizierte Stichprobe / 2h-Probe"
            .Cells(9, 0).Value = "qualifizierte Stichprobe / 2h-Probe"
            .Cells(10, 0).Value = "qualifizierte Stichprobe / 2h-Probe"
            ' Columns 11 to 17 form the 24h band: the count in column 11, then the mean, median
            ' and percentile pairs.
            .Cells(11, 0).Value = "24h-Probe"
            .Cells(12, 0).Value = "24h-Probe"
            .Cells(13, 0).Value = "24h-Probe"
            .Cells(14, 0).Value = "24h-Probe"
            .Cells(15, 0).Value = "24h-Probe"
            .Cells(16, 0).Value = "24h-Probe"
            .Cells(17, 0).Value = "24h-Probe"

            ' Row 1 carries "Zulauf" in column 0 and the statistic captions across. Row 14 repeats
            ' them under "Ablauf".
            .Cells(0, 1).Value = "Zulauf"
            .Cells(1, 1).Value = ""
            .Cells(2, 1).Value = ""
            ' Columns 3 and 4 share the caption "Anzahl" for the two first-group counts; row 2
            ' tells them apart.
            .Cells(3, 1).Value = "Anzahl"
            .Cells(4, 1).Value = "Anzahl"
            ' Each statistic spans a "<" column and a "Wert" column, so every statistic caption is
            ' written twice.
            .Cells(5, 1).Value = "Mittelwert"
            .Cells(6, 1).Value = "Mittelwert"
            .Cells(7, 1).Value = "50-Percentil"
            .Cells(8, 1).Value = "50-Percentil"
            ' The caption shows the configured PerzentilMax, so it always matches the rank used in
            ' the percentile lookups.
            .Cells(9, 1).Value = CStr(PerzentilMax) & "-Percentil"
            .Cells(10, 1).Value = CStr(PerzentilMax) & "-Percentil"
            ' ... 24 h Probe
            .Cells(11, 1).Value = "Anzahl"
            .Cells(12, 1).Value = "Mittelwert"
            .Cells(13, 1).Value = "Mittelwert"
            .Cells(14, 1).Value = "50-Percentil"
            .Cells(15, 1).Value = "50-Percentil"
            .Cells(16, 1).Value = CStr(PerzentilMax) & "-Percentil"
            .Cells(17, 1).Value = CStr(PerzentilMax) & "-Percentil"

            .Cells(0, 2).Value = ""
            .Cells(1, 2).Value = ""
            .Cells(2, 2).Value = ""
            .Cells(3, 2).Value = "qual.SP"
            .Cells(4, 2).Value = "2h-Probe"
            .Cells(5, 2).Value = "<"
            .Cells(6, 2).Value = "Wert"
            .Cells(7, 2).Value = "<"
            .Cells(8, 2).Value = "Wert"
            .Cells(9, 2).Value = "<"
            .Cells(10, 2).Value = "Wert"
            ' ... 24 h Probe
            .Cells(11, 2).Value = ""
            .Cells(12, 2).Value = "<"
            .Cells(13, 2).Value = "Wert"
            .Cells(14, 2).Value = "<"
            .Cells(15, 2).Value = "Wert"
            .Cells(16, 2).Value = "<"
            .Cells(17, 2).Value = "Wert"

            ' Row 3 numbers the 18 columns 1 to 18 in the small font set above.
            .Cells(0, 3).Value = "1"
            .Cells(1, 3).Value = "2"
            .Cells(2, 3).Value = "3"
            .Cells(3, 3).Value = "4"
            .Cells(4, 3).Value = "5"
            .Cells(5, 3).Value = "6"
            .Cells(6, 3).Value = "7"
            .Cells(7, 3).Value = "8"
            .Cells(8, 3).Value = "9"
            .Cells(9, 3).Value = "10"
            .Cells(10, 3).Value = "11"
            .Cells(11, 3).Value = "12"
            .Cells(12, 3).Value = "13"
            .Cells(13, 3).Value = "14"
            .Cells(14, 3).Value = "15"
            .Cells(15, 3).Value = "16"
            .Cells(16, 3).Value = "17"
            ' Column 17, the last column, is numbered 18, since row 3 counts from 1.
            .Cells(17, 3).Value = "18"

            ' Column 0 of rows 4 to 13 holds the Zulauf parameter names in strip order. Ablauf
            ' rows 16 to 25 below use the same order.
            .Cells(0, 4).Value = "CSB"
            ' Every parameter row gets "mg/l" in column 1. The strips never write to that column.
            .Cells(1, 4).Value = "mg/l"
            .Cells(0, 5).Value = "BSB5"
            .Cells(1, 5).Value = "mg/l"
            .Cells(0, 6).Value = "NH4-N"
            .Cells(1, 6).Value = "mg/l"
            .Cells(0, 7).Value = "NO2-N"
            .Cells(1, 7).Value = "mg/l"
            .Cells(0, 8).Value = "NO3-N"
            .Cells(1, 8).Value = "mg/l"
            .Cells(0, 9).Value = "TKN"
            .Cells(1, 9).Value = "mg/l"
            .Cells(0, 10).Value = "Ngesan"
            .Cells(1, 10).Value = "mg/l"
            .Cells(0, 11).Value = "TNb"
            .Cells(1, 11).Value = "mg/l"
            .Cells(0, 12).Value = "Pges"
            .Cells(1, 12).Value = "mg/l"
            .Cells(0, 13).Value = "oPO4-P"
            .Cells(1, 13).Value = "mg/l"

            ' Row 14 repeats the row 1 captions above the Ablauf rows, with "Ablauf" in place of
            ' "Zulauf".
            .Cells(0, 14).Value = "Ablauf"
            .Cells(1, 14).Value = ""
            .Cells(2, 14).Value = ""
            .Cells(3, 14).Value = "Anzahl"
            .Cells(4, 14).Value = "Anzahl"
            .Cells(5, 14).Value = "Mittelwert"
            .Cells(6, 14).Value = "Mittelwert"
            .Cells(7, 14).Value = "50-Percentil"
            .Cells(8, 14).Value = "50-Percentil"
            .Cells(9, 14).Value = CStr(PerzentilMax) & "-Percentil"
            .Cells(10, 14).Value = CStr(PerzentilMax) & "-Percentil"
            ' ... 24 h Probe
            .Cells(11, 14).Value = "Anzahl"
            .Cells(12, 14).Value = "Mittelwert"
            .Cells(13, 14).Value = "Mittelwert"
            .Cells(14, 14).Value = "50-Percentil"
            .Cells(15, 14).Value = "50-Percentil"
            .Cells(16, 14).Value = CStr(PerzentilMax) & "-Percentil"
            .Cells(17, 14).Value = CStr(PerzentilMax) & "-Percentil"

            .Cells(0, 15).Value = ""
            .Cells(1, 15).Value = ""
            .Cells(2, 15).Value = ""
            ' Row 15 repeats the row 2 sub-captions for the Ablauf half, so both halves read the
            ' same across.
            .Cells(3, 15).Value = "qual.SP"
            .Cells(4, 15).Value = "2h-Probe"
            .Cells(5, 15).Value = "<"
            .Cells(6, 15).Value = "Wert"
            .Cells(7, 15).Value = "<"
            .Cells(8, 15).Value = "Wert"
            .Cells(9, 15).Value = "<"
            .Cells(10, 15).Value = "Wert"
            ' ... 24 h Probe
            .Cells(11, 15).Value = ""
            .Cells(12, 15).Value = "<"
            .Cells(13, 15).Value = "Wert"
            .Cells(14, 15).Value = "<"
            .Cells(15, 15).Value = "Wert"
            .Cells(16, 15).Value = "<"
            .Cells(17, 15).Value = "Wert"

            ' Row mapping: strip s from 1 to 10 writes row s + 3, and strip s from 11 to 20 writes
            ' row s + 5. Strip 11 therefore lands on row 16 and strip 20 on row 25.
            .Cells(0, 16).Value = "CSB"
            .Cells(1, 16).Value = "mg/l"
            .Cells(0, 17).Value = "BSB5"
            .Cells(1, 17).Value = "mg/l"
            .Cells(0, 18).Value = "NH4-N"
            .Cells(1, 18).Value = "mg/l"
            .Cells(0, 19).Value = "NO2-N"
            .Cells(1, 19).Value = "mg/l"
            .Cells(0, 20).Value = "NO3-N"
            .Cells(1, 20).Value = "mg/l"
            .Cells(0, 21).Value = "TKN"
            .Cells(1, 21).Value = "mg/l"
            .Cells(0, 22).Value = "Ngesan"
            .Cells(1, 22).Value = "mg/l"
            .Cells(0, 23).Value = "TNb"
            .Cells(1, 23).Value = "mg/l"
            .Cells(0, 24).Value = "Pges"
            .Cells(1, 24).Value = "mg/l"
            .Cells(0, 25).Value = "oPO4-P"
            .Cells(1, 25).Value = "mg/l"

            ' Every strip scans all TagDiff days again and evaluates one parameter. Strips 1 to 10
            ' are Zulauf and fill rows 4 to 13. Strips 11 to 20 are Ablauf and fill rows 16 to 25.
            For iStripCount = 1 To 20

                ' The day loop resets the six flags and both type texts for every day, so no flag
                ' carries over from the previous day.
                iAnzahl1 = 0
                j = 0

                ' Clearing both arrays makes every unused slot 0 before the strip stores values.
                ' The sort and the rank lookups after the day loop depend on this.
                Array.Clear(myGwarray, 0, myGwarray.Length)
                Array.Clear(myEwarray, 0, myEwarray.Length)

                test_Abl = False
                test_Abl_2m = False
                test_Abl_24m = False
                test_Zul = False
                test_Zul_2m = False
                test_Zul_24m = False

                ' k, o and iAnzahl1_2m are reset for every strip. The Summe variables are not
                ' reset, but each one is used by a single strip only.
                k = 0
                iAnzahl1_2m = 0
                o = 0

                ' TagDiff days are evaluated, at positions 0 to TagDiff - 1. The extra slot that
                ' ReDim adds at index TagDiff is never read here.
                For iExtrakt = 0 To TagDiff - 1

                    test_Abl = False
                    test_Abl_2m = False
                    test_Abl_24m = False
                    test_Zul = False
                    test_Zul_2m = False
                    test_Zul_24m = False
                    sSteuerzeichen = ""
                    iLcase_i2 = 0
                    iLcase_i1 = 0
                    ' Slot iExtrakt of FuL, FlL and the 20 value arrays holds day MinDat + iExtrakt
                    ' of each table; a day missing from a table leaves its slot empty.
                    sSteuerzeichen = "" & FuL(iExtrakt)
                    sSteuerzeichen = LCase(sSteuerzeichen)
                    ' wert_2 here is the Zulauf type text of the day. wert_1, filled later in each
                    ' strip branch, is the value text.
                    wert_2 = "" & FlL(iExtrakt)
                    wert_2 = LCase(wert_2)

                    ' A day with no type text in either FuL or FlL is skipped for both Zulauf and
                    ' Ablauf. If only one side is empty, the day is still classified, and that
                    ' side's flags stay False.
                    If sSteuerzeichen = "" And wert_2 = "" Then GoTo SkipMe

                    ' Ablauf
                    If wSpTyp2hZul <> "" Then
                        ' The match is a case-insensitive substring search. Each marker is tested
                        ' only when it is not empty, because IndexOf with an empty string returns
                        ' 0 and would flag every day. If one marker's text occurs inside another
                        ' marker or inside longer type text, a day can raise several flags. The
                        ' precedence in the strips below then decides where it is counted.
                        iLcase_i1 = sSteuerzeichen.IndexOf(LCase(wSpTyp2hZul))
                        ' IndexOf returns the start position of the first match or -1. Any
                        ' position, including 0 at the very start of the text, counts as a match.
                        If iLcase_i1 >= 0 Then
                            test_Abl = True
                        End If
                    End If

                    If wSpTyp24hZul <> "" Then
                        ' The flag names do not mirror the marker names: wSpTyp24hZul sets
                        ' test_Abl_2m, the flag that sends a value to the 24h group.
                        iLcase_i1 = sSteuerzeichen.IndexOf(LCase(wSpTyp24hZul))
                        If iLcase_i1 >= 0 Then
                            test_Abl_2m = True
                        End If
                    End If

                    If wSpTypSp <> "" Then
                        ' wSpTypSp sets test_Abl_24m, which puts a value into the first group and
                        ' also raises o.
                        iLcase_i1 = sSteuerzeichen.IndexOf(LCase(wSpTypSp))
                        If iLcase_i1 >= 0 Then
                            test_Abl_24m = True
                        End If
                    End If

                    iLcase_i1 = 0

                    ' Zulauf
                    If wSpTyp2hZul <> "" Then
                        ' Zulauf flags come from FlL, the daily text of parameter col1
                        ' ('ProbenahmeTypZulZul'). The Ablauf flags above come from FuL, which
                        ' holds col2 ('ProbenahmeTypZul'). Strips 1 to 10 read only the test_Zul
                        ' flags and strips 11 to 20 read only the test_Abl flags.
                        iLcase_i2 = wert_2.IndexOf(LCase(wSpTyp2hZul))
                        ' wSpTyp2hZul sets test_Zul, the flag behind the first group's "2h-Probe"
                        ' count.
                        If iLcase_i2 >= 0 Then
                            test_Zul = True
                        End If
                    End If

                    If wSpTyp24hZul <> "" Then
                        iLcase_i2 = wert_2.IndexOf(LCase(wSpTyp24hZul))
                        ' As on the Ablauf side, the 24h marker sets test_Zul_2m, not
                        ' test_Zul_24m.
                        If iLcase_i2 >= 0 Then
                            test_Zul_2m = True
                        End If
                    End If

                    If wSpTypSp <> "" Then
                        iLcase_i2 = wert_2.IndexOf(LCase(wSpTypSp))
                        ' test_Zul_24m records a wSpTypSp match on the Zulauf text and decides the
                        ' "qual.SP" count.
                        If iLcase_i2 >= 0 Then
                            test_Zul_24m = True
                        End If
                    End If

                    iLcase_i2 = 0
                    ' For each day, only the branch of the current strip runs. All 20 branches
                    ' share the same three-way classification and differ only in the array read
                    ' and the sums updated.
                    If iStripCount = 1 Then

                        ' CSB

                        wert_1 = ""
                        ' Zul_CSB is the value and the test_Zul flags are the type. Both refer to
                        ' day iExtrakt of the period.
                        wert_1 = "" & Zul_CSB(iExtrakt)
                        ' A lab text such as "<0,5" fails IsNumeric because of the "<", so that
                        ' day adds nothing to k, o or iAnzahl1_2m.
                        If IsNumeric(wert_1) = True Then
                            ' A day flagged by wSpTypSp or wSpTyp2hZul joins the first group: k,
                            ' Summe2h_ and myGwarray. A day flagged by both is counted once. A
                            ' wSpTyp24hZul flag counts only when neither of the others is set, and
                            ' those days go to iAnzahl1_2m, Summe24h_ and myEwarray. Non-numeric
                            ' or empty values are not counted anywhere.
                            If (test_Zul_24m = True Or test_Zul = True) Then
                                k += 1
                                ' CDbl reads the text that IsNumeric just accepted, under the same
                                ' current culture.
                                Summe2h_Zul_CSB += CDbl(wert_1)
                                ' myGwarray and myEwarray have 1001 slots, and storing starts at
                                ' index 1. Each group can therefore hold 1000 values before an
                                ' IndexOutOfRangeException. One value per day with TagDiff at most
                                ' 366 stays well below that.
                                myGwarray(k) = CDbl(wert_1)
                                If test_Zul_24m = True Then
                                    ' o counts the wSpTypSp days inside k. The mean, median and
                                    ' percentile written for this group pool both sample types,
                                    ' while the two count cells split them.
                                    o += 1
                                End If
                            ElseIf (test_Zul_2m = True) Then
                                ' A day reaches this branch only when wSpTyp24hZul matched and
                                ' neither of the other two markers did.
                                iAnzahl1_2m += 1
                                Summe24h_Zul_CSB += CDbl(wert_1)
                                myEwarray(iAnzahl1_2m) = CDbl(wert_1)
                            End If
                        End If

                    ElseIf iStripCount = 2 Then

                        ' BSB5

                        wert_1 = ""
                        wert_1 = "" & Zul_BSB(iExtrakt)
                        ' Example: one day flagged only by wSpTyp2hZul with value 12 and one
                        ' flagged only by wSpTyp24hZul with value 8 give k = 1 and iAnzahl1_2m =
                        ' 1. Summe2h_Zul_BSB is then 12 and Summe24h_Zul_BSB is 8.
                        If IsNumeric(wert_1) = True Then
                            If (test_Zul_24m = True Or test_Zul = True) Then
                                k += 1
                                Summe2h_Zul_BSB += CDbl(wert_1)
                                myGwarray(k) = CDbl(wert_1)
                                If test_Zul_24m = True Then
                                    o += 1
                                End If
                            ElseIf (test_Zul_2m = True) Then
                                iAnzahl1_2m += 1
                                Summe24h_Zul_BSB += CDbl(wert_1)
                                myEwarray(iAnzahl1_2m) = CDbl(wert_1)
                            End If
                        End If

                    ElseIf iStripCount = 3 Then

                        ' NH4-N

                        wert_1 = ""
                        wert_1 = "" & Zul_NH4(iExtrakt)
                        If IsNumeric(wert_1) = True Then
                            ' A day whose text carries all three markers goes to the first group
                            ' only: k and o rise, iAnzahl1_2m does not.
                            If (test_Zul_24m = True Or test_Zul = True) Then
                                k += 1
                                Summe2h_Zul_NH4 += CDbl(wert_1)
                                myGwarray(k) = CDbl(wert_1)
                                If test_Zul_24m = True Then
                                    o += 1
                                End If
                            ElseIf (test_Zul_2m = True) Then
                                iAnzahl1_2m += 1
                                Summe24h_Zul_NH4 += CDbl(wert_1)
                                myEwarray(iAnzahl1_2m) = CDbl(wert_1)
                            End If
                        End If

                    ElseIf iStripCount = 4 Then

                        ' NO2-N

                        wert_1 = ""
                        wert_1 = "" & Zul_NO2(iExtrakt)
                        ' A numeric NO2-N value on a day where only FuL has type text raises no
                        ' test_Zul flag, so it is not counted in any Zulauf column.
                        If IsNumeric(wert_1) = True Then
                            If (test_Zul_24m = True Or test_Zul = True) Then
                                k += 1
                                Summe2h_Zul_NO2 += CDbl(wert_1)
                                myGwarray(k) = CDbl(wert_1)
                                If test_Zul_24m = True Then
                                    o += 1
                                End If
                            ElseIf (test_Zul_2m = True) Then
                                iAnzahl1_2m += 1
                                Summe24h_Zul_NO2 += CDbl(wert_1)
                                myEwarray(iAnzahl1_2m) = CDbl(wert_1)
                            End If
                        End If

                    ElseIf iStripCount = 5 Then

                        ' NO3-N

                        wert_1 = ""
                        wert_1 = "" & Zul_NO3(iExtrakt)
                        If IsNumeric(wert_1) = True Then
                            ' Summing and storing happen together, so Summe2h_Zul_NO3 equals the
                            ' sum of myGwarray slots 1 to k for this strip.
                            If (test_Zul_24m = True Or test_Zul = True) Then
                                k += 1
                                Summe2h_Zul_NO3 += CDbl(wert_1)
                                myGwarray(k) = CDbl(wert_1)
                                If test_Zul_24m = True Then
                                    o += 1
                                End If
                            ElseIf (test_Zul_2m = True) Then
                                iAnzahl1_2m += 1
                                Summe24h_Zul_NO3 += CDbl(wert_1)
                                myEwarray(iAnzahl1_2m) = CDbl(wert_1)
                            End If
                        End If

                    ElseIf iStripCount = 6 Then

                        ' TKN

                        wert_1 = ""
                        wert_1 = "" & Zul_TKN(iExtrakt)
                        If IsNumeric(wert_1) = True Then
                            ' Example: four qualifying days, one of them carrying wSpTypSp, give k
                            ' = 4 and o = 1. The row then shows 1 in column 3 and 3 in column 4.
                            If (test_Zul_24m = True Or test_Zul = True) Then
                                k += 1
                                Summe2h_Zul_TKN += CDbl(wert_1)
                                myGwarray(k) = CDbl(wert_1)
                                If test_Zul_24m = True Then
                                    o += 1
                                End If
                            ElseIf (test_Zul_2m = True) Then
                                iAnzahl1_2m += 1
                                Summe24h_Zul_TKN += CDbl(wert_1)
                                myEwarray(iAnzahl1_2m) = CDbl(wert_1)
                            End If
                        End If

                    ElseIf iStripCount = 7 Then

                        ' Ngesamt

                        wert_1 = ""
                        wert_1 = "" & Zul_Nges(iExtrakt)
                        If IsNumeric(wert_1) = True Then
                            ' The value arrays are independent per day. A day can count for Nges
                            ' and not for TKN when only one of the two tables holds a numeric
                            ' value for it.
                            If (test_Zul_24m = True Or test_Zul = True) Then
                                k += 1
                                Summe2h_Zul_Nges += CDbl(wert_1)
                                myGwarray(k) = CDbl(wert_1)
                                If test_Zul_24m = True Then
                                    o += 1
                                End If
                            ElseIf (test_Zul_2m = True) Then
                                iAnzahl1_2m += 1
                                Summe24h_Zul_Nges += CDbl(wert_1)
                                myEwarray(iAnzahl1_2m) = CDbl(wert_1)
                            End If
                        End If

                    ElseIf iStripCount = 8 Then

                        ' TNb

                        wert_1 = ""
                        wert_1 = "" & Zul_TNb(iExtrakt)
                        If IsNumeric(wert_1) = True Then
                            ' Values enter myGwarray in day order. Only the sort after the day
                            ' loop puts them in rank order.
                            If (test_Zul_24m = True Or test_Zul = True) Then
                                k += 1
                                Summe2h_Zul_TNb += CDbl(wert_1)
                                myGwarray(k) = CDbl(wert_1)
                                If test_Zul_24m = True Then
                                    o += 1
                                End If
                            ElseIf (test_Zul_2m = True) Then
                                iAnzahl1_2m += 1
                                Summe24h_Zul_TNb += CDbl(wert_1)
                                myEwarray(iAnzahl1_2m) = CDbl(wert_1)
                            End If
                        End If

                    ElseIf iStripCount = 9 Then

                        ' Pges

                        wert_1 = ""
                        wert_1 = "" & Zul_Pges(iExtrakt)
                        If IsNumeric(wert_1) = True Then
                            ' Example: three first-group days with 1.2, 0.8 and 1.0 make
                            ' Summe2h_Zul_Pges 3.0, and myGwarray slots 1 to 3 hold 1.2, 0.8 and
                            ' 1.0 in day order.
                            If (test_Zul_24m = True Or test_Zul = True) Then
                                k += 1
                                Summe2h_Zul_Pges += CDbl(wert_1)
                                myGwarray(k) = CDbl(wert_1)
                                If test_Zul_24m = True Then
                                    o += 1
                                End If
                            ElseIf (test_Zul_2m = True) Then
                                iAnzahl1_2m += 1
                                Summe24h_Zul_Pges += CDbl(wert_1)
                                myEwarray(iAnzahl1_2m) = CDbl(wert_1)
                            End If
                        End If

                    ElseIf iStripCount = 10 Then

                        ' oPO4-P

                        wert_1 = ""
                        wert_1 = "" & Zul_oPO4(iExtrakt)
                        If IsNumeric(wert_1) = True Then
                            If (test_Zul_24m = True Or test_Zul = True) Then
                                k += 1
                                Summe2h_Zul_oPO4 += CDbl(wert_1)
                                myGwarray(k) = CDbl(wert_1)
                                If test_Zul_24m = True Then
                                    o += 1
                                End If
                            ElseIf (test_Zul_2m = True) Then
                                iAnzahl1_2m += 1
                                Summe24h_Zul_oPO4 += CDbl(wert_1)
                                myEwarray(iAnzahl1_2m) = CDbl(wert_1)
                            End If
                        End If

                    ElseIf iStripCount = 11 Then

                        ' CSB

                        wert_1 = ""
                        ' From this strip on, values are Ablauf and are classified by the test_Abl
                        ' flags that come from FuL.
                        wert_1 = "" & Abl_CSB(iExtrakt)
                        If IsNumeric(wert_1) = True Then
                            ' The Ablauf branches mirror the Zulauf ones but use the test_Abl
                            ' flags. The same day can count for Ablauf and not for Zulauf when
                            ' only FuL carries a matching marker.
                            If (test_Abl_24m = True Or test_Abl = True) Then
                                k += 1
                                Summe2h_Abl_CSB += CDbl(wert_1)
                                myGwarray(k) = CDbl(wert_1)
                                If test_Abl_24m = True Then
                                    o += 1
                                End If
                            ElseIf (test_Abl_2m = True) Then
                                iAnzahl1_2m += 1
                                Summe24h_Abl_CSB += CDbl(wert_1)
                                myEwarray(iAnzahl1_2m) = CDbl(wert_1)
                            End If
                        End If

                    ElseIf iStripCount = 12 Then

                        ' BSB5

                        wert_1 = ""
                        wert_1 = "" & Abl_BSB(iExtrakt)
                        If IsNumeric(wert_1) = True Then
                            If (test_Abl_24m = True Or test_Abl = True) Then
                                k += 1
                                Summe2h_Abl_BSB += CDbl(wert_1)
                                myGwarray(k) = CDbl(wert_1)
                                If test_Abl_24m = True Then
                                    o += 1
                                End If
                            ElseIf (test_Abl_2m = True) Then
                                iAnzahl1_2m += 1
                                Summe24h_Abl_BSB += CDbl(wert_1)
                                myEwarray(iAnzahl1_2m) = CDbl(wert_1)
                            End If
                        End If

                    ElseIf iStripCount = 13 Then

                        ' NH4-N

                        wert_1 = ""
                        wert_1 = "" & Abl_NH4(iExtrakt)
                        If IsNumeric(wert_1) = True Then
                            If (test_Abl_24m = True Or test_Abl = True) Then
                                k += 1
                                Summe2h_Abl_NH4 += CDbl(wert_1)
                                myGwarray(k) = CDbl(wert_1)
                                If test_Abl_24m = True Then
                                    o += 1
                                End If
                            ElseIf (test_Abl_2m = True) Then
                                iAnzahl1_2m += 1
                                Summe24h_Abl_NH4 += CDbl(wert_1)
                                myEwarray(iAnzahl1_2m) = CDbl(wert_1)
                            End If
                        End If

                    ElseIf iStripCount = 14 Then

                        ' NO2-N

                        wert_1 = ""
                        wert_1 = "" & Abl_NO2(iExtrakt)
                        If IsNumeric(wert_1) = True Then
                            If (test_Abl_24m = True Or test_Abl = True) Then
                                k += 1
                                Summe2h_Abl_NO2 += CDbl(wert_1)
                                myGwarray(k) = CDbl(wert_1)
                                If test_Abl_24m = True Then
                                    o += 1
                                End If
                            ElseIf (test_Abl_2m = True) Then
                                iAnzahl1_2m += 1
                                Summe24h_Abl_NO2 += CDbl(wert_1)
                                myEwarray(iAnzahl1_2m) = CDbl(wert_1)
                            End If
                        End If

                    ElseIf iStripCount = 15 Then

                        ' NO3-N

                        wert_1 = ""
                        wert_1 = "" & Abl_NO3(iExtrakt)
                        If IsNumeric(wert_1) = True Then
                            If (test_Abl_24m = True Or test_Abl = True) Then
                                k += 1
                                Summe2h_Abl_NO3 += CDbl(wert_1)
                                myGwarray(k) = CDbl(wert_1)
                                If test_Abl_24m = True Then
                                    o += 1
                                End If
                            ElseIf (test_Abl_2m = True) Then
                                iAnzahl1_2m += 1
                                Summe24h_Abl_NO3 += CDbl(wert_1)
                                myEwarray(iAnzahl1_2m) = CDbl(wert_1)
                            End If
                        End If

                    ElseIf iStripCount = 16 Then

                        ' TKN

                        wert_1 = ""
                        wert_1 = "" & Abl_TKN(iExtrakt)
                        If IsNumeric(wert_1) = True Then
                            If (test_Abl_24m = True Or test_Abl = True) Then
                                k += 1
                                Summe2h_Abl_TKN += CDbl(wert_1)
                                myGwarray(k) = CDbl(wert_1)
                                If test_Abl_24m = True Then
                                    o += 1
                                End If
                            ElseIf (test_Abl_2m = True) Then
                                ' iAnzahl1_2m grows only in this 24h branch, so after the day loop
                                ' it equals the number of filled myEwarray slots.
                                iAnzahl1_2m += 1
                                Summe24h_Abl_TKN += CDbl(wert_1)
                                myEwarray(iAnzahl1_2m) = CDbl(wert_1)
                            End If
                        End If

                    ElseIf iStripCount = 17 Then

                        ' Nges

                        wert_1 = ""
                        wert_1 = "" & Abl_Nges(iExtrakt)
                        If IsNumeric(wert_1) = True Then
                            If (test_Abl_24m = True Or test_Abl = True) Then
                                k += 1
                                Summe2h_Abl_Nges += CDbl(wert_1)
                                myGwarray(k) = CDbl(wert_1)
                                If test_Abl_24m = True Then
                                    o += 1
                                End If
                            ElseIf (test_Abl_2m = True) Then
                                iAnzahl1_2m += 1
                                Summe24h_Abl_Nges += CDbl(wert_1)
                                myEwarray(iAnzahl1_2m) = CDbl(wert_1)
                            End If
                        End If

                    ElseIf iStripCount = 18 Then

                        ' TNb

                        wert_1 = ""
                        wert_1 = "" & Abl_TNb(iExtrakt)
                        If IsNumeric(wert_1) = True Then
                            If (test_Abl_24m = True Or test_Abl = True) Then
                                k += 1
                                Summe2h_Abl_TNb += CDbl(wert_1)
                                myGwarray(k) = CDbl(wert_1)
                                If test_Abl_24m = True Then
                                    o += 1
                                End If
                            ElseIf (test_Abl_2m = True) Then
                                iAnzahl1_2m += 1
                                Summe24h_Abl_TNb += CDbl(wert_1)
                                myEwarray(iAnzahl1_2m) = CDbl(wert_1)
                            End If
                        End If

                    ElseIf iStripCount = 19 Then

                        ' Pges

                        wert_1 = ""
                        wert_1 = "" & Abl_Pges(iExtrakt)
                        If IsNumeric(wert_1) = True Then
                            If (test_Abl_24m = True Or test_Abl = True) Then
                                k += 1
                                Summe2h_Abl_Pges += CDbl(wert_1)
                                myGwarray(k) = CDbl(wert_1)
                                If test_Abl_24m = True Then
                                    o += 1
                                End If
                            ElseIf (test_Abl_2m = True) Then
                                iAnzahl1_2m += 1
                                Summe24h_Abl_Pges += CDbl(wert_1)
                                myEwarray(iAnzahl1_2m) = CDbl(wert_1)
                            End If
                        End If

                    ElseIf iStripCount = 20 Then

                        ' oPO4-P

                        wert_1 = ""
                        wert_1 = "" & Abl_oPO4(iExtrakt)
                        If IsNumeric(wert_1) = True Then
                            ' Strip 20 is the last. After its statistics are written the strip
                            ' loop ends, and the grid holds all 20 parameter rows.
                            If (test_Abl_24m = True Or test_Abl = True) Then
                                k += 1
                                Summe2h_Abl_oPO4 += CDbl(wert_1)
                                myGwarray(k) = CDbl(wert_1)
                                If test_Abl_24m = True Then
                                    o += 1
                                End If
                            ElseIf (test_Abl_2m = True) Then
                                iAnzahl1_2m += 1
                                Summe24h_Abl_oPO4 += CDbl(wert_1)
                                myEwarray(iAnzahl1_2m) = CDbl(wert_1)
                            End If
                        End If

                    End If

' The GoTo SkipMe for a day without any type text lands here. That day changes no counter, and the
' loop goes on with the next offset.
SkipMe:

                Next iExtrakt

                If iStripCount = 1 Then

                    ' Cells takes the column first and the row second. The grid has 18 columns and
                    ' 26 rows, and the second index goes up to 25. This strip therefore writes to
                    ' row 4, the Zulauf CSB row. Column 3 ("qual.SP") gets o. Column 4
                    ' ("2h-Probe") gets k - o, which is the number of days whose type text matched
                    ' wSpTyp2hZul but not wSpTypSp.
                    .Cells(4, 4).Value = k - o
                    ' o is written as an Integer. Counts stay numbers, while the statistics below
                    ' are written as formatted text.
                    .Cells(3, 4).Value = o

                    ' The mean is written only when k > 0. With no qualifying day, the cell keeps
                    ' what the cleared grid gave it.
                    If k > 0 Then Mittel2h_Zul_CSB = Summe2h_Zul_CSB / k
                    ' "0.000" gives three decimals, so 12.3456 shows as 12.346. Format uses the
                    ' current culture's decimal sign.
                    If k > 0 Then GridEKVO.Cells(6, 4).Value = Format(Mittel2h_Zul_CSB, "0.000").ToString

                    ' Sort followed by Reverse puts all 1001 slots in descending order. Only slots
                    ' 1 to k hold data, because k is raised before each store and slot 0 is never
                    ' written. Every other slot is 0. The rank lookups below count from the top,
                    ' so they land on real values only while no stored value is negative. A
                    ' negative value sorts behind the 1001 - k zero slots.
                    Array.Sort(myGwarray)
                    Array.Reverse(myGwarray)

                    ' The For bound is a Double, but the loop variable n is an Integer, so the
                    ' bound is rounded to an Integer. The loop keeps only its last assignment, so
                    ' Percentil1 ends up as myGwarray(rounded xNummer) in descending order.
                    ' Example: k = 20 and PerzentilMax = 90 give 20 * 0.1 = 2, so the
                    ' third-largest value is reported, with two values above it. If PerzentilMax
                    ' is above 100, the bound is negative and the body never runs. Percentil1 then
                    ' keeps the value left from the previous group or strip.
                    xNummer = k * ((100 - PerzentilMax) / 100)
                    n = 0
                    ' Example with PerzentilMax 50: k = 5 gives 2.5 and k = 7 gives 3.5. The
                    ' Integer bound rounds half to even, so the loops end at 2 and 4.
                    For n = 0 To xNummer
                        ' The loop passes every index up to the bound, but only the read of its
                        ' last pass survives in Percentil1.
                        Percentil1 = myGwarray(n)
                    Next

                    n = 0
                    ' Median1 is k \ 2, so the median cell shows myGwarray(k \ 2) counted from
                    ' the largest value. k = 20 gives index 10, the 11th largest. k = 5 gives
                    ' index 2 and k = 7 gives index 3, the middle value in both cases.
                    Median1 = k \ 2
                    n = 0
                    ' The median loop runs at least once, because Median1 is never negative, so
                    ' Median2 is refreshed for every group.
                    For n = 0 To Median1
                        Median2 = myGwarray(n)
                    Next

                    j = 0

                    ' The array is cleared right after the ranks are read, so the 24h computation
                    ' and the next strip start from zero slots.
                    Array.Clear(myGwarray, 0, myGwarray.Length)

                    ' When k is 0 the array is all zeros, so median and percentile print as 0.000.
                    ' The mean cell stays empty in that case because it is guarded by k > 0.
                    GridEKVO.Cells(8, 4).Value = Format(Median2, "0.000").ToString
                    ' Percentil1 and Median2 are shared by both groups and all strips. Each write
                    ' here takes the value just read for this group.
                    GridEKVO.Cells(10, 4).Value = Format(Percentil1, "0.000").ToString

                    ' Column 11 is the count of 24h-Probe days. These are days that carried a
                    ' wSpTyp24hZul marker and neither of the other two.
                    GridEKVO.Cells(11, 4).Value = iAnzahl1_2m

                    ' Columns 13, 15 and 17 take the mean, median and percentile of myEwarray. The
                    ' rank rules are the same as for myGwarray, with iAnzahl1_2m in place of k.
                    If iAnzahl1_2m > 0 Then Mittel24h_Zul_CSB = Summe24h_Zul_CSB / iAnzahl1_2m
                    ' When iAnzahl1_2m is 0, the 24h mean cell stays blank, while its median and
                    ' percentile read slot 0 of the all-zero array and show 0.000.
                    If iAnzahl1_2m > 0 Then GridEKVO.Cells(13, 4).Value = Format(Mittel24h_Zul_CSB, "0.000").ToString

                    Array.Sort(myEwarray)
                    Array.Reverse(myEwarray)

                    ' Example: 9 values and PerzentilMax 90 give 0.9, which rounds to 1. The
                    ' second-largest of the 24h values is reported.
                    xNummer = iAnzahl1_2m * ((100 - PerzentilMax) / 100)
                    n = 0
                    For n = 0 To xNummer
                        Percentil1 = myEwarray(n)
                    Next

                    n = 0
                    ' Example: 9 values give 9 \ 2 = 4. That is index 4, the
                    ' fifth largest and the middle of nine.
                    Median1 = iAnzahl1_2m \ 2
                    n = 0
                    For n = 0 To Median1
                        Median2 = myEwarray(n)
                    Next

                    GridEKVO.Cells(15, 4).Value = Format(Median2, "0.000").ToString
                    ' The 24h median and percentile go to columns 15 and 17, the "Wert" halves of
                    ' the 24h pairs.
                    GridEKVO.Cells(17, 4).Value = Format(Percentil1, "0.000").ToString

                    ' This clear and the one at the start of the strip both leave myEwarray all
                    ' zeros before it is refilled.
                    Array.Clear(myEwarray, 0, myEwarray.Length)

                ElseIf iStripCount = 2 Then

                    ' This is row 5, Zulauf BSB5, with the same column layout and rank rules as
                    ' CSB.
                    .Cells(4, 5).Value = k - o
                    .Cells(3, 5).Value = o

                    ' Example: Summe2h_Zul_BSB of 37.5 with k = 4 gives 9.375, written as "9.375"
                    ' under a culture with decimal points.
                    If k > 0 Then Mittel2h_Zul_BSB = Summe2h_Zul_BSB / k
                    If k > 0 Then GridEKVO.Cells(6, 5).Value = Format(Mittel2h_Zul_BSB, "0.000").ToString

                    Array.Sort(myGwarray)
                    Array.Reverse(myGwarray)

                    ' Example: k = 4 and PerzentilMax 80 give 4 * 0.2 = 0.8, which rounds to 1, so
                    ' the second-largest value is reported.
                    xNummer = k * ((100 - PerzentilMax) / 100)
                    n = 0
                    For n = 0 To xNummer
                        Percentil1 = myGwarray(n)
                    Next

                    n = 0
                    ' With k = 4 the index is 2, the third-largest of four values, which is the
                    ' lower of the two middle values.
                    Median1 = k \ 2
                    n = 0
                    For n = 0 To Median1
                        Median2 = myGwarray(n)
                    Next

                    j = 0

                    ' The rank values are already held in Median2 and Percentil1, so the array can
                    ' be cleared before the cells are written.
                    Array.Clear(myGwarray, 0, myGwarray.Length)

                    GridEKVO.Cells(8, 5).Value = Format(Median2, "0.000").ToString
                    GridEKVO.Cells(10, 5).Value = Format(Percentil1, "0.000").ToString

                    ' iAnzahl1_2m is written as a plain count. Unlike the first group, the 24h
                    ' group has no split into two count columns.
                    GridEKVO.Cells(11, 5).Value = iAnzahl1_2m

                    If iAnzahl1_2m > 0 Then Mittel24h_Zul_BSB = Summe24h_Zul_BSB / iAnzahl1_2m
                    If iAnzahl1_2m > 0 Then GridEKVO.Cells(13, 5).Value = Format(Mittel24h_Zul_BSB, "0.000").ToString

                    Array.Sort(myEwarray)
                    Array.Reverse(myEwarray)

                    ' Example: ten 24h values with PerzentilMax 80 give 10 * 0.2 = 2, so the
                    ' third-largest of them is reported.
                    xNummer = iAnzahl1_2m * ((100 - PerzentilMax) / 100)
                    n = 0
                    For n = 0 To xNummer
                        Percentil1 = myEwarray(n)
                    Next

                    n = 0
                    Median1 = iAnzahl1_2m \ 2
                    n = 0
                    For n = 0 To Median1
                        Median2 = myEwarray(n)
                    Next

                    GridEKVO.Cells(15, 5).Value = Format(Median2, "0.000").ToString
                    GridEKVO.Cells(17, 5).Value = Format(Percentil1, "0.000").ToString

                    Array.Clear(myEwarray, 0, myEwarray.Length)

                ElseIf iStripCount = 3 Then

                    ' This is row 6, Zulauf NH4-N.
                    .Cells(4, 6).Value = k - o
                    ' Example: k = 6 and o = 2 give 2 in column 3 and 4 in column 4, which
                    ' together add back up to k.
                    .Cells(3, 6).Value = o

                    If k > 0 Then Mittel2h_Zul_NH4 = Summe2h_Zul_NH4 / k
                    If k > 0 Then GridEKVO.Cells(6, 6).Value = Format(Mittel2h_Zul_NH4, "0.000").ToString

                    Array.Sort(myGwarray)
                    Array.Reverse(myGwarray)

                    ' PerzentilMax 100 gives xNummer 0 for any k, so the largest value of the
                    ' group is reported.
                    xNummer = k * ((100 - PerzentilMax) / 100)
                    n = 0
                    For n = 0 To xNummer
                        Percentil1 = myGwarray(n)
                    Next

                    n = 0
                    ' With k = 1 the index is 0, the single stored value. For any PerzentilMax
                    ' from 50 to 100, xNummer is at most 0.5 and rounds to 0, so the percentile is
                    ' that value as well.
                    Median1 = k \ 2
                    n = 0
                    For n = 0 To Median1
                        Median2 = myGwarray(n)
                    Next

                    j = 0

                    Array.Clear(myGwarray, 0, myGwarray.Length)

                    GridEKVO.Cells(8, 6).Value = Format(Median2, "0.000").ToString
                    GridEKVO.Cells(10, 6).Value = Format(Percentil1, "0.000").ToString

                    GridEKVO.Cells(11, 6).Value = iAnzahl1_2m

                    If iAnzahl1_2m > 0 Then Mittel24h_Zul_NH4 = Summe24h_Zul_NH4 / iAnzahl1_2m
                    If iAnzahl1_2m > 0 Then GridEKVO.Cells(13, 6).Value = Format(Mittel24h_Zul_NH4, "0.000").ToString

                    Array.Sort(myEwarray)
                    Array.Reverse(myEwarray)

                    ' Example: five 24h values with PerzentilMax 80 give 5 * 0.2 = 1, so the
                    ' second-largest of them is reported.
                    xNummer = iAnzahl1_2m * ((100 - PerzentilMax) / 100)
                    n = 0
                    For n = 0 To xNummer
                        Percentil1 = myEwarray(n)
                    Next

                    n = 0
                    Median1 = iAnzahl1_2m \ 2
                    n = 0
                    For n = 0 To Median1
                        Median2 = myEwarray(n)
                    Next

                    GridEKVO.Cells(15, 6).Value = Format(Median2, "0.000").ToString
                    GridEKVO.Cells(17, 6).Value = Format(Percentil1, "0.000").ToString

                    Array.Clear(myEwarray, 0, myEwarray.Length)

                ElseIf iStripCount = 4 Then

                    ' This is row 7, Zulauf NO2-N.
                    .Cells(4, 7).Value = k - o
                    .Cells(3, 7).Value = o

                    If k > 0 Then Mittel2h_Zul_NO2 = Summe2h_Zul_NO2 / k
                    If k > 0 Then GridEKVO.Cells(6, 7).Value = Format(Mittel2h_Zul_NO2, "0.000").ToString

                    Array.Sort(myGwarray)
                    Array.Reverse(myGwarray)

                    ' Example: k = 30 and PerzentilMax 90 give 3, so the fourth-largest value is
                    ' reported, with three values above it.
                    xNummer = k * ((100 - PerzentilMax) / 100)
                    n = 0
                    For n = 0 To xNummer
                        Percentil1 = myGwarray(n)
                    Next

                    n = 0
                    ' With an even k = 30 the index is 15, the sixteenth-largest value, which is
                    ' the lower of the two middle values.
                    Median1 = k \ 2
                    n = 0
                    For n = 0 To Median1
                        Median2 = myGwarray(n)
                    Next

                    j = 0

                    Array.Clear(myGwarray, 0, myGwarray.Length)

                    GridEKVO.Cells(8, 7).Value = Format(Median2, "0.000").ToString
                    GridEKVO.Cells(10, 7).Value = Format(Percentil1, "0.000").ToString

                    ' The 24h count cell is written even when it is 0, so every parameter row
                    ' shows a number in column 11.
                    GridEKVO.Cells(11, 7).Value = iAnzahl1_2m

                    If iAnzahl1_2m > 0 Then Mittel24h_Zul_NO2 = Summe24h_Zul_NO2 / iAnzahl1_2m
                    If iAnzahl1_2m > 0 Then GridEKVO.Cells(13, 7).Value = Format(Mittel24h_Zul_NO2, "0.000").ToString

                    Array.Sort(myEwarray)
                    Array.Reverse(myEwarray)

                    xNummer = iAnzahl1_2m * ((100 - PerzentilMax) / 100)
                    n = 0
                    For n = 0 To xNummer
                        Percentil1 = myEwarray(n)
                    Next

                    n = 0
                    Median1 = iAnzahl1_2m \ 2
                    n = 0
                    For n = 0 To Median1
                        Median2 = myEwarray(n)
                    Next

                    GridEKVO.Cells(15, 7).Value = Format(Median2, "0.000").ToString
                    GridEKVO.Cells(17, 7).Value = Format(Percentil1, "0.000").ToString

                    Array.Clear(myEwarray, 0, myEwarray.Length)

                ElseIf iStripCount = 5 Then

                    ' This is row 8, Zulauf NO3-N.
                    .Cells(4, 8).Value = k - o
                    .Cells(3, 8).Value = o

                    If k > 0 Then Mittel2h_Zul_NO3 = Summe2h_Zul_NO3 / k
                    If k > 0 Then GridEKVO.Cells(6, 8).Value = Format(Mittel2h_Zul_NO3, "0.000").ToString

                    Array.Sort(myGwarray)
                    Array.Reverse(myGwarray)

                    ' xNummer scales with the group size, so the same PerzentilMax can point at a
                    ' different rank in each row, depending on how many values that row has.
                    xNummer = k * ((100 - PerzentilMax) / 100)
                    n = 0
                    For n = 0 To xNummer
                        Percentil1 = myGwarray(n)
                    Next

                    n = 0
                    ' Example: k = 11 gives 11 \ 2 = 5, the sixth-largest, which is the exact
                    ' middle of eleven values.
                    Median1 = k \ 2
                    n = 0
                    For n = 0 To Median1
                        Median2 = myGwarray(n)
                    Next

                    j = 0

                    Array.Clear(myGwarray, 0, myGwarray.Length)

                    GridEKVO.Cells(8, 8).Value = Format(Median2, "0.000").ToString
                    GridEKVO.Cells(10, 8).Value = Format(Percentil1, "0.000").ToString

                    GridEKVO.Cells(11, 8).Value = iAnzahl1_2m

                    If iAnzahl1_2m > 0 Then Mittel24h_Zul_NO3 = Summe24h_Zul_NO3 / iAnzahl1_2m
                    If iAnzahl1_2m > 0 Then GridEKVO.Cells(13, 8).Value = Format(Mittel24h_Zul_NO3, "0.000").ToString

                    Array.Sort(myEwarray)
                    Array.Reverse(myEwarray)

                    ' Example: twenty 24h values with PerzentilMax 95 give 20 * 0.05 = 1, so the
                    ' second-largest 24h value is reported.
                    xNummer = iAnzahl1_2m * ((100 - PerzentilMax) / 100)
                    n = 0
                    For n = 0 To xNummer
                        Percentil1 = myEwarray(n)
                    Next

                    n = 0
                    Median1 = iAnzahl1_2m \ 2
                    n = 0
                    For n = 0 To Median1
                        Median2 = myEwarray(n)
                    Next

                    GridEKVO.Cells(15, 8).Value = Format(Median2, "0.000").ToString
                    GridEKVO.Cells(17, 8).Value = Format(Percentil1, "0.000").ToString

                    Array.Clear(myEwarray, 0, myEwarray.Length)

                ElseIf iStripCount = 6 Then

                    ' This is row 9, Zulauf TKN.
                    .Cells(4, 9).Value = k - o
                    .Cells(3, 9).Value = o

                    ' The mean divides the full sum by k, so it covers grab-sample and 2h days
                    ' together, just as the count columns add up to k.
                    If k > 0 Then Mittel2h_Zul_TKN = Summe2h_Zul_TKN / k
                    If k > 0 Then GridEKVO.Cells(6, 9).Value = Format(Mittel2h_Zul_TKN, "0.000").ToString

                    Array.Sort(myGwarray)
                    Array.Reverse(myGwarray)

                    xNummer = k * ((100 - PerzentilMax) / 100)
                    n = 0
                    For n = 0 To xNummer
                        Percentil1 = myGwarray(n)
                    Next

                    n = 0
                    ' With k = 2 the index is 1, the smaller of the two values.
                    Median1 = k \ 2
                    n = 0
                    For n = 0 To Median1
                        Median2 = myGwarray(n)
                    Next

                    j = 0

                    Array.Clear(myGwarray, 0, myGwarray.Length)

                    GridEKVO.Cells(8, 9).Value = Format(Median2, "0.000").ToString
                    GridEKVO.Cells(10, 9).Value = Format(Percentil1, "0.000").ToString

                    GridEKVO.Cells(11, 9).Value = iAnzahl1_2m

                    If iAnzahl1_2m > 0 Then Mittel24h_Zul_TKN = Summe24h_Zul_TKN / iAnzahl1_2m
                    If iAnzahl1_2m > 0 Then GridEKVO.Cells(13, 9).Value = Format(Mittel24h_Zul_TKN, "0.000").ToString

                    Array.Sort(myEwarray)
                    Array.Reverse(myEwarray)

                    ' Example: three 24h values with PerzentilMax 90 give 0.3, which rounds to 0,
                    ' so the largest 24h value is reported.
                    xNummer = iAnzahl1_2m * ((100 - PerzentilMax) / 100)
                    n = 0
                    For n = 0 To xNummer
                        Percentil1 = myEwarray(n)
                    Next

                    n = 0
                    Median1 = iAnzahl1_2m \ 2
                    n = 0
                    For n = 0 To Median1
                        Median2 = myEwarray(n)
                    Next

                    GridEKVO.Cells(15, 9).Value = Format(Median2, "0.000").ToString
                    GridEKVO.Cells(17, 9).Value = Format(Percentil1, "0.000").ToString

                    Array.Clear(myEwarray, 0, myEwarray.Length)

                ElseIf iStripCount = 7 Then

                    ' This is row 10, Zulauf "Ngesan", fed from Zul_Nges.
                    .Cells(4, 10).Value = k - o
                    .Cells(3, 10).Value = o

                    If k > 0 Then Mittel2h_Zul_Nges = Summe2h_Zul_Nges / k
                    If k > 0 Then GridEKVO.Cells(6, 10).Value = Format(Mittel2h_Zul_Nges, "0.000").ToString

                    Array.Sort(myGwarray)
                    Array.Reverse(myGwarray)

                    ' Example: k = 12 and PerzentilMax 75 give 12 * 0.25 = 3, so the
                    ' fourth-largest value is reported.
                    xNummer = k * ((100 - PerzentilMax) / 100)
                    n = 0
                    For n = 0 To xNummer
                        Percentil1 = myGwarray(n)
                    Next

                    n = 0
                    ' With k = 12 the index is 6, the seventh-largest, the lower of the two middle
                    ' values.
                    Median1 = k \ 2
                    n = 0
                    For n = 0 To Median1
                        Median2 = myGwarray(n)
                    Next

                    j = 0

                    Array.Clear(myGwarray, 0, myGwarray.Length)

                    GridEKVO.Cells(8, 10).Value = Format(Median2, "0.000").ToString
                    GridEKVO.Cells(10, 10).Value = Format(Percentil1, "0.000").ToString

                    GridEKVO.Cells(11, 10).Value = iAnzahl1_2m

                    If iAnzahl1_2m > 0 Then Mittel24h_Zul_Nges = Summe24h_Zul_Nges / iAnzahl1_2m
                    If iAnzahl1_2m > 0 Then GridEKVO.Cells(13, 10).Value = Format(Mittel24h_Zul_Nges, "0.000").ToString

                    Array.Sort(myEwarray)
                    Array.Reverse(myEwarray)

                    ' The 24h percentile of Nges uses the same PerzentilMax as the first group, so
                    ' both "Percentil" captions in the row refer to one rank rule.
                    xNummer = iAnzahl1_2m * ((100 - PerzentilMax) / 100)
                    n = 0
                    For n = 0 To xNummer
                        Percentil1 = myEwarray(n)
                    Next

                    n = 0
                    Median1 = iAnzahl1_2m \ 2
                    n = 0
                    For n = 0 To Median1
                        Median2 = myEwarray(n)
                    Next

                    GridEKVO.Cells(15, 10).Value = Format(Median2, "0.000").ToString
                    GridEKVO.Cells(17, 10).Value = Format(Percentil1, "0.000").ToString

                    Array.Clear(myEwarray, 0, myEwarray.Length)

                ElseIf iStripCount = 8 Then

                    ' This is row 11, Zulauf TNb.
                    .Cells(4, 11).Value = k - o
                    ' The two counts split the first group only; days counted in column 11 never
                    ' appear in columns 3 or 4.
                    .Cells(3, 11).Value = o

                    If k > 0 Then Mittel2h_Zul_TNb = Summe2h_Zul_TNb / k
                    If k > 0 Then GridEKVO.Cells(6, 11).Value = Format(Mittel2h_Zul_TNb, "0.000").ToString

                    Array.Sort(myGwarray)
                    Array.Reverse(myGwarray)

                    ' Example: k = 10 and PerzentilMax 50 give 5, so the sixth-largest value is
                    ' reported, the same index the median uses for k = 10.
                    xNummer = k * ((100 - PerzentilMax) / 100)
                    n = 0
                    For n = 0 To xNummer
                        Percentil1 = myGwarray(n)
                    Next

                    n = 0
                    ' With k = 10 the index is 5, the sixth-largest value.
                    Median1 = k \ 2
                    n = 0
                    For n = 0 To Median1
                        Median2 = myGwarray(n)
                    Next

                    j = 0

                    Array.Clear(myGwarray, 0, myGwarray.Length)

                    GridEKVO.Cells(8, 11).Value = Format(Median2, "0.000").ToString
                    GridEKVO.Cells(10, 11).Value = Format(Percentil1, "0.000").ToString

                    GridEKVO.Cells(11, 11).Value = iAnzahl1_2m

                    If iAnzahl1_2m > 0 Then Mittel24h_Zul_TNb = Summe24h_Zul_TNb / iAnzahl1_2m
                    If iAnzahl1_2m > 0 Then GridEKVO.Cells(13, 11).Value = Format(Mittel24h_Zul_TNb, "0.000").ToString

                    Array.Sort(myEwarray)
                    Array.Reverse(myEwarray)

                    ' With no 24h values, xNummer is 0 and the loop reads slot 0 of the all-zero
                    ' array.
                    xNummer = iAnzahl1_2m * ((100 - PerzentilMax) / 100)
                    n = 0
                    For n = 0 To xNummer
                        Percentil1 = myEwarray(n)
                    Next

                    n = 0
                    Median1 = iAnzahl1_2m \ 2
                    n = 0
                    For n = 0 To Median1
                        Median2 = myEwarray(n)
                    Next

                    GridEKVO.Cells(15, 11).Value = Format(Median2, "0.000").ToString
                    GridEKVO.Cells(17, 11).Value = Format(Percentil1, "0.000").ToString

                    Array.Clear(myEwarray, 0, myEwarray.Length)

                ElseIf iStripCount = 9 Then

                    ' This is row 12, Zulauf Pges.
                    .Cells(4, 12).Value = k - o
                    ' Column 4 shows k - o, the first-group days whose type text matched
                    ' wSpTyp2hZul without wSpTypSp.
                    .Cells(3, 12).Value = o

                    If k > 0 Then Mittel2h_Zul_Pges = Summe2h_Zul_Pges / k
                    If k > 0 Then GridEKVO.Cells(6, 12).Value = Format(Mittel2h_Zul_Pges, "0.000").ToString

                    Array.Sort(myGwarray)
                    Array.Reverse(myGwarray)

                    xNummer = k * ((100 - PerzentilMax) / 100)
                    n = 0
                    For n = 0 To xNummer
                        Percentil1 = myGwarray(n)
                    Next

                    n = 0
                    ' With k = 3 the index is 1, the middle one of the three values.
                    Median1 = k \ 2
                    n = 0
                    For n = 0 To Median1
                        Median2 = myGwarray(n)
                    Next

                    j = 0

                    Array.Clear(myGwarray, 0, myGwarray.Length)

                    GridEKVO.Cells(8, 12).Value = Format(Median2, "0.000").ToString
                    GridEKVO.Cells(10, 12).Value = Format(Percentil1, "0.000").ToString

                    GridEKVO.Cells(11, 12).Value = iAnzahl1_2m

                    If iAnzahl1_2m > 0 Then Mittel24h_Zul_Pges = Summe24h_Zul_Pges / iAnzahl1_2m
                    If iAnzahl1_2m > 0 Then GridEKVO.Cells(13, 12).Value = Format(Mittel24h_Zul_Pges, "0.000").ToString

                    Array.Sort(myEwarray)
                    Array.Reverse(myEwarray)

                    ' Example: four 24h values with PerzentilMax 75 give 4 * 0.25 = 1, so the
                    ' second-largest of them is reported.
                    xNummer = iAnzahl1_2m * ((100 - PerzentilMax) / 100)
                    n = 0
                    For n = 0 To xNummer
                        Percentil1 = myEwarray(n)
                    Next

                    n = 0
                    Median1 = iAnzahl1_2m \ 2
                    n = 0
                    For n = 0 To Median1
                        Median2 = myEwarray(n)
                    Next

                    GridEKVO.Cells(15, 12).Value = Format(Median2, "0.000").ToString
                    GridEKVO.Cells(17, 12).Value = Format(Percentil1, "0.000").ToString

                    Array.Clear(myEwarray, 0, myEwarray.Length)

                ElseIf iStripCount = 10 Then

                    ' This is row 13, the last Zulauf row (oPO4-P).
                    .Cells(4, 13).Value = k - o
                    ' Row 13 closes the Zulauf half. The next strip switches to the Abl_ arrays
                    ' and the test_Abl flags.
                    .Cells(3, 13).Value = o

                    If k > 0 Then Mittel2h_Zul_oPO4 = Summe2h_Zul_oPO4 / k
                    If k > 0 Then GridEKVO.Cells(6, 13).Value = Format(Mittel2h_Zul_oPO4, "0.000").ToString

                    Array.Sort(myGwarray)
                    Array.Reverse(myGwarray)

                    xNummer = k * ((100 - PerzentilMax) / 100)
                    n = 0
                    For n = 0 To xNummer
                        Percentil1 = myGwarray(n)
                    Next

                    n = 0
                    ' With k = 8 the index is 4, the fifth-largest, the lower of the two middle
                    ' values of eight.
                    Median1 = k \ 2
                    n = 0
                    For n = 0 To Median1
                        Median2 = myGwarray(n)
                    Next

                    j = 0

                    Array.Clear(myGwarray, 0, myGwarray.Length)

                    GridEKVO.Cells(8, 13).Value = Format(Median2, "0.000").ToString
                    GridEKVO.Cells(10, 13).Value = Format(Percentil1, "0.000").ToString

                    GridEKVO.Cells(11, 13).Value = iAnzahl1_2m

                    If iAnzahl1_2m > 0 Then Mittel24h_Zul_oPO4 = Summe24h_Zul_oPO4 / iAnzahl1_2m
                    If iAnzahl1_2m > 0 Then GridEKVO.Cells(13, 13).Value = Format(Mittel24h_Zul_oPO4, "0.000").ToString

                    Array.Sort(myEwarray)
                    Array.Reverse(myEwarray)

                    ' When iAnzahl1_2m is 1, xNummer is below 1 for any PerzentilMax from 50 to
                    ' 100 and rounds to 0, so the single 24h value is reported.
                    xNummer = iAnzahl1_2m * ((100 - PerzentilMax) / 100)
                    n = 0
                    For n = 0 To xNummer
                        Percentil1 = myEwarray(n)
                    Next

                    n = 0
                    Median1 = iAnzahl1_2m \ 2
                    n = 0
                    For n = 0 To Median1
                        Median2 = myEwarray(n)
                    Next

                    GridEKVO.Cells(15, 13).Value = Format(Median2, "0.000").ToString
                    GridEKVO.Cells(17, 13).Value = Format(Percentil1, "0.000").ToString

                    Array.Clear(myEwarray, 0, myEwarray.Length)

                    ' ... Ablauf

                ElseIf iStripCount = 11 Then

                    ' This is row 16, Ablauf CSB, the first row below the Ablauf band at rows 14
                    ' and 15.
                    .Cells(4, 16).Value = k - o
                    ' The Ablauf counts come from FuL through the test_Abl flags. The Zulauf and
                    ' Ablauf counts of the same parameter can therefore differ for the same
                    ' period.
                    .Cells(3, 16).Value = o

                    If k > 0 Then Mittel2h_Abl_CSB = Summe2h_Abl_CSB / k
                    If k > 0 Then GridEKVO.Cells(6, 16).Value = Format(Mittel2h_Abl_CSB, "0.000").ToString

                    Array.Sort(myGwarray)
                    Array.Reverse(myGwarray)

                    ' Example: k = 20 and PerzentilMax 95 give 20 * 0.05 = 1, so the
                    ' second-largest Ablauf CSB value is reported.
                    xNummer = k * ((100 - PerzentilMax) / 100)
                    n = 0
                    For n = 0 To xNummer
                        Percentil1 = myGwarray(n)
                    Next

                    n = 0
                    ' With k = 20 the index is 10, the eleventh-largest, the lower of the two
                    ' middle values.
                    Median1 = k \ 2
                    n = 0
                    For n = 0 To Median1
                        Median2 = myGwarray(n)
                    Next

                    j = 0

                    Array.Clear(myGwarray, 0, myGwarray.Length)

                    GridEKVO.Cells(8, 16).Value = Format(Median2, "0.000").ToString
                    GridEKVO.Cells(10, 16).Value = Format(Percentil1, "0.000").ToString

                    GridEKVO.Cells(11, 16).Value = iAnzahl1_2m

                    If iAnzahl1_2m > 0 Then Mittel24h_Abl_CSB = Summe24h_Abl_CSB / iAnzahl1_2m
                    If iAnzahl1_2m > 0 Then GridEKVO.Cells(13, 16).Value = Format(Mittel24h_Abl_CSB, "0.000").ToString

                    Array.Sort(myEwarray)
                    Array.Reverse(myEwarray)

                    ' Both groups of Ablauf CSB are ranked independently, each over its own count
                    ' of values.
                    xNummer = iAnzahl1_2m * ((100 - PerzentilMax) / 100)
                    n = 0
                    For n = 0 To xNummer
                        Percentil1 = myEwarray(n)
                    Next

                    n = 0
                    Median1 = iAnzahl1_2m \ 2
                    n = 0
                    For n = 0 To Median1
                        Median2 = myEwarray(n)
                    Next

                    GridEKVO.Cells(15, 16).Value = Format(Median2, "0.000").ToString
                    GridEKVO.Cells(17, 16).Value = Format(Percentil1, "0.000").ToString

                    Array.Clear(myEwarray, 0, myEwarray.Length)

                ElseIf iStripCount = 12 Then

                    ' This is row 17, Ablauf BSB5.
                    .Cells(4, 17).Value = k - o
                    ' Column 3 again gets o, the days whose FuL text carried wSpTypSp.
                    .Cells(3, 17).Value = o

                    If k > 0 Then Mittel2h_Abl_BSB = Summe2h_Abl_BSB / k
                    If k > 0 Then GridEKVO.Cells(6, 17).Value = Format(Mittel2h_Abl_BSB, "0.000").ToString

                    Array.Sort(myGwarray)
                    Array.Reverse(myGwarray)

                    ' Example: k = 6 and PerzentilMax 50 give 3, so the fourth-largest value is
                    ' reported, the same one the median picks for k = 6.
                    xNummer = k * ((100 - PerzentilMax) / 100)
                    n = 0
                    For n = 0 To xNummer
                        Percentil1 = myGwarray(n)
                    Next

                    n = 0
                    Median1 = k \ 2
                    n = 0
                    For n = 0 To Median1
                        Median2 = myGwarray(n)
                    Next

                    j = 0

                    Array.Clear(myGwarray, 0, myGwarray.Length)

                    GridEKVO.Cells(8, 17).Value = Format(Median2, "0.000").ToString
                    GridEKVO.Cells(10, 17).Value = Format(Percentil1, "0.000").ToString

                    GridEKVO.Cells(11, 17).Value = iAnzahl1_2m

                    If iAnzahl1_2m > 0 Then Mittel24h_Abl_BSB = Summe24h_Abl_BSB / iAnzahl1_2m
                    If iAnzahl1_2m > 0 Then GridEKVO.Cells(13, 17).Value = Format(Mittel24h_Abl_BSB, "0.000").ToString

                    Array.Sort(myEwarray)
                    Array.Reverse(myEwarray)

                    xNummer = iAnzahl1_2m * ((100 - PerzentilMax) / 100)
                    n = 0
                    For n = 0 To xNummer
                        Percentil1 = myEwarray(n)
                    Next

                    n = 0
                    ' With six 24h values the index is 3, the fourth-largest.
                    Median1 = iAnzahl1_2m \ 2
                    n = 0
                    For n = 0 To Median1
                        Median2 = myEwarray(n)
                    Next

                    GridEKVO.Cells(15, 17).Value = Format(Median2, "0.000").ToString
                    GridEKVO.Cells(17, 17).Value = Format(Percentil1, "0.000").ToString

                    Array.Clear(myEwarray, 0, myEwarray.Length)

                ElseIf iStripCount = 13 Then

                    ' This is row 18, Ablauf NH4-N.
                    .Cells(4, 18).Value = k - o
                    ' Row 18 takes the NH4-N counts from the same FuL classification as all other
                    ' Ablauf rows.
                    .Cells(3, 18).Value = o

                    If k > 0 Then Mittel2h_Abl_NH4 = Summe2h_Abl_NH4 / k
                    If k > 0 Then GridEKVO.Cells(6, 18).Value = Format(Mittel2h_Abl_NH4, "0.000").ToString

                    Array.Sort(myGwarray)
                    Array.Reverse(myGwarray)

                    ' Example: k = 40 and PerzentilMax 90 give 4, so the fifth-largest value is
                    ' reported.
                    xNummer = k * ((100 - PerzentilMax) / 100)
                    n = 0
                    For n = 0 To xNummer
                        Percentil1 = myGwarray(n)
                    Next

                    n = 0
                    Median1 = k \ 2
                    n = 0
                    For n = 0 To Median1
                        Median2 = myGwarray(n)
                    Next

                    j = 0

                    Array.Clear(myGwarray, 0, myGwarray.Length)

                    GridEKVO.Cells(8, 18).Value = Format(Median2, "0.000").ToString
                    GridEKVO.Cells(10, 18).Value = Format(Percentil1, "0.000").ToString

                    GridEKVO.Cells(11, 18).Value = iAnzahl1_2m

                    If iAnzahl1_2m > 0 Then Mittel24h_Abl_NH4 = Summe24h_Abl_NH4 / iAnzahl1_2m
                    If iAnzahl1_2m > 0 Then GridEKVO.Cells(13, 18).Value = Format(Mittel24h_Abl_NH4, "0.000").ToString

                    Array.Sort(myEwarray)
                    Array.Reverse(myEwarray)

                    xNummer = iAnzahl1_2m * ((100 - PerzentilMax) / 100)
                    n = 0
                    For n = 0 To xNummer
                        Percentil1 = myEwarray(n)
                    Next

                    n = 0
                    ' With one 24h value the index is 0, the value itself.
                    Median1 = iAnzahl1_2m \ 2
                    n = 0
                    For n = 0 To Median1
                        Median2 = myEwarray(n)
                    Next

                    GridEKVO.Cells(15, 18).Value = Format(Median2, "0.000").ToString
                    GridEKVO.Cells(17, 18).Value = Format(Percentil1, "0.000").ToString

                    Array.Clear(myEwarray, 0, myEwarray.Length)

                ElseIf iStripCount = 14 Then

                    ' This is row 19, Ablauf NO2-N.
                    .Cells(4, 19).Value = k - o
                    ' An empty Abl_NO2 array gives k = 0 and o = 0, so both count cells show 0.
                    .Cells(3, 19).Value = o

                    If k > 0 Then Mittel2h_Abl_NO2 = Summe2h_Abl_NO2 / k
                    If k > 0 Then GridEKVO.Cells(6, 19).Value = Format(Mittel2h_Abl_NO2, "0.000").ToString

                    Array.Sort(myGwarray)
                    Array.Reverse(myGwarray)

                    ' PerzentilMax is applied to the count of this row only, so rows with few
                    ' values reach the largest value quickly: any k whose xNummer stays at 0.5 or
                    ' below reports the maximum.
                    xNummer = k * ((100 - PerzentilMax) / 100)
                    n = 0
                    For n = 0 To xNummer
                        Percentil1 = myGwarray(n)
                    Next

                    n = 0
                    Median1 = k \ 2
                    n = 0
                    For n = 0 To Median1
                        Median2 = myGwarray(n)
                    Next

                    j = 0

                    Array.Clear(myGwarray, 0, myGwarray.Length)

                    GridEKVO.Cells(8, 19).Value = Format(Median2, "0.000").ToString
                    GridEKVO.Cells(10, 19).Value = Format(Percentil1, "0.000").ToString

                    GridEKVO.Cells(11, 19).Value = iAnzahl1_2m

                    If iAnzahl1_2m > 0 Then Mittel24h_Abl_NO2 = Summe24h_Abl_NO2 / iAnzahl1_2m
                    If iAnzahl1_2m > 0 Then GridEKVO.Cells(13, 19).Value = Format(Mittel24h_Abl_NO2, "0.000").ToString

                    Array.Sort(myEwarray)
                    Array.Reverse(myEwarray)

                    xNummer = iAnzahl1_2m * ((100 - PerzentilMax) / 100)
                    n = 0
                    For n = 0 To xNummer
                        Percentil1 = myEwarray(n)
                    Next

                    n = 0
                    ' With two 24h values the index is 1, the smaller one.
                    Median1 = iAnzahl1_2m \ 2
                    n = 0
                    For n = 0 To Median1
                        Median2 = myEwarray(n)
                    Next

                    GridEKVO.Cells(15, 19).Value = Format(Median2, "0.000").ToString
                    GridEKVO.Cells(17, 19).Value = Format(Percentil1, "0.000").ToString

                    Array.Clear(myEwarray, 0, myEwarray.Length)

                ElseIf iStripCount = 15 Then

                    ' This is row 20, Ablauf NO3-N.
                    .Cells(4, 20).Value = k - o
                    ' Row 20 is filled by strip 15 even though Abl_NO3 was fetched before Abl_NO2.
                    .Cells(3, 20).Value = o

                    If k > 0 Then Mittel2h_Abl_NO3 = Summe2h_Abl_NO3 / k
                    If k > 0 Then GridEKVO.Cells(6, 20).Value = Format(Mittel2h_Abl_NO3, "0.000").ToString

                    Array.Sort(myGwarray)
                    Array.Reverse(myGwarray)

                    ' Example: k = 10 and PerzentilMax 80 give 2, so the third-largest value is
                    ' reported.
                    xNummer = k * ((100 - PerzentilMax) / 100)
                    n = 0
                    For n = 0 To xNummer
                        Percentil1 = myGwarray(n)
                    Next

                    n = 0
                    Median1 = k \ 2
                    n = 0
                    For n = 0 To Median1
                        Median2 = myGwarray(n)
                    Next

                    j = 0

                    Array.Clear(myGwarray, 0, myGwarray.Length)

                    GridEKVO.Cells(8, 20).Value = Format(Median2, "0.000").ToString
                    GridEKVO.Cells(10, 20).Value = Format(Percentil1, "0.000").ToString

                    GridEKVO.Cells(11, 20).Value = iAnzahl1_2m

                    If iAnzahl1_2m > 0 Then Mittel24h_Abl_NO3 = Summe24h_Abl_NO3 / iAnzahl1_2m
                    If iAnzahl1_2m > 0 Then GridEKVO.Cells(13, 20).Value = Format(Mittel24h_Abl_NO3, "0.000").ToString

                    Array.Sort(myEwarray)
                    Array.Reverse(myEwarray)

                    xNummer = iAnzahl1_2m * ((100 - PerzentilMax) / 100)
                    n = 0
                    For n = 0 To xNummer
                        Percentil1 = myEwarray(n)
                    Next

                    n = 0
                    ' With seven 24h values the index is 3, the middle of seven.
                    Median1 = iAnzahl1_2m \ 2
                    n = 0
                    For n = 0 To Median1
                        Median2 = myEwarray(n)
                    Next

                    GridEKVO.Cells(15, 20).Value = Format(Median2, "0.000").ToString
                    GridEKVO.Cells(17, 20).Value = Format(Percentil1, "0.000").ToString

                    Array.Clear(myEwarray, 0, myEwarray.Length)

                ElseIf iStripCount = 16 Then

                    ' This is row 21, Ablauf TKN.
                    .Cells(4, 21).Value = k - o
                    ' Row 21 shows the Ablauf TKN counts, with o and k - o drawn from the test_Abl
                    ' flags of strip 16.
                    .Cells(3, 21).Value = o

                    If k > 0 Then Mittel2h_Abl_TKN = Summe2h_Abl_TKN / k
                    If k > 0 Then GridEKVO.Cells(6, 21).Value = Format(Mittel2h_Abl_TKN, "0.000").ToString

                    Array.Sort(myGwarray)
                    Array.Reverse(myGwarray)

                    ' Example: k = 25 and PerzentilMax 80 give 5, so the sixth-largest value is
                    ' reported.
                    xNummer = k * ((100 - PerzentilMax) / 100)
                    n = 0
                    For n = 0 To xNummer
                        Percentil1 = myGwarray(n)
                    Next

                    n = 0
                    Median1 = k \ 2
                    n = 0
                    For n = 0 To Median1
                        Median2 = myGwarray(n)
                    Next

                    j = 0

                    Array.Clear(myGwarray, 0, myGwarray.Length)

                    GridEKVO.Cells(8, 21).Value = Format(Median2, "0.000").ToString
                    GridEKVO.Cells(10, 21).Value = Format(Percentil1, "0.000").ToString

                    GridEKVO.Cells(11, 21).Value = iAnzahl1_2m

                    If iAnzahl1_2m > 0 Then Mittel24h_Abl_TKN = Summe24h_Abl_TKN / iAnzahl1_2m
                    If iAnzahl1_2m > 0 Then GridEKVO.Cells(13, 21).Value = Format(Mittel24h_Abl_TKN, "0.000").ToString

                    Array.Sort(myEwarray)
                    Array.Reverse(myEwarray)

                    xNummer = iAnzahl1_2m * ((100 - PerzentilMax) / 100)
                    n = 0
                    For n = 0 To xNummer
                        Percentil1 = myEwarray(n)
                    Next

                    n = 0
                    ' With five 24h values the index is 2, the middle of five.
                    Median1 = iAnzahl1_2m \ 2
                    n = 0
                    For n = 0 To Median1
                        Median2 = myEwarray(n)
                    Next

                    GridEKVO.Cells(15, 21).Value = Format(Median2, "0.000").ToString
                    GridEKVO.Cells(17, 21).Value = Format(Percentil1, "0.000").ToString

                    Array.Clear(myEwarray, 0, myEwarray.Length)

                ElseIf iStripCount = 17 Then

                    ' This is row 22, Ablauf "Ngesan", fed from Abl_Nges.
                    .Cells(4, 22).Value = k - o
                    ' Row 22 mirrors the Zulauf "Ngesan" row 10 on the Ablauf side.
                    .Cells(3, 22).Value = o

                    If k > 0 Then Mittel2h_Abl_Nges = Summe2h_Abl_Nges / k
                    If k > 0 Then GridEKVO.Cells(6, 22).Value = Format(Mittel2h_Abl_Nges, "0.000").ToString

                    Array.Sort(myGwarray)
                    Array.Reverse(myGwarray)

                    ' Example: k = 8 and PerzentilMax 75 give 2, so the third-largest value is
                    ' reported.
                    xNummer = k * ((100 - PerzentilMax) / 100)
                    n = 0
                    For n = 0 To xNummer
                        Percentil1 = myGwarray(n)
                    Next

                    n = 0
                    Median1 = k \ 2
                    n = 0
                    For n = 0 To Median1
                        Median2 = myGwarray(n)
                    Next

                    j = 0

                    Array.Clear(myGwarray, 0, myGwarray.Length)

                    GridEKVO.Cells(8, 22).Value = Format(Median2, "0.000").ToString
                    GridEKVO.Cells(10, 22).Value = Format(Percentil1, "0.000").ToString

                    GridEKVO.Cells(11, 22).Value = iAnzahl1_2m

                    If iAnzahl1_2m > 0 Then Mittel24h_Abl_Nges = Summe24h_Abl_Nges / iAnzahl1_2m
                    If iAnzahl1_2m > 0 Then GridEKVO.Cells(13, 22).Value = Format(Mittel24h_Abl_Nges, "0.000").ToString

                    Array.Sort(myEwarray)
                    Array.Reverse(myEwarray)

                    xNummer = iAnzahl1_2m * ((100 - PerzentilMax) / 100)
                    n = 0
                    For n = 0 To xNummer
                        Percentil1 = myEwarray(n)
                    Next

                    n = 0
                    ' With four 24h values the index is 2, the lower of the two middle values.
                    Median1 = iAnzahl1_2m \ 2
                    n = 0
                    For n = 0 To Median1
                        Median2 = myEwarray(n)
                    Next

                    GridEKVO.Cells(15, 22).Value = Format(Median2, "0.000").ToString
                    GridEKVO.Cells(17, 22).Value = Format(Percentil1, "0.000").ToString

                    Array.Clear(myEwarray, 0, myEwarray.Length)

                ElseIf iStripCount = 18 Then

                    ' This is row 23, Ablauf TNb.
                    .Cells(4, 23).Value = k - o
                    ' Row 23 shows the Ablauf TNb counts, fed from the 'Ablauf_GesN_(TN)'
                    ' assignment.
                    .Cells(3, 23).Value = o

                    If k > 0 Then Mittel2h_Abl_TNb = Summe2h_Abl_TNb / k
                    If k > 0 Then GridEKVO.Cells(6, 23).Value = Format(Mittel2h_Abl_TNb, "0.000").ToString

                    Array.Sort(myGwarray)
                    Array.Reverse(myGwarray)

                    ' Example: k = 50 and PerzentilMax 90 give 5, so the sixth-largest value is
                    ' reported.
                    xNummer = k * ((100 - PerzentilMax) / 100)
                    n = 0
                    For n = 0 To xNummer
                        Percentil1 = myGwarray(n)
                    Next

                    n = 0
                    Median1 = k \ 2
                    n = 0
                    For n = 0 To Median1
                        Median2 = myGwarray(n)
                    Next

                    j = 0

                    Array.Clear(myGwarray, 0, myGwarray.Length)

                    GridEKVO.Cells(8, 23).Value = Format(Median2, "0.000").ToString
                    GridEKVO.Cells(10, 23).Value = Format(Percentil1, "0.000").ToString

                    GridEKVO.Cells(11, 23).Value = iAnzahl1_2m

                    If iAnzahl1_2m > 0 Then Mittel24h_Abl_TNb = Summe24h_Abl_TNb / iAnzahl1_2m
                    If iAnzahl1_2m > 0 Then GridEKVO.Cells(13, 23).Value = Format(Mittel24h_Abl_TNb, "0.000").ToString

                    Array.Sort(myEwarray)
                    Array.Reverse(myEwarray)

                    xNummer = iAnzahl1_2m * ((100 - PerzentilMax) / 100)
                    n = 0
                    For n = 0 To xNummer
                        Percentil1 = myEwarray(n)
                    Next

                    n = 0
                    ' With eight 24h values the index is 4, the lower of the two middle values.
                    Median1 = iAnzahl1_2m \ 2
                    n = 0
                    For n = 0 To Median1
                        Median2 = myEwarray(n)
                    Next

                    GridEKVO.Cells(15, 23).Value = Format(Median2, "0.000").ToString
                    GridEKVO.Cells(17, 23).Value = Format(Percentil1, "0.000").ToString

                    Array.Clear(myEwarray, 0, myEwarray.Length)

                ElseIf iStripCount = 19 Then

                    ' This is row 24, Ablauf Pges.
                    .Cells(4, 24).Value = k - o
                    ' Row 24 shows the Ablauf Pges counts from strip 19.
                    .Cells(3, 24).Value = o

                    If k > 0 Then Mittel2h_Abl_Pges = Summe2h_Abl_Pges / k
                    If k > 0 Then GridEKVO.Cells(6, 24).Value = Format(Mittel2h_Abl_Pges, "0.000").ToString

                    Array.Sort(myGwarray)
                    Array.Reverse(myGwarray)

                    ' Example: k = 15 and PerzentilMax 80 give 3, so the fourth-largest value is
                    ' reported.
                    xNummer = k * ((100 - PerzentilMax) / 100)
                    n = 0
                    For n = 0 To xNummer
                        Percentil1 = myGwarray(n)
                    Next

                    n = 0
                    Median1 = k \ 2
                    n = 0
                    For n = 0 To Median1
                        Median2 = myGwarray(n)
                    Next

                    j = 0

                    Array.Clear(myGwarray, 0, myGwarray.Length)

                    GridEKVO.Cells(8, 24).Value = Format(Median2, "0.000").ToString
                    GridEKVO.Cells(10, 24).Value = Format(Percentil1, "0.000").ToString

                    GridEKVO.Cells(11, 24).Value = iAnzahl1_2m

                    If iAnzahl1_2m > 0 Then Mittel24h_Abl_Pges = Summe24h_Abl_Pges / iAnzahl1_2m
                    If iAnzahl1_2m > 0 Then GridEKVO.Cells(13, 24).Value = Format(Mittel24h_Abl_Pges, "0.000").ToString

                    Array.Sort(myEwarray)
                    Array.Reverse(myEwarray)

                    xNummer = iAnzahl1_2m * ((100 - PerzentilMax) / 100)
                    n = 0
                    For n = 0 To xNummer
                        Percentil1 = myEwarray(n)
                    Next

                    n = 0
                    ' With three 24h values the index is 1, the middle one.
                    Median1 = iAnzahl1_2m \ 2
                    n = 0
                    For n = 0 To Median1
                        Median2 = myEwarray(n)
                    Next

                    GridEKVO.Cells(15, 24).Value = Format(Median2, "0.000").ToString
                    GridEKVO.Cells(17, 24).Value = Format(Percentil1, "0.000").ToString

                    Array.Clear(myEwarray, 0, myEwarray.Length)

                ElseIf iStripCount = 20 Then

                    ' This is row 25, the last grid row, Ablauf oPO4-P.
                    .Cells(4, 25).Value = k - o
                    ' The last strip writes row 25, the final row added by AddRows(26).
                    .Cells(3, 25).Value = o

                    If k > 0 Then Mittel2h_Abl_oPO4 = Summe2h_Abl_oPO4 / k
                    If k > 0 Then GridEKVO.Cells(6, 25).Value = Format(Mittel2h_Abl_oPO4, "0.000").ToString

                    Array.Sort(myGwarray)
                    Array.Reverse(myGwarray)

                    ' Example: k = 60 and PerzentilMax 95 give 3, so the fourth-largest value is
                    ' reported.
                    xNummer = k * ((100 - PerzentilMax) / 100)
                    n = 0
                    For n = 0 To xNummer
                        Percentil1 = myGwarray(n)
                    Next

                    n = 0
                    ' With k = 60 the index is 30, the thirty-first largest, the lower of the two
                    ' middle values.
                    Median1 = k \ 2
                    n = 0
                    For n = 0 To Median1
                        Median2 = myGwarray(n)
                    Next

                    j = 0

                    Array.Clear(myGwarray, 0, myGwarray.Length)

                    GridEKVO.Cells(8, 25).Value = Format(Median2, "0.000").ToString
                    GridEKVO.Cells(10, 25).Value = Format(Percentil1, "0.000").ToString

                    ' The 24h count for oPO4-P is written before its statistics, as in every other
                    ' strip.
                    GridEKVO.Cells(11, 25).Value = iAnzahl1_2m

                    If iAnzahl1_2m > 0 Then Mittel24h_Abl_oPO4 = Summe24h_Abl_oPO4 / iAnzahl1_2m
                    If iAnzahl1_2m > 0 Then GridEKVO.Cells(13, 25).Value = Format(Mittel24h_Abl_oPO4, "0.000").ToString

                    Array.Sort(myEwarray)
                    Array.Reverse(myEwarray)

                    xNummer = iAnzahl1_2m * ((100 - PerzentilMax) / 100)
                    n = 0
                    For n = 0 To xNummer
                        Percentil1 = myEwarray(n)
                    Next

                    n = 0
                    ' With ten 24h values the index is 5, the sixth-largest.
                    Median1 = iAnzahl1_2m \ 2
                    n = 0
                    For n = 0 To Median1
                        Median2 = myEwarray(n)
                    Next

                    GridEKVO.Cells(15, 25).Value = Format(Median2, "0.000").ToString
                    GridEKVO.Cells(17, 25).Value = Format(Percentil1, "0.000").ToString

                    ' Clearing here leaves myEwarray all zeros once the last strip is done.
                    Array.Clear(myEwarray, 0, myEwarray.Length)

                End If

            Next iStripCount


        End With

    End Sub

#End Region

End Class
