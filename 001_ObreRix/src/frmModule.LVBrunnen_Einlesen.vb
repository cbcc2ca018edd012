' Fills the lvBrunnen list view with a well's readings for a chosen month or date range, as one
' row per day or one row per calendar month. The selection is first turned into a range of whole
' OLE Automation day numbers. Each of up to five chosen parameters is then looked up in tblBt to
' get a table (KatID) and a column (DBNr). Each series is read into its own string array in
' ascending date order, with dates kept only in Tag, so the arrays are matched by row position.
' The arrays are either written out row by row or gathered into monthly means or sums, which go to
' lvwAddItem.
Option Explicit On
Imports ADODB
Imports ADODB.CursorTypeEnum
Imports ADODB.LockTypeEnum
Imports ADODB.CursorLocationEnum
Partial Public Class frmModule
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Reads through dbOpenRs on the connection Cn and uses the form's rsBrunnen field as a scratch
    ''' recordset, closed and cleared after each series. Returns with an empty list when no well
    ''' designation is chosen.
    ''' </summary>
    Public Sub LVBrunnen_Einlesen()
        Dim i As Integer, StartDat As Integer, EndDat As Integer, rsDatum As String, tmpDatum As Date, SW As Integer, SY As Integer, tmpMittel As String, NummerodWert As String
        Dim tmpE As String, tmpAnz As String, tmpWert As String, PegelWert As String, tmpID As String, tmpSch As String, tmpTemp As String, tmpWh As String, tmpls As String
        Dim Entn() As String, Tag() As String, Pegel() As String, wh() As String, Temp() As String, Schüt() As String
        Dim Wert_Entn As String, Wert_Schüt As String, Wert_Temp As String, Wert_Wh As String, Wert_Ls As String
        Dim Sum_Entn_je_Monat As String, Sum_Schüt_je_Monat As String, Sum_Temp_je_Monat As String, Sum_Wh_je_Monat As String, SUM_Ls_je_Monat As String
        Dim Anz_Entn As Integer, Anz_Schüt As Integer, Anz_Temp As Integer, Anz_Wh As Integer, Anz_Ls As Integer
        Dim Entn_Monat As String, Schüt_Monat As String, Temp_Monat As String, Wh_Monat As String, Ls_Monat As String
        Dim aktM As Integer, alt_M As Integer, MonatNr As Integer, DVS_Länge As Integer
        Dim MT() As String, Datumswert As String
        ' Each array has indices 0 to 2000; the read loops stop after index 1998, so each series
        ' keeps at most 1999 rows, and the display loops scan exactly that range.
        ReDim Tag(2000)
        ReDim Entn(2000)
        ReDim Schüt(2000)
        ReDim Temp(2000)
        ReDim wh(2000)
        ReDim Pegel(2000)
        lvBrunnen.Items.Clear()
        If cbBQ_Bez.Text = "" Then Exit Sub
        If rbBQ_Monat.Checked = True Then
            SW = Month(DTPBQmonat.Value)
            SY = Year(DTPBQmonat.Value)
            tmpDatum = DateSerial(SY, SW, 1)
            ' ToOADate of a midnight date is a whole day number, so the Integer holds it exactly:
            ' 1 March 2024 gives 45352, and if DaysInMonth returns 31, EndDat is 45382, the last
            ' day of March.
            StartDat = tmpDatum.ToOADate
            EndDat = StartDat + DaysInMonth(tmpDatum) - 1
            DVS_Länge = DaysInMonth(tmpDatum)
        ElseIf rbBQ_Zeitraum.Checked = True Then
            ' The Date property drops the time of day, so both ends are whole day numbers and both
            ' picker days fall inside the range. If neither radio button is checked, both ends
            ' stay 0.
            StartDat = DTPBQvon.Value.Date.ToOADate
            EndDat = DTPBQbis.Value.Date.ToOADate
        End If
        ' These combo texts are parameter names; the lookups below replace each one with its
        ' column name from DBNr.
        tmpE = cbBQE_Entnahme.Text
        tmpSch = cbBQE_Schüttung.Text
        tmpTemp = cbBQE_Temp.Text
        If Not cbBQE_Wasserstand.Text = "" Then
            tmpWh = cbBQE_Wasserstand.Text
        Else
            tmpWh = ""
        End If
        If Not cbBQE_ls.Text = "" Then
            tmpls = cbBQE_ls.Text
        Else
            tmpls = ""
        End If
        tmpID = ""
        tmpAnz = ""
        tmpWert = ""
        NummerodWert = ""
        PegelWert = ""
        ''Suche nach tblBrunnenSpalte"KatID"
        rsBtAdo = dbOpenRs(Cn, "SELECT * FROM tblBt", adOpenDynamic, adLockOptimistic, adUseClient)
        ' Find searches forward from the current record, so each lookup restarts at the first row.
        ' Without this, a parameter stored before an earlier match, or after a failed search that
        ' left the cursor at EOF, would not be found.
        rsBtAdo.MoveFirst()
        If tmpE <> "" Then
            rsBtAdo.Find("Parameter = '" & tmpE & "' ")
            ' Appending "" turns a DBNull field into an empty string. Only this lookup sets tmpID,
            ' the table that every query below reads; the KatID values from the other four lookups
            ' are stored but never used in a query.
            If Not rsBtAdo.EOF Then tmpID = rsBtAdo.Fields("KatID").Value & "" : tmpE = rsBtAdo.Fields("DBNr").Value & ""
        End If
        rsBtAdo.MoveFirst()
        If tmpSch <> "" Then
            rsBtAdo.Find("Parameter = '" & tmpSch & "' ")
            ' If the parameter is not found, tmpSch keeps the combo text and is used as the column
            ' name; the Try around its query catches any resulting failure, and Schüt stays empty.
            If Not rsBtAdo.EOF Then tmpAnz = rsBtAdo.Fields("KatID").Value & "" : tmpSch = rsBtAdo.Fields("DBNr").Value & ""
        End If
        rsBtAdo.MoveFirst()
        If tmpTemp <> "" Then
            rsBtAdo.Find("Parameter = '" & tmpTemp & "' ")
            If Not rsBtAdo.EOF Then tmpWert = rsBtAdo.Fields("KatID").Value & "" : tmpTemp = rsBtAdo.Fields("DBNr").Value & ""
        End If
        rsBtAdo.MoveFirst()
        If tmpWh <> "" Then
            rsBtAdo.Find("Parameter = '" & tmpWh & "' ")
            If Not rsBtAdo.EOF Then NummerodWert = rsBtAdo.Fields("KatID").Value & "" : tmpWh = rsBtAdo.Fields("DBNr").Value & ""
        End If
        rsBtAdo.MoveFirst()
        If tmpls <> "" Then
            rsBtAdo.Find("Parameter = '" & tmpls & "' ")
            If Not rsBtAdo.EOF Then PegelWert = rsBtAdo.Fields("KatID").Value & "" : tmpls = rsBtAdo.Fields("DBNr").Value & ""
        End If
        rsBtAdo.Close() : rsBtAdo = Nothing
        i = 0

        ' Every series needs tmpID, so when the withdrawal parameter is empty or not found, no
        ' series is read at all.
        If Not tmpE = "" And Not tmpID = "" Then
            ' Datumwert is compared with the day numbers as quoted text. Rows come back in
            ' ascending date order, which the monthly grouping relies on, because each change of
            ' month writes a row.
            Me.rsBrunnen = dbOpenRs(Cn, "SELECT DatumWert, [" & tmpE & "] FROM " & tmpID & "  WHERE Datumwert >= '" & StartDat & "' and Datumwert <= '" & EndDat & "' ORDER BY Datumwert asc", adOpenDynamic, adLockOptimistic, adUseClient)
            If Not rsBrunnen.EOF Then rsBrunnen.MoveFirst()
            While Not rsBrunnen.EOF
                ' A row with an empty date ends the read, and the later rows of this series are
                ' dropped.
                If rsBrunnen.Fields("Datumwert").Value & "" = "" Then Exit While
                ' Only this first series fills Tag. The other series are stored by row position,
                ' so a value lines up with its date only when each query returns the same rows in
                ' the same order.
                Tag(i) = rsBrunnen.Fields("Datumwert").Value & ""
                If Sprache = "e" Then
                    ' When Sprache is "e", decimal commas are turned into points before the later
                    ' IsNumeric and CDbl parsing.
                    Entn(i) = Replace(rsBrunnen.Fields(tmpE).Value & "", ",", ".")
                Else
                    Entn(i) = rsBrunnen.Fields(tmpE).Value & ""
                End If
                i = i + 1
                ' Stops once index 1998 is filled, matching the 0 to 1998 scans below.
                If i > 1998 Then Exit While
                rsBrunnen.MoveNext()
            End While
            rsBrunnen.Close() : rsBrunnen = Nothing
        End If
        i = 0
        If Not tmpSch = "" And Not tmpID = "" Then
            ' Unlike the withdrawal query, a failure here is caught and leaves this series partly
            ' or wholly empty.
            Try
                Me.rsBrunnen = dbOpenRs(Cn, "SELECT DatumWert, [" & tmpSch & "] FROM " & tmpID & "  WHERE Datumwert >= '" & StartDat & "' and Datumwert <= '" & EndDat & "' ORDER BY Datumwert asc", adOpenDynamic, adLockOptimistic, adUseClient)
                If Not rsBrunnen.EOF Then rsBrunnen.MoveFirst()
                While Not rsBrunnen.EOF
                    If rsBrunnen.Fields("Datumwert").Value & "" = "" Then Exit While
                    If Sprache = "e" Then
                        Schüt(i) = Replace(rsBrunnen.Fields(tmpSch).Value & "", ",", ".")
                    Else
                        Schüt(i) = rsBrunnen.Fields(tmpSch).Value & ""
                    End If
                    i = i + 1
                    If i > 1998 Then Exit While
                    rsBrunnen.MoveNext()
                End While
                rsBrunnen.Close() : rsBrunnen = Nothing
            Catch ex As Exception
            End Try
        End If
        i = 0
        If Not tmpTemp = "" And Not tmpID = "" Then
            Try
                Me.rsBrunnen = dbOpenRs(Cn, "SELECT DatumWert, [" & tmpTemp & "] FROM " & tmpID & "  WHERE Datumwert >= '" & StartDat & "' and Datumwert <= '" & EndDat & "' ORDER BY Datumwert asc", adOpenDynamic, adLockOptimistic, adUseClient)
                If Not rsBrunnen.EOF Then rsBrunnen.MoveFirst()
                While Not rsBrunnen.EOF
                    If rsBrunnen.Fields("Datumwert").Value & "" = "" Then Exit While
                    If Sprache = "e" Then
                        Temp(i) = Replace(rsBrunnen.Fields(tmpTemp).Value & "", ",", ".")
                    Else
                        Temp(i) = rsBrunnen.Fields(tmpTemp).Value & ""
                    End If
                    i = i + 1
                    If i > 1998 Then Exit While
                    rsBrunnen.MoveNext()
                End While
                rsBrunnen.Close() : rsBrunnen = Nothing
            Catch ex As Exception
            End Try
        End If
        i = 0
        If Not tmpWh = "" And Not tmpID = "" Then
            Try
                Me.rsBrunnen = dbOpenRs(Cn, "SELECT DatumWert, [" & tmpWh & "] FROM " & tmpID & "  WHERE Datumwert >= '" & StartDat & "' and Datumwert <= '" & EndDat & "' ORDER BY Datumwert asc", adOpenDynamic, adLockOptimistic, adUseClient)
                If Not rsBrunnen.EOF Then rsBrunnen.MoveFirst()
                While Not rsBrunnen.EOF
                    If rsBrunnen.Fields("Datumwert").Value & "" = "" Then Exit While
                    If Sprache = "e" Then
                        wh(i) = Replace(rsBrunnen.Fields(tmpWh).Value & "", ",", ".")
                    Else
                        wh(i) = rsBrunnen.Fields(tmpWh).Value & ""
                    End If
                    i = i + 1
                    If i > 1998 Then Exit While
                    rsBrunnen.MoveNext()
                End While
                rsBrunnen.Close() : rsBrunnen = Nothing
            Catch ex As Exception
            End Try
        End If

        i = 0
        If Not tmpls = "" And Not tmpID = "" Then
            Try
                Me.rsBrunnen = dbOpenRs(Cn, "SELECT DatumWert, [" & tmpls & "] FROM " & tmpID & "  WHERE Datumwert >= '" & StartDat & "' and Datumwert <= '" & EndDat & "' ORDER BY Datumwert asc", adOpenDynamic, adLockOptimistic, adUseClient)
                If Not rsBrunnen.EOF Then rsBrunnen.MoveFirst()
                While Not rsBrunnen.EOF
                    If rsBrunnen.Fields("Datumwert").Value & "" = "" Then Exit While
                    If Sprache = "e" Then
                        Pegel(i) = Replace(rsBrunnen.Fields(tmpls).Value & "", ",", ".")
                    Else
                        Pegel(i) = rsBrunnen.Fields(tmpls).Value & ""
                    End If
                    i = i + 1
                    If i > 1998 Then Exit While
                    rsBrunnen.MoveNext()
                End While
                rsBrunnen.Close() : rsBrunnen = Nothing
            Catch ex As Exception
            End Try
        End If
        If Sprache = "e" Then
            tmpMittel = "av."
        Else
            tmpMittel = "iM."
        End If
        ' Day mode writes one row per stored index. Values that parse as numbers are shown with
        ' two decimals; others are shown as stored.
        If rbBQ_TagWerte.Checked = True Then
            Wert_Entn = ""
            Wert_Schüt = ""
            Wert_Temp = ""
            Wert_Wh = ""
            Wert_Ls = ""
            For i = 0 To 1998
                Datumswert = Tag(i)
                rsDatum = Strings.Format(Date.FromOADate(Datumswert), "dd.MM.yyy")

                Wert_Entn = Entn(i)
                If IsNumeric(Wert_Entn) Then Wert_Entn = Strings.Format(CDbl(Wert_Entn), "0.00")
                Wert_Schüt = Schüt(i)
                If IsNumeric(Wert_Schüt) Then Wert_Schüt = Strings.Format(CDbl(Wert_Schüt), "0.00")
                Wert_Temp = Temp(i)
                If IsNumeric(Wert_Temp) Then Wert_Temp = Strings.Format(CDbl(Wert_Temp), "0.00")

                ' Without a water-level or flow parameter, these values stay empty from the
                ' initialisation above.
                If Not tmpWh = "" Then Wert_Wh = wh(i)
                If Not tmpls = "" Then Wert_Ls = Pegel(i)
                ' A row is added only if at least one of the five values is non-empty. An unset
                ' array entry is Nothing, which VB treats as equal to "", so unfilled indices are
                ' skipped.
                If Not Wert_Entn = "" Or Not Wert_Schüt = "" Or Not Wert_Temp = "" Or Not Wert_Wh = "" Or Not Wert_Ls = "" Then
                    lvwAddItem(lvBrunnen, rsDatum, Wert_Entn, Wert_Schüt, Wert_Temp, Wert_Wh, Wert_Ls, "", Datumswert)
                End If
            Next
        ElseIf rbBQ_MonatsWerte.Checked = True Then
            ' MT has 13 slots (0 to 12); only 0 to 11 are filled, and a month is read back at its
            ' number minus 1.
            ReDim MT(12)
            For MonatNr = 0 To 11
                ' The date is built from numbers, independent of the current culture; the names
                ' come out in that culture's language.
                MT(MonatNr) = Strings.Format(DateSerial(Now.Year, MonatNr + 1, 1), "MMMM")
            Next
            lvBrunnen.Items.Clear()
            ' The first date sets both aktM and alt_M, so the first row does not count as a month
            ' change. With no dates, aktM stays 0, and the loop below exits at its first step
            ' without writing a row.
            Datumswert = Tag(0) & ""
            If Datumswert <> "" Then
                rsDatum = Strings.Format(Date.FromOADate(Datumswert), "dd.MM.yyy")
                aktM = CDate(rsDatum).Month
                alt_M = aktM
            End If
            Wert_Entn = ""
            Wert_Schüt = ""
            Wert_Temp = ""
            Wert_Wh = "0"
            Wert_Ls = ""
            Sum_Entn_je_Monat = "0"
            Sum_Schüt_je_Monat = "0"
            Sum_Temp_je_Monat = "0"
            Sum_Wh_je_Monat = "0"
            SUM_Ls_je_Monat = "0"
            Entn_Monat = "0"
            Schüt_Monat = "0"
            Temp_Monat = "0"
            Wh_Monat = "0"
            Ls_Monat = "0"
            ' Keeps running totals for the open month. Each mean or sum is reformatted after every
            ' row, so the *_Monat strings always hold the result for the rows seen so far.
            For i = 0 To 1998
                Datumswert = Tag(i) & ""
                ' The first empty date marks the end of the data. The month still open is written
                ' here, because no later month change will write it.
                If Datumswert = "" Then
                    If Not aktM = 0 Then
                        lvwAddItem(lvBrunnen, MT(aktM - 1), Entn_Monat, Schüt_Monat, Temp_Monat, Wh_Monat, Ls_Monat, "", Strings.Format(aktM - 1, "000"))
                    End If
                    Exit For
                End If
                rsDatum = Strings.Format(Date.FromOADate(Datumswert), "dd.MM.yyy")
                aktM = CDate(rsDatum).Month
                ' The finished month is written with its own name, alt_M, before the totals are
                ' reset. For example, the first row of March after January's rows (alt_M = 1) writes
                ' the row named MT(0), January; December's is written at January's first row.
                If Not aktM = alt_M Then
                    lvwAddItem(lvBrunnen, MT(alt_M - 1), Entn_Monat, Schüt_Monat, Temp_Monat, Wh_Monat, Ls_Monat, "", Strings.Format(alt_M, "000"))
                    Wert_Entn = ""
                    Wert_Schüt = ""
                    Wert_Temp = ""
                    Wert_Wh = ""
                    Wert_Ls = ""
                    Sum_Entn_je_Monat = "0"
                    Sum_Schüt_je_Monat = "0"
                    Sum_Temp_je_Monat = "0"
                    Sum_Wh_je_Monat = "0"
                    SUM_Ls_je_Monat = "0"
                    Entn_Monat = "0"
                    Schüt_Monat = "0"
                    Temp_Monat = "0"
                    Wh_Monat = "0"
                    Ls_Monat = "0"
                    Anz_Schüt = 0
                    Anz_Temp = 0
                    Anz_Wh = 0
                    Anz_Ls = 0
                    Anz_Entn = 0
                    alt_M = aktM
                End If
                ' Missing or non-numeric entries fail the IsNumeric checks below, so they change
                ' neither sums nor counts.
                Wert_Entn = Entn(i) & ""
                Wert_Schüt = Schüt(i)
                Wert_Temp = Temp(i)
                If Not tmpWh = "" Then Wert_Wh = wh(i)
                If Not tmpls = "" Then Wert_Ls = Pegel(i)
                If IsNumeric(Wert_Entn) Then
                    ' For a BQ code starting with "1131", withdrawal is averaged like the other
                    ' series; otherwise it is summed over the month and shown without decimals.
                    ' For 10, 20 and 31 that is 20.33 as a mean, against 61 as a sum.
                    If Strings.Left(cbBQE_BQKennzahl.Text, 4) = "1131" Then
                        Sum_Entn_je_Monat = CDbl(Sum_Entn_je_Monat) + CDbl(Wert_Entn)
                        Anz_Entn = Anz_Entn + 1
                        Entn_Monat = Strings.Format(CDbl(Sum_Entn_je_Monat) / Anz_Entn, "0.00")
                    Else
                        Sum_Entn_je_Monat = CDbl(Sum_Entn_je_Monat) + CDbl(Wert_Entn)
                        Entn_Monat = Strings.Format(CDbl(Sum_Entn_je_Monat), "0")
                    End If
                End If
                If IsNumeric(Wert_Schüt) Then
                    ' Sums are kept as strings and converted with CDbl at each step. For 2.5 and
                    ' 3.5 the sum becomes 6 and the count 2, so Schüt_Monat becomes 3.00, written
                    ' with the current culture's decimal sign.
                    Sum_Schüt_je_Monat = CDbl(Sum_Schüt_je_Monat) + CDbl(Wert_Schüt)
                    Anz_Schüt = Anz_Schüt + 1
                    Schüt_Monat = Strings.Format(CDbl(Sum_Schüt_je_Monat) / Anz_Schüt, "0.00")
                End If
                If IsNumeric(Wert_Temp) Then
                    Sum_Temp_je_Monat = CDbl(Sum_Temp_je_Monat) + CDbl(Wert_Temp)
                    Anz_Temp = Anz_Temp + 1
                    Temp_Monat = Strings.Format(CDbl(Sum_Temp_je_Monat) / Anz_Temp, "0.00")
                End If
                ' Unlike the other series, the running sum is also checked with IsNumeric before a
                ' value is added to it.
                If IsNumeric(Wert_Wh) And IsNumeric(Sum_Wh_je_Monat) Then
                    Sum_Wh_je_Monat = CDbl(Sum_Wh_je_Monat) + CDbl(Wert_Wh)
                    Anz_Wh = Anz_Wh + 1
                    Wh_Monat = Strings.Format(CDbl(Sum_Wh_je_Monat) / Anz_Wh, "0.00")
                End If
                ' The flow series uses the same running mean: each numeric value raises the sum
                ' and the count, and the mean is reformatted with two decimals.
                If IsNumeric(Wert_Ls) Then
                    SUM_Ls_je_Monat = CDbl(SUM_Ls_je_Monat) + CDbl(Wert_Ls)
                    Anz_Ls = Anz_Ls + 1
                    Ls_Monat = Strings.Format(CDbl(SUM_Ls_je_Monat) / Anz_Ls, "0.00")
                End If
            Next
        End If

    End Sub

End Class
