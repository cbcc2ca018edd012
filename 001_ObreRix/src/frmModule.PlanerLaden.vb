' Loads planner entries from the tblArbeit table into the ten-column GridPlaner grid and keeps the
' planner's filter checkboxes in step with the INI file. PlanerLaden rebuilds the grid from
' scratch. It sets header texts by language, reads column widths from the INI file, and runs one
' query chosen by the done and year filters. It then adds one row per record with colour-coded
' remaining days, and finally refills the creator and done-by combo boxes. Each checkbox MouseUp
' handler writes checkbox states to the INI file before calling PlanerLaden, and the grid, the
' recordsets rsPlaner and rsTBAdo and the buffer sb are shared members of the form.
Imports System.Text

Partial Public Class frmModule
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Can be called again at any time because it clears all columns and rows first. Cells takes
    ''' the column index first and the row index second, so Cells(2, 0) is the header of column 2
    ''' and Cells(0, ZeilenNR) is the first cell of a data row.
    ''' </summary>
    Sub PlanerLaden()

        Dim TagDivTagHeuteAlsDouble, TagHeuteAlsDouble, ABWert As Double
        Dim Weisung As String
        Dim KWert As String
        Dim ZeitgeberTage As Integer
        Dim WeisungPerson, ID, FeldA, SchichtID, PlanerBemerkungen As String
        Dim DatumID, DatumWert, Zeitraum As String
        Dim TerminDatum, TerminIst As Date
        Dim ZeilenNR As Integer
        Dim TagesAbstand As Double
        Dim DatumString1, DatumString2 As String
        Dim TempDate As Date
        Dim MyTime As DateTime
        Dim BackColor As System.Drawing.Color

        frmMain.DSF = "Planer"

        GridPlaner.Cols.Clear()
        GridPlaner.Rows.Clear()

        GridPlaner.SelectionType = dalneVia.eSelectionType.Row
        GridPlaner.SelectionMode = dalneVia.eSelectionMode.Single

        ' Columns are fixed by index: 0 done flag, 1 remaining days or completion time, 2 due
        ' time, 3 recurrence code, 4 text, 5 creator, 6 done by, 7 raw due value, 8 record ID, 9
        ' notes. Row 0 is the frozen header.
        GridPlaner.AddCols(10)

        GridPlaner.AddRows(1)
        GridPlaner.Rows(0).Fixed = True

        If Sprache = "e" Then
            GridPlaner.Cells(0, 0).Value = "Done"
            GridPlaner.Cells(1, 0).Value = "Rest days"
            GridPlaner.Cells(2, 0).Value = "Appointment"
            GridPlaner.Cells(3, 0).Value = "Recurr."
            GridPlaner.Cells(4, 0).Value = "Job / Text"
            GridPlaner.Cells(5, 0).Value = "Creater"
            GridPlaner.Cells(6, 0).Value = "Done by"
            GridPlaner.Cells(7, 0).Value = "DatumZeit"
            GridPlaner.Cells(8, 0).Value = "ID"
            GridPlaner.Cells(9, 0).Value = "Notes"

        Else
            GridPlaner.Cells(0, 0).Value = "Erledigt"
            GridPlaner.Cells(1, 0).Value = "Resttage"
            GridPlaner.Cells(2, 0).Value = "Termin am"
            GridPlaner.Cells(3, 0).Value = "Wdh."
            GridPlaner.Cells(4, 0).Value = "Aufgabe / Text"
            GridPlaner.Cells(5, 0).Value = "Ersteller"
            GridPlaner.Cells(6, 0).Value = "Erledigt von"
            GridPlaner.Cells(7, 0).Value = "DatumZeit"
            GridPlaner.Cells(8, 0).Value = "ID"
            GridPlaner.Cells(9, 0).Value = "Bemerkungen"
        End If

        GridPlaner.Rows(0).StringAlignHorz = dalneVia.eContentAlign.Center
        GridPlaner.Rows(0).Font = New Font("Microsoft Sans Serif", 9, FontStyle.Bold)
        GridPlaner.Rows(0).BackColorFixed = Color.Gray
        GridPlaner.Rows(0).ForeColorFixed = Color.White
        GridPlaner.Rows(0).Height = 25

        GridPlaner.Cols(0).StringAlignHorz = dalneVia.eContentAlign.Center

        ' Each width is read by iniR into the shared sb buffer with 90 as default, and a stored
        ' value that is not numeric also falls back to 90 instead of failing in CInt.
        iniR("My.Settings", "PlanerSpaltenBreite0", "90", sb, sb.Capacity, INIDatei)
        MyString = sb.ToString
        If Not IsNumeric(MyString) Then MyString = "90"
        GridPlaner.Cols(0).Width = CInt(MyString)

        iniR("My.Settings", "PlanerSpaltenBreite1", "90", sb, sb.Capacity, INIDatei)
        MyString = sb.ToString
        If Not IsNumeric(MyString) Then MyString = "90"
        GridPlaner.Cols(1).Width = CInt(MyString)

        iniR("My.Settings", "PlanerSpaltenBreite2", "90", sb, sb.Capacity, INIDatei)
        MyString = sb.ToString
        If Not IsNumeric(MyString) Then MyString = "90"
        GridPlaner.Cols(2).Width = CInt(MyString)

        iniR("My.Settings", "PlanerSpaltenBreite3", "90", sb, sb.Capacity, INIDatei)
        MyString = sb.ToString
        If Not IsNumeric(MyString) Then MyString = "90"
        GridPlaner.Cols(3).Width = CInt(MyString)

        iniR("My.Settings", "PlanerSpaltenBreite4", "90", sb, sb.Capacity, INIDatei)
        MyString = sb.ToString
        If Not IsNumeric(MyString) Then MyString = "90"
        GridPlaner.Cols(4).Width = CInt(MyString)

        iniR("My.Settings", "PlanerSpaltenBreite5", "90", sb, sb.Capacity, INIDatei)
        MyString = sb.ToString
        If Not IsNumeric(MyString) Then MyString = "90"
        GridPlaner.Cols(5).Width = CInt(MyString)

        ' Columns 6 and 9 are only sized in the done view; otherwise width 0 hides them while rows
        ' still write values into them.
        If cbPlanerErlTermAnz.Checked Then
            iniR("My.Settings", "PlanerSpaltenBreite6", "90", sb, sb.Capacity, INIDatei)
            MyString = sb.ToString
            If Not IsNumeric(MyString) Then MyString = "90"
            GridPlaner.Cols(6).Width = CInt(MyString)

            iniR("My.Settings", "PlanerSpaltenBreite9", "90", sb, sb.Capacity, INIDatei)
            MyString = sb.ToString
            If Not IsNumeric(MyString) Then MyString = "90"
            GridPlaner.Cols(9).Width = CInt(MyString)

        Else

            GridPlaner.Cols(6).Width = 0
            GridPlaner.Cols(9).Width = 0

        End If

        ' Columns 7 and 8 are always hidden, but each row stores its raw due value and record ID
        ' there.
        GridPlaner.Cols(7).Width = 0

        GridPlaner.Cols(8).Width = 0

        ' ZeilenNR is the next grid row to fill; row 0 is the header, so after the loop ZeilenNR -
        ' 1 is the number of rows added.
        ZeilenNR = 1

        ' Doubling single quotes keeps a quote typed in the search box from ending the SQL string
        ' literal; the same text is matched with LIKE against the person, text, creator and notes
        ' fields.
        WeisungPerson = Replace(txtPlanerSuchen.Text, "'", "''")

        ' The year filter takes the year of dtpPlanerTermin and builds 1 January of that year and
        ' of the next year, then turns both into OLE Automation day numbers held as strings. For
        ' year Y the query keeps values from the start of Y up to and including the first day of
        ' Y+1.
        If cbPlanerJahrFilter.Checked Then

            TempDate = CDate(("1.1." & Format(dtpPlanerTermin.Value, "yyyy")))

            DatumString1 = TempDate.ToString
            TempDate = CDate(("1.1." & (CLng(Format(dtpPlanerTermin.Value, "yyyy")) + 1)))

            DatumString2 = TempDate.ToString

            TempDate = CDate(DatumString1)

            DatumString1 = CStr(TempDate.ToOADate)

            TempDate = CDate(DatumString2)

            DatumString2 = CStr(TempDate.ToOADate)

            ' The done view (SchichtID '1') filters and sorts by DatumWert, newest first; the open
            ' view (SchichtID '0') filters and sorts by DatumID, earliest first.
            If cbPlanerErlTermAnz.Checked Then

                rsPlaner = dbOpenRs(Cn, "SELECT * FROM tblArbeit WHERE SchichtID = '1' and DatumWert >= '" & DatumString1 & "' and DatumWert <= '" & DatumString2 & "' and (WeisungPerson LIKE '%" & WeisungPerson & "%' or Weisung LIKE '%" & WeisungPerson & "%'  or FeldA LIKE '%" & WeisungPerson & "%'  or PlanerBemerkungen LIKE '%" & WeisungPerson & "%')ORDER by Datumwert desc", ADODB.CursorTypeEnum.adOpenDynamic, ADODB.LockTypeEnum.adLockOptimistic, ADODB.CursorLocationEnum.adUseClient)

            Else

                rsPlaner = dbOpenRs(Cn, "SELECT * FROM tblArbeit WHERE SchichtID = '0' and DatumID >= '" & DatumString1 & "' and DatumID <= '" & DatumString2 & "' and (WeisungPerson LIKE '%" & WeisungPerson & "%' or Weisung LIKE '%" & WeisungPerson & "%' or FeldA LIKE '%" & WeisungPerson & "%'  or PlanerBemerkungen LIKE '%" & WeisungPerson & "%')ORDER by DatumID asc", ADODB.CursorTypeEnum.adOpenDynamic, ADODB.LockTypeEnum.adLockOptimistic, ADODB.CursorLocationEnum.adUseClient)

            End If

        Else

            ' Without the year filter the same two queries run with only the search condition.
            If cbPlanerErlTermAnz.Checked Then

                rsPlaner = dbOpenRs(Cn, "SELECT * FROM tblArbeit WHERE SchichtID = '1' and (WeisungPerson LIKE '%" & WeisungPerson & "%' or Weisung LIKE '%" & WeisungPerson & "%' or FeldA LIKE '%" & WeisungPerson & "%'  or PlanerBemerkungen LIKE '%" & WeisungPerson & "%')ORDER by Datumwert desc", ADODB.CursorTypeEnum.adOpenDynamic, ADODB.LockTypeEnum.adLockOptimistic, ADODB.CursorLocationEnum.adUseClient)

            Else

                rsPlaner = dbOpenRs(Cn, "SELECT * FROM tblArbeit WHERE SchichtID = '0' and (WeisungPerson LIKE '%" & WeisungPerson & "%' or Weisung LIKE '%" & WeisungPerson & "%' or FeldA LIKE '%" & WeisungPerson & "%'  or PlanerBemerkungen LIKE '%" & WeisungPerson & "%')ORDER by DatumID asc", ADODB.CursorTypeEnum.adOpenDynamic, ADODB.LockTypeEnum.adLockOptimistic, ADODB.CursorLocationEnum.adUseClient)

            End If

        End If

        If Not rsPlaner.EOF Then rsPlaner.MoveFirst()

        While Not rsPlaner.EOF

            ' Appending "" turns a null field into an empty string, so these string variables
            ' never hold DBNull.
            ID = rsPlaner.Fields("ID").Value & ""

            DatumID = rsPlaner.Fields("DatumID").Value & ""
            DatumWert = rsPlaner.Fields("DatumWert").Value & ""
            Zeitraum = rsPlaner.Fields("Zeitraum").Value & ""
            Weisung = rsPlaner.Fields("Weisung").Value & ""
            FeldA = rsPlaner.Fields("FeldA").Value & ""
            PlanerBemerkungen = rsPlaner.Fields("PlanerBemerkungen").Value & ""
            WeisungPerson = rsPlaner.Fields("WeisungPerson").Value & ""
            SchichtID = rsPlaner.Fields("SchichtID").Value & ""

            ' English mode uses a period as decimal separator and converts the single-letter
            ' recurrence codes to English letters, with codes not listed passing through
            ' unchanged. German mode switches the separator to a comma. Both happen before
            ' IsNumeric and CDbl parse the values.
            If Sprache = "e" Then

                DatumID = Replace(DatumID, ",", ".")
                DatumWert = Replace(DatumWert, ",", ".")

                If Zeitraum = "K" Then

                    Zeitraum = "N"

                ElseIf Zeitraum = "T" Then

                    Zeitraum = "D"

                ElseIf Zeitraum = "W" Then

                    Zeitraum = "W"

                ElseIf Zeitraum = "M" Then

                    Zeitraum = "M"

                ElseIf Zeitraum = "V" Then

                    Zeitraum = "Q"

                ElseIf Zeitraum = "H" Then

                    Zeitraum = "H"

                ElseIf Zeitraum = "J" Then

                    Zeitraum = "A"

                ElseIf Zeitraum = "Z" Then

                    Zeitraum = "2"

                ElseIf Zeitraum = "2" Then

                    Zeitraum = "2"

                ElseIf Zeitraum = "3" Then

                    Zeitraum = "3"

                ElseIf Zeitraum = "4" Then

                    Zeitraum = "4"

                ElseIf Zeitraum = "5" Then

                    Zeitraum = "5"

                End If

            Else

                DatumID = Replace(DatumID, ".", ",")
                DatumWert = Replace(DatumWert, ".", ",")

            End If

            ' A record whose DatumID is not numeric gets no grid row and is not counted.
            If Not IsNumeric(DatumID) Then

            Else

                ' Formatting to minutes and parsing back drops the seconds. TerminIst starts as
                ' the due time and is replaced by DatumWert when that is numeric, so in the done
                ' view it holds the completion time.
                TerminDatum = CDate(Format(Date.FromOADate(CDbl(DatumID)), "yyyy-MM-dd HH:mm"))
                TerminIst = CDate(Format(Date.FromOADate(CDbl(DatumID)), "yyyy-MM-dd HH:mm"))

                If IsNumeric(DatumWert) Then TerminIst = CDate(Format(Date.FromOADate(CDbl(DatumWert)), "yyyy-MM-dd HH:mm"))

                ' DateDiff with DateInterval.Day counts whole calendar days from
                ' today's date to the due date, ignoring the time of day.
                MyTime = Now()

                TagesAbstand = DateDiff(DateInterval.Day, MyTime.Date, TerminDatum.Date, FirstDayOfWeek.Sunday, FirstWeekOfYear.Jan1)

                If IsNumeric(DatumID) Then
                    TagDivTagHeuteAlsDouble = CDbl(DatumID)
                End If

                MyTime = Now()
                TagHeuteAlsDouble = MyTime.ToOADate

                ' ABWert is the exact fractional difference in days between the due value and now,
                ' while TagesAbstand counts calendar days. For example, a due time tomorrow at
                ' 08:00 seen today at 20:00 gives TagesAbstand 1 but ABWert about 0.5, and a due
                ' time earlier today gives TagesAbstand 0 but a negative ABWert.
                ABWert = TagDivTagHeuteAlsDouble - TagHeuteAlsDouble

                ' "Only upcoming" skips entries with ABWert below zero and "only overdue" skips
                ' those at or above zero; with neither checked every record with a numeric DatumID
                ' is shown.
                If cbPlanerNurTerm.Checked Then

                    If ABWert < 0 Then GoTo nextrecord

                ElseIf cbPlanerTermNurAbgel.Checked Then

                    If ABWert >= 0 Then GoTo nextrecord

                End If

                GridPlaner.AddRows(1)
                GridPlaner.Rows(ZeilenNR).StringAlignHorz = dalneVia.eContentAlign.Center

                ' Column 0 shows Yes or Ja when SchichtID is "1" and No or Nein for any other
                ' value.
                If Sprache = "e" Then

                    If SchichtID = "1" Then

                        GridPlaner.Cells(0, ZeilenNR).Value = "Yes"

                    Else

                        GridPlaner.Cells(0, ZeilenNR).Value = "No"

                    End If

                Else

                    If SchichtID = "1" Then

                        GridPlaner.Cells(0, ZeilenNR).Value = "Ja"

                    Else

                        GridPlaner.Cells(0, ZeilenNR).Value = "Nein"

                    End If

                End If

                ' The bands are checked from the top down, so ABWert 12.3 fails the 50 and 30
                ' tests and turns LimeGreen, while anything below zero falls through to Red.
                If ABWert >= 50 Then

                    GridPlaner.Cells(1, ZeilenNR).ForeColorCell = System.Drawing.Color.DeepSkyBlue

                ElseIf ABWert >= 30 And ABWert < 50 Then

                    GridPlaner.Cells(1, ZeilenNR).ForeColorCell = System.Drawing.Color.Green

                ElseIf ABWert >= 10 And ABWert < 30 Then

                    GridPlaner.Cells(1, ZeilenNR).ForeColorCell = System.Drawing.Color.LimeGreen

                ElseIf ABWert >= 0 And ABWert < 10 Then

                    GridPlaner.Cells(1, ZeilenNR).ForeColorCell = System.Drawing.Color.DarkOrange

                Else

                    GridPlaner.Cells(1, ZeilenNR).ForeColorCell = System.Drawing.Color.Red

                End If

                ' KWert is a text bar with one "I" per remaining calendar day, capped at 50 by the
                ' loop. TagesAbstand 3 gives "3  III", 0 gives "0  ", and negative values leave
                ' the bar empty.
                ZeitgeberTage = CInt(TagesAbstand)
                KWert = ""

                For ii As Integer = 1 To 50

                    If TagesAbstand >= 0 Then

                        If ii > ZeitgeberTage Then

                            Exit For

                        Else
                            KWert = KWert & "I"

                        End If

                    Else

                    End If

                Next

                GridPlaner.Cells(1, ZeilenNR).Value = (TagesAbstand.ToString & "  " & KWert)

                ' Upcoming rows get a white background and a bold day count, with a green done
                ' cell for open entries. Overdue open entries get a pink done cell. Overdue done
                ' entries are reset to black regular text, which replaces the red band colour set
                ' above.
                If ABWert >= 0 Then

                    GridPlaner.Rows(ZeilenNR).BackColorCell = System.Drawing.Color.White

                    If SchichtID = "0" Then

                        GridPlaner.Cells(0, ZeilenNR).BackColorCell = Color.LightGreen

                    End If

                    GridPlaner.Cells(1, ZeilenNR).Font = New Font("Microsoft Sans Serif", 9, FontStyle.Bold)

                Else 'überfällig

                    If SchichtID = "0" Then

                        GridPlaner.Cells(0, ZeilenNR).BackColorCell = Color.LightPink
                        GridPlaner.Cells(1, ZeilenNR).Font = New Font("Microsoft Sans Serif", 9, FontStyle.Bold)

                    Else

                        GridPlaner.Cells(0, ZeilenNR).BackColorCell = Color.White
                        GridPlaner.Rows(ZeilenNR).ForeColorCell = Color.Black
                        GridPlaner.Cells(1, ZeilenNR).ForeColorCell = Color.Black
                        GridPlaner.Cells(1, ZeilenNR).Font = New Font("Microsoft Sans Serif", 9, FontStyle.Regular)

                    End If

                End If

                ' In the done view column 1 shows the completion time instead of the day count,
                ' and the headers of columns 1 and 2 are renamed. Because this runs inside the
                ' loop, the headers keep their default text when no row is added.
                If cbPlanerErlTermAnz.Checked Then

                    If Sprache = "e" Then
                        GridPlaner.Cells(1, 0).Value = "Finished at"
                        GridPlaner.Cells(2, 0).Value = "Appointment at"
                    Else
                        GridPlaner.Cells(1, 0).Value = "Erledigung am"
                        GridPlaner.Cells(2, 0).Value = "Termin vom"
                    End If

                    GridPlaner.Cells(1, ZeilenNR).Value = Format(TerminIst, "dd.MM.yyy  HH:mm  ddd.")

                End If

                GridPlaner.Cells(2, ZeilenNR).Value = Format(TerminDatum, "dd.MM.yyy  HH:mm  ddd.")
                GridPlaner.Cells(3, ZeilenNR).Value = Zeitraum
                GridPlaner.Cells(4, ZeilenNR).Value = Weisung
                GridPlaner.Cells(5, ZeilenNR).Value = FeldA
                GridPlaner.Cells(6, ZeilenNR).Value = WeisungPerson
                GridPlaner.Cells(7, ZeilenNR).Value = DatumID
                GridPlaner.Cells(8, ZeilenNR).Value = ID
                GridPlaner.Cells(9, ZeilenNR).Value = PlanerBemerkungen
                GridPlaner.Rows(ZeilenNR).AutoHeight = dalneVia.eHeightType.None

                ZeilenNR = ZeilenNR + 1

            End If

' Filtered records jump here, so they advance the recordset without adding a row or raising
' ZeilenNR.
nextrecord:

            rsPlaner.MoveNext()

        End While

        ToolStripStatusLabel1.Text = "Datensätze: " & (ZeilenNR - 1).ToString
        rsPlaner.Close()
        rsPlaner = Nothing

        ' Draws a solid grey right border, 3 wide, on column 6.
        GridPlaner.Cols(6).CellBorderList.Add(New dalneVia.GridCellBorder(dalneVia.eCellBorderSide.RIGHT, Color.Gray, 3, dalneVia.eDashStyle.SOLID)) 'borders

        ' Concatenating an empty string turns a null into an empty string, so the > '' test drops
        ' both null and empty names. The list starts with an empty item, which is selected
        ' afterwards so that no creator is preselected.
        rsTBAdo = dbOpenRs(Cn, "SELECT distinct FeldA FROM tblArbeit where '' & [FeldA] > '' order by FeldA", ADODB.CursorTypeEnum.adOpenDynamic, ADODB.LockTypeEnum.adLockOptimistic, ADODB.CursorLocationEnum.adUseClient)

        cbErsteller.Items.Clear()
        cbErsteller.Items.Add("")

        If Not rsTBAdo.EOF Then

            rsTBAdo.MoveFirst()

            While Not rsTBAdo.EOF

                cbErsteller.Items.Add(rsTBAdo.Fields("FeldA").Value & "")

                rsTBAdo.MoveNext()

            End While

        End If

        cbErsteller.SelectedIndex = 0
        rsTBAdo.Close()
        rsTBAdo = Nothing

        ' The same pattern fills the done-by list from the distinct WeisungPerson values.
        rsTBAdo = dbOpenRs(Cn, "SELECT distinct WeisungPerson FROM tblArbeit where '' & [WeisungPerson] > '' order by WeisungPerson", ADODB.CursorTypeEnum.adOpenDynamic, ADODB.LockTypeEnum.adLockOptimistic, ADODB.CursorLocationEnum.adUseClient)

        cbErledigtName.Items.Clear()
        cbErledigtName.Items.Add("")

        If Not rsTBAdo.EOF Then

            rsTBAdo.MoveFirst()

            While Not rsTBAdo.EOF

                cbErledigtName.Items.Add(rsTBAdo.Fields("WeisungPerson").Value & "")

                rsTBAdo.MoveNext()

            End While

        End If

        cbErledigtName.SelectedIndex = 0
        rsTBAdo.Close()
        rsTBAdo = Nothing

        ' Selects row 0 only when at least one data row was added.
        If GridPlaner.Rows.Count - 1 > 0 Then GridPlaner.Rows(0).Selected = True

    End Sub

    Private Sub cbPlanerWhg_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles cbPlanerWhg.SelectedIndexChanged

        ' The day-count controls appear only when the recurrence text equals this exact label; any
        ' other text hides them.
        If cbPlanerWhg.Text = "F = Freie Tageswahl" Then

            NumericUpDown1.Visible = True
            lbPlanerWhgTage.Visible = True

        Else

            NumericUpDown1.Visible = False
            lbPlanerWhgTage.Visible = False

        End If

    End Sub

    ''' <summary>
    ''' Writes all four planner checkbox states, not just this one, so the INI file matches the
    ''' form, then rebuilds the grid with the new filter.
    ''' </summary>
    Private Sub cbPlanerErlTermAnz_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles cbPlanerErlTermAnz.MouseUp

        iniW("My.Settings", "cbPlanerErlTermAnz", cbPlanerErlTermAnz.Checked, INIDatei)

        iniW("My.Settings", "cbPlanerNurTerm", cbPlanerNurTerm.Checked, INIDatei)

        iniW("My.Settings", "cbPlanerTermNurAbgel", cbPlanerTermNurAbgel.Checked, INIDatei)

        iniW("My.Settings", "cbPlanerAlleTerm", cbPlanerAlleTerm.Checked, INIDatei)

        PlanerLaden()

    End Sub

    ''' <summary>
    ''' Performs the same save and reload as the other checkboxes, but also clears
    ''' PlanerErledigtFlag before reloading.
    ''' </summary>
    Private Sub cbPlanerNurTerm_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles cbPlanerNurTerm.MouseUp

        iniW("My.Settings", "cbPlanerErlTermAnz", cbPlanerErlTermAnz.Checked, INIDatei)

        iniW("My.Settings", "cbPlanerNurTerm", cbPlanerNurTerm.Checked, INIDatei)

        iniW("My.Settings", "cbPlanerTermNurAbgel", cbPlanerTermNurAbgel.Checked, INIDatei)

        iniW("My.Settings", "cbPlanerAlleTerm", cbPlanerAlleTerm.Checked, INIDatei)

        PlanerErledigtFlag = False

        PlanerLaden()

    End Sub

    ''' <summary>
    ''' Saves all four states, clears PlanerErledigtFlag and reloads, like the other filter
    ''' checkboxes.
    ''' </summary>
    Private Sub cbPlanerTermNurAbgel_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles cbPlanerTermNurAbgel.MouseUp

        iniW("My.Settings", "cbPlanerErlTermAnz", cbPlanerErlTermAnz.Checked, INIDatei)

        iniW("My.Settings", "cbPlanerNurTerm", cbPlanerNurTerm.Checked, INIDatei)

        iniW("My.Settings", "cbPlanerTermNurAbgel", cbPlanerTermNurAbgel.Checked, INIDatei)

        iniW("My.Settings", "cbPlanerAlleTerm", cbPlanerAlleTerm.Checked, INIDatei)

        PlanerErledigtFlag = False

        PlanerLaden()

    End Sub

    ''' <summary>
    ''' Saves all four states, clears PlanerErledigtFlag and reloads, like the other filter
    ''' checkboxes.
    ''' </summary>
    Private Sub cbPlanerAlleTerm_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles cbPlanerAlleTerm.MouseUp

        iniW("My.Settings", "cbPlanerErlTermAnz", cbPlanerErlTermAnz.Checked, INIDatei)

        iniW("My.Settings", "cbPlanerNurTerm", cbPlanerNurTerm.Checked, INIDatei)

        iniW("My.Settings", "cbPlanerTermNurAbgel", cbPlanerTermNurAbgel.Checked, INIDatei)

        iniW("My.Settings", "cbPlanerAlleTerm", cbPlanerAlleTerm.Checked, INIDatei)

        PlanerErledigtFlag = False

        PlanerLaden()

    End Sub

    ''' <summary>
    ''' Only the year filter state is saved here; the year it filters on is read from
    ''' dtpPlanerTermin when PlanerLaden runs.
    ''' </summary>
    Private Sub cbPlanerJahrFilter_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles cbPlanerJahrFilter.MouseUp

        iniW("My.Settings", "cbPlanerJahrFilter", cbPlanerJahrFilter.Checked, INIDatei)

        PlanerLaden()

    End Sub

End Class
