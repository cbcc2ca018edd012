' Fills the form's grid Grid1 with a month report: one row for each parameter in the selected
' month template, one column for each day, then five summary columns. It first deletes template
' rows in tblFD whose parameter has no entry in tblBt. It then reloads the template, sizes and
' styles the grid, and for each template row looks up that parameter's settings in tblBt by DBNr.
' It reads the month's values from the table named by the parameter's KatID. Day values are
' rounded to the parameter's decimal places, checked against limits and gathered into sum, min,
' average, max and count. It relies on the shared AktuJahr, AktuMonat, Sprache, BtnFlag, KatFarbe1
' and KatFarbe2, and stops before adding rows or columns when BtnFlag is not "Monat" or the
' template is empty.
Option Explicit On


Imports VB = Microsoft.VisualBasic

Imports System.Math

Imports ObreRix.PubProcs

Imports System.Drawing.Drawing2D
Imports System.Drawing.Imaging
Imports System.Drawing.Text

Imports System.Runtime.InteropServices



Partial Public Class frmBericht
    Inherits System.Windows.Forms.Form

#Region "Deklaration"





  

#End Region

    'Monatsbericht

    Sub MB_LadenPD()
        ' SD and ED are the first and last date of the report month, and SDD and EDD are their OLE
        ' Automation day numbers, which the data tables are searched by.
        Dim X As Integer, SD As Date, ED As Date, SDD As Integer, EDD As Integer


        Dim FarbWechsel As Integer
        Dim MaxZeile As Integer, SpNr As Integer, aspalte As Integer
        Dim gz1 As String, cz1 As String, ParameterName As String
        Dim DBNr As String, GrMinWert As String, GrMaxWert As String, TypW As String, DB As String, Kategorie As String, ParameterNr As String
        Dim eFormel As String, ck3 As String, ck4 As String, ck11 As String
        Dim ck9 As String, ck13 As String, ck14 As String, GenauigkeitsString As String
        Dim Einheit As String, Zuweisung As String
        Dim sRows(32) As String


        Dim ck19 As String, AnzahlTage As Integer
        Dim mysum As Double, mycounter As Integer, myMin As Double, myMax As Double, mymittel As Double, mymittel2 As Double
        Dim Summe2 As Double, counter2 As Integer, Min2 As Double, Max2 As Double
        Dim xAnzahl As Integer, xCount As Integer, Summe1 As String
        Dim myARW As String
        Dim RowCounter As Integer


        SpNr = 0

        Grid1.Font = New Font("Microsoft Sans Serif", frmMain.SchriftGr, FontStyle.Regular)


        cz1 = "" : gz1 = ""

        ' The year comes from udMonat, while the month keeps whatever shared AktuMonat already
        ' holds; 0 means no month was chosen and falls back to the current month.
        AktuJahr = udMonat.Value
        AktuMonat = AktuMonat

        If AktuMonat = 0 Then
            AktuMonat = Date.Now.Month
        End If

        ' The date is built as a day.month.year string and converted implicitly, so the conversion
        ' follows the current culture's date parsing.
        SD = "01." & AktuMonat & "." & AktuJahr
        ' Day 0 of the following month is the last day of this month, e.g. the 29th for month 2 of
        ' a leap year.
        ED = DateSerial(AktuJahr, AktuMonat + 1, 0)

        AnzahlTage = DaysInMonth(SD)
        ' MaxZeile is the column count: category, parameter and unit, then one column per day,
        ' then Sum, Min, Average, Max and Number. For 31 days that is 39 columns: days in columns
        ' 3 to 33 and the summary in columns 34 to 38.
        MaxZeile = AnzahlTage + 8
        SpNr = 0
        ' Both dates fall at midnight, so their OLE Automation values are whole numbers and day n
        ' of the month is SDD + n - 1.
        SDD = SD.ToOADate
        EDD = ED.ToOADate


        ' This tblBt recordset is used only to prune the template below and is closed right after.
        rsBtAdo = dbOpenRsTBL(Cn, "tblBt", ADODB.CursorTypeEnum.adOpenDynamic, _
                       ADODB.LockTypeEnum.adLockOptimistic, _
                       ADODB.CursorLocationEnum.adUseClient)


        rsBtAdo3 = dbOpenRs(Cn, "SELECT * FROM tblFD WHERE FDBericht = 'M' and FDVorlagenname = '" & Replace(CStr(ListBoxMonat.SelectedItem), "'", "''") & "' order by FDIndex ", ADODB.CursorTypeEnum.adOpenDynamic, _
                    ADODB.LockTypeEnum.adLockOptimistic, _
                    ADODB.CursorLocationEnum.adUseClient)


        With rsBtAdo3
            If Not .EOF Then .MoveFirst()
        End With

        ' Removes template rows whose FDParameter matches no Parameter in tblBt, so the row count
        ' SpNr and the fill loop below only cover parameters that exist.
        While Not rsBtAdo3.EOF


            ParameterName = rsBtAdo3("FDParameter").Value & ""
            DBNr = rsBtAdo3("FDDBNr").Value & ""

            With rsBtAdo
                ' Find searches forward from the current record, so each search starts again at
                ' the first record, and EOF afterwards means no match.
                .MoveFirst()
                .Find("Parameter = '" & ParameterName & "' ")
                If rsBtAdo.EOF Then

                    With rsBtAdo3
                        .Delete(ADODB.AffectEnum.adAffectCurrent)
                        .Update()
                    End With


                End If
            End With


            rsBtAdo3.MoveNext()
        End While
        With rsBtAdo3
            .Close()
        End With
        rsBtAdo3 = Nothing


        With rsBtAdo
            .Close()
        End With
        rsBtAdo = Nothing


        ' Only the "Monat" mode builds the report; any other mode returns before the grid gets
        ' rows or columns.
        If BtnFlag = "Monat" Then


            rsFDAdo = dbOpenRs(Cn, "SELECT * FROM tblFD WHERE FDBericht = 'M' and FDVorlagenname = '" & Replace(CStr(ListBoxMonat.SelectedItem), "'", "''") & "' order by FDIndex ", ADODB.CursorTypeEnum.adOpenDynamic, _
                           ADODB.LockTypeEnum.adLockOptimistic, _
                           ADODB.CursorLocationEnum.adUseClient)


            With rsFDAdo

                ' BOF on a freshly opened recordset means the template has no rows, for example
                ' after all its rows were pruned.
                If .BOF Then

                    If Sprache = "e" Then
                        MsgBox("No selected month report", MsgBoxStyle.Exclamation, "Fehler")
                    Else
                        MsgBox("Kein Monatsbericht ausgewählt", MsgBoxStyle.Exclamation, "Fehler")
                    End If

                    Exit Sub
                End If

                .MoveFirst()
                .MoveLast()

                ' SpNr, the number of template rows, fixes how many data rows the grid gets.
                SpNr = .RecordCount


            End With
        Else
            Exit Sub
        End If

        ' tblBt is reopened for the DBNr lookups inside the fill loop and closed after it.
        rsBtAdo = dbOpenRsTBL(Cn, "tblBt", ADODB.CursorTypeEnum.adOpenDynamic, _
                        ADODB.LockTypeEnum.adLockOptimistic, _
                        ADODB.CursorLocationEnum.adUseClient)


        ' Cells take the column first and the row second. The rows are two header rows plus one
        ' per template row, which is why RowCounter starts at 2.
        Grid1.AddCols(MaxZeile)
        Grid1.AddRows(SpNr + 2)

        Grid1.EndEdit()
        Grid1.ControlEditInfo.Control = Nothing

        Grid1.Cols(0).Fixed = True
        Grid1.Cols(1).Fixed = True
        Grid1.Cols(2).Fixed = True

        Grid1.Rows(0).Fixed = True
        Grid1.Rows(1).Fixed = True


        Grid1.Rows(0).StringAlignHorz = dalneVia.eContentAlign.Center
        Grid1.Rows(0).Font = New Font("Microsoft Sans Serif", 7.0!, FontStyle.Regular)

        ' Row 1 holds the headers; its first cell shows the month name and year.
        Grid1.Cells(0, 1).Value = Format(SD, "MMMM " & " yyyy")
        Grid1.Cells(1, 1).Value = "Parameter"
        Grid1.Cells(2, 1).Value = "Dimension"

        If Sprache = "e" Then
            ' The summary labels go into row 1 of the last five columns; each parameter row fills
            ' the same columns below.
            Grid1.Cells(MaxZeile - 5, 1).Value = "Sum"
            Grid1.Cells(MaxZeile - 4, 1).Value = "Min"
            Grid1.Cells(MaxZeile - 3, 1).Value = "Average"
            Grid1.Cells(MaxZeile - 2, 1).Value = "Max"
            Grid1.Cells(MaxZeile - 1, 1).Value = "Number"
        Else
            Grid1.Cells(MaxZeile - 5, 1).Value = "Summe"
            Grid1.Cells(MaxZeile - 4, 1).Value = "Minwert"
            Grid1.Cells(MaxZeile - 3, 1).Value = "Mittelwert"
            Grid1.Cells(MaxZeile - 2, 1).Value = "Maxwert"
            Grid1.Cells(MaxZeile - 1, 1).Value = "Anzahl"
        End If

        ' MaxZeile - 6 is the last day column, so this border separates the days from the summary
        ' columns.
        Grid1.Cols(MaxZeile - 6).CellBorderList.Add(New dalneVia.GridCellBorder(dalneVia.eCellBorderSide.Right, Color.Gray, 2, dalneVia.eDashStyle.Solid))

        Grid1.Rows(1).StringAlignHorz = dalneVia.eContentAlign.Center

        Grid1.Rows(1).Font = New Font("Microsoft Sans Serif", frmMain.SchriftGr, FontStyle.Bold)

        Grid1.Rows(1).BackColorFixed = Color.Gray
        Grid1.Rows(1).ForeColorFixed = Color.White

        Grid1.Cols(0).BackColorFixed = Color.Gray
        Grid1.Cols(0).ForeColorFixed = Color.White

        Grid1.Cols(2).BackColorFixed = Color.Gray
        Grid1.Cols(2).ForeColorFixed = Color.White

        Grid1.Rows(0).BackColorFixed = Color.WhiteSmoke
        Grid1.Rows(0).ForeColorFixed = Color.Black


        Grid1.Cols(0).Font = New Font("Microsoft Sans Serif", frmMain.SchriftGr, FontStyle.Bold)
        Grid1.Cols(0).StringAlignHorz = dalneVia.eContentAlign.Near

        Grid1.Cols(1).Font = New Font("Microsoft Sans Serif", frmMain.SchriftGr, FontStyle.Regular)
        Grid1.Cols(1).StringAlignHorz = dalneVia.eContentAlign.Near

        Grid1.Cols(2).Font = New Font("Microsoft Sans Serif", frmMain.SchriftGr, FontStyle.Bold)
        Grid1.Cols(2).StringAlignHorz = dalneVia.eContentAlign.Near

        'Datum

        aspalte = 0
        ' Row 0 numbers every column from 1 to MaxZeile. For Z from 4 to AnzahlTage + 3, column Z
        ' - 1 gets the date of day aspalte, so Z = 4 puts day 1 into column 3.
        For Z As Integer = 1 To MaxZeile Step 1
            Grid1.Cells(Z - 1, 0).Value = Z

            If Z > 3 And Z <= AnzahlTage + 3 Then

                aspalte = aspalte + 1
                Summe1 = Format(CDate(aspalte & "." & AktuMonat & "." & AktuJahr), "dd.MM ddd")


                Grid1.Cells(Z - 1, 1).Value = Summe1

            End If
        Next

        For Z As Integer = 1 To AnzahlTage

            ' Day Z sits in column Z + 2, so a left border on column Z + 3 draws a line after each
            ' Sunday. When the month ends on a Sunday, the line falls on the first summary column.
            If New Date(AktuJahr, AktuMonat, Z).DayOfWeek = DayOfWeek.Sunday Then
                Grid1.Cols(Z + 3).CellBorderList.Add(New dalneVia.GridCellBorder(dalneVia.eCellBorderSide.Left, Color.Black, 1, dalneVia.eDashStyle.Solid))

            End If
        Next


        RowCounter = 2

        With rsFDAdo
            .MoveFirst()
            While Not .EOF

                ' cz1 keeps the previous row's category so that a change of category can be
                ' detected further down.
                cz1 = gz1

                gz1 = rsFDAdo("FDKategorie").Value & ""
                If gz1 = Nothing Then gz1 = ""

                ParameterName = rsFDAdo("FDParameter").Value & ""
                If ParameterName = Nothing Then ParameterName = ""

                DBNr = rsFDAdo("FDDBNr").Value & ""
                If DBNr = Nothing Then DBNr = ""

                DB = rsFDAdo("FDVorlagenName").Value & ""
                If DB = Nothing Then DB = ""

                ' These defaults stay when the DBNr lookup fails. TypW then stays empty, so the
                ' day loop writes values but computes no statistics and checks no limits.
                eFormel = "" : Einheit = "" : ParameterNr = "0"

                Kategorie = "" : TypW = "" : GrMinWert = "" : GrMaxWert = "" : myARW = "" : Zuweisung = ""

                ck3 = "" : ck4 = ""


                ck9 = "" : ck11 = "" : ck13 = "" : ck14 = "" : ck19 = ""

                With rsBtAdo

                    .MoveFirst()
                    ' Settings are looked up by DBNr here, while the pruning loop above matched by
                    ' parameter name.
                    .Find("DBNr = '" & DBNr & "' ")


                    If Not rsBtAdo.EOF Then


                        Kategorie = rsBtAdo("KatID").Value & ""

                        Zuweisung = rsBtAdo("ParameterZuweisung").Value & ""
                        If Zuweisung = Nothing Then Zuweisung = ""

                        Einheit = rsBtAdo("eEinheit").Value & ""
                        If Einheit = Nothing Then Einheit = ""

                        GrMaxWert = rsBtAdo("eGrenzwertMax").Value & ""
                        If GrMaxWert = Nothing Then GrMaxWert = ""

                        myARW = rsBtAdo("eGrenzwertMaxTW").Value & ""
                        If myARW = Nothing Then myARW = ""

                        GrMinWert = rsBtAdo("eGrenzwertMin").Value & ""
                        If GrMinWert = Nothing Then GrMinWert = ""

                        ' In English mode decimal commas in the limits become points, the same as
                        ' for the day values below, before the limits are parsed.
                        If Sprache = "e" Then
                            GrMaxWert = Replace(GrMaxWert, ",", ".")
                            myARW = Replace(myARW, ",", ".")
                            GrMinWert = Replace(GrMinWert, ",", ".")
                        End If


                        ParameterNr = rsBtAdo("eKommaStellen").Value & ""
                        ' eKommaStellen gives the number of decimal places; an empty value counts
                        ' as 0.
                        If ParameterNr = Nothing Or ParameterNr = "" Then ParameterNr = "0"


                        TypW = rsBtAdo("eTyp").Value & ""
                        ' Only TypW "0" gets statistics and limit checks in the day loop.
                        If TypW = Nothing Or TypW = "" Then TypW = "0"

                        eFormel = rsBtAdo("eFormel").Value & ""
                        If eFormel = Nothing Or eFormel = "0" Then eFormel = ""

                        ck3 = rsBtAdo("ck3").Value & ""
                        If ck3 = Nothing Then ck3 = ""

                        ck4 = rsBtAdo("ck4").Value & ""
                        If ck4 = Nothing Then ck4 = ""


                        ck9 = rsBtAdo("ck9").Value & ""
                        If ck9 = Nothing Then ck9 = ""

                        ck11 = rsBtAdo("ck11").Value & ""
                        If ck11 = Nothing Then ck11 = ""

                        ck13 = rsBtAdo("ck13").Value & ""
                        If ck13 = Nothing Then ck13 = ""

                        ck14 = rsBtAdo("ck14").Value & ""
                        If ck14 = Nothing Then ck14 = ""


                        ck19 = rsBtAdo("ck19").Value & ""
                        If ck19 = Nothing Then ck19 = ""


                    End If

                End With

                ' myMax starts at 1e9 and takes every smaller value, so it ends as the month's
                ' smallest value and fills the Min column; myMin works the other way round and
                ' fills the Max column. A sentinel that survives means the row had no numeric
                ' value.
                mysum = 0 : mycounter = 0 : myMax = 1000000000.0 : myMin = -1000000000.0 : mymittel = 0 : mymittel2 = 0
                counter2 = 0 : Min2 = 1000000000.0 : Max2 = -1000000000.0 : Summe2 = 0
                xAnzahl = 0
                xCount = 0
                Summe1 = "0"

                GenauigkeitsString = "#"
                ' Columns 0 to 2 of the row get the category, the parameter name and the unit.
                Grid1.Cells(0, RowCounter).Value = gz1
                Grid1.Cells(1, RowCounter).Value = ParameterName
                Grid1.Cells(2, RowCounter).Value = Einheit
                If cz1 <> gz1 Then
                    ' FarbWechsel switches between 0 and 35 on each change of category, because 70
                    ' is reset to 0. So category groups alternate colours: categories A, A, B, C
                    ' give 35, 35, 0, 35, that is KatFarbe1, KatFarbe1, KatFarbe2, KatFarbe1.
                    FarbWechsel = FarbWechsel + 35

                    ' The border goes on the first row of each new category group.
                    Grid1.Rows(RowCounter).CellBorderList.Add(New dalneVia.GridCellBorder(dalneVia.eCellBorderSide.Bottom, Color.Black, 1, dalneVia.eDashStyle.Solid))
                End If

                If FarbWechsel = 70 Then FarbWechsel = FarbWechsel - 70
                If FarbWechsel = 35 Then
                    Grid1.Cells(1, RowCounter).BackColorFixed = KatFarbe1
                Else
                    Grid1.Cells(1, RowCounter).BackColorFixed = KatFarbe2
                End If


                ' The month's records of the parameter's KatID table are loaded once per template
                ' row, and the day loop searches them; Datumwert is compared with the day numbers
                ' as quoted text.
                rsDatenAdo = dbOpenRs(Cn, "SELECT * FROM " & Kategorie & " WHERE Datumwert >= '" & SDD & "' and Datumwert <= '" & EDD & "'  ORDER BY Datumwert", ADODB.CursorTypeEnum.adOpenDynamic, _
                          ADODB.LockTypeEnum.adLockOptimistic, _
                          ADODB.CursorLocationEnum.adUseClient)

                ' Each day column takes the record whose Datumwert is that day. A day without a
                ' record stays empty.
                For MonatTag As Integer = 1 To AnzahlTage Step 1

                    Summe1 = ""
                    ' With no records in the month every day cell stays empty.
                    If rsDatenAdo.RecordCount > 0 Then
                        rsDatenAdo.MoveFirst()
                        rsDatenAdo.Find("Datumwert = '" & (SDD + MonatTag - 1) & "' ")
                        If Not rsDatenAdo.EOF Then Summe1 = rsDatenAdo.Fields(DBNr).Value & ""
                    End If
                    If Sprache = "e" Then
                        Summe1 = Replace(Summe1, ",", ".")
                    End If
                    If Summe1 = Nothing Then Summe1 = ""

                    ' GenauigkeitsString keeps the format of the last numeric value and is also used for the
                    ' summary cells. With eKommaStellen above 4, or a row without numbers, it
                    ' stays "#".
                    If IsNumeric(Summe1) And ParameterNr = 0 Then
                        GenauigkeitsString = "0"
                    ElseIf IsNumeric(Summe1) And ParameterNr = 1 Then
                        GenauigkeitsString = "0.0"
                    ElseIf IsNumeric(Summe1) And ParameterNr = 2 Then
                        GenauigkeitsString = "0.00"
                    ElseIf IsNumeric(Summe1) And ParameterNr = 3 Then
                        GenauigkeitsString = "0.000"
                    ElseIf IsNumeric(Summe1) And ParameterNr = 4 Then
                        GenauigkeitsString = "0.0000"
                    End If

                    If IsNumeric(Summe1) Then
                        ' The day value is replaced by its rounded, formatted text, and the
                        ' statistics below parse that text, so they use rounded values. With two
                        ' places, 1.234 and 1.234 sum to 2.46 rather than 2.468.
                        Summe1 = Format(CDbl(Summe1), GenauigkeitsString)
                    End If


                    ' Day MonatTag goes into column MonatTag + 2.
                    Grid1.Cells(MonatTag + 2, RowCounter).Value = Summe1

                    If TypW = "0" Then
                        If IsNumeric(Summe1) Then
                            mysum = mysum + CDbl(Summe1)
                            mycounter = mycounter + 1
                        End If


                        If IsNumeric(Summe1) Then
                            If CDbl(Summe1) < myMax Then
                                myMax = CDbl(Summe1)
                            End If
                        End If

                        If IsNumeric(Summe1) Then
                            If CDbl(Summe1) > myMin Then
                                myMin = CDbl(Summe1)
                            End If
                        End If

                        ' A month whose values sum to zero gives mymittel 0, and the average
                        ' cell is then left blank.
                        If mycounter <> 0 Then
                            mymittel = mysum / mycounter
                        End If

                        ' Limits are checked only when ck9 is "1" and the limit parses as a
                        ' number. The comparisons are strict, so a value equal to a limit is not
                        ' counted; values above GrMaxWert or below GrMinWert add to xAnzahl and
                        ' turn red.
                        If IsNumeric(GrMaxWert) And IsNumeric(Summe1) And ck9 = "1" Then
                            If CDbl(GrMaxWert) < CDbl(Summe1) Then
                                xAnzahl = xAnzahl + 1
                                Grid1.Cells(MonatTag + 2, RowCounter).ForeColorCell = Color.Red
                            End If
                        End If

                        If IsNumeric(GrMinWert) And IsNumeric(Summe1) And ck9 = "1" Then
                            If CDbl(GrMinWert) > CDbl(Summe1) Then
                                xAnzahl = xAnzahl + 1
                                Grid1.Cells(MonatTag + 2, RowCounter).ForeColorCell = Color.Red
                            End If
                        End If

                    End If
                Next
                ' The day data recordset is closed for each template row before the next one opens
                ' its own.
                With rsDatenAdo

                    .Close()

                End With
                rsDatenAdo = Nothing


                ' The sum appears only when ck4 is "1" and the sum is not zero. Like the other
                ' summary cells, it uses the format of the row's last numeric day value.
                If mysum = 0 Or ck4 <> "1" Then
                    Grid1.Cells(MaxZeile - 5, RowCounter).Value = ""
                Else
                    Grid1.Cells(MaxZeile - 5, RowCounter).Value = Format(mysum, GenauigkeitsString)
                End If

                If myMax = 1000000000.0 Then
                    Grid1.Cells(MaxZeile - 4, RowCounter).Value = ""
                Else
                    Grid1.Cells(MaxZeile - 4, RowCounter).Value = Format(myMax, GenauigkeitsString)
                End If

                If mymittel = 0 Then
                    Grid1.Cells(MaxZeile - 3, RowCounter).Value = ""
                Else
                    Grid1.Cells(MaxZeile - 3, RowCounter).Value = Format(mymittel, GenauigkeitsString)
                End If

                If myMin = -1000000000.0 Then
                    Grid1.Cells(MaxZeile - 2, RowCounter).Value = ""
                Else
                    Grid1.Cells(MaxZeile - 2, RowCounter).Value = Format(myMin, GenauigkeitsString)
                End If

                ' The Number cell shows how many days had numeric values. When limits were broken
                ' it also shows the breaches of either limit and the upper limit, so 28 values
                ' with 3 breaches and a maximum of 50 give "28 /3>50".
                If xAnzahl = 0 Then
                    If mycounter = 0 Then
                        Grid1.Cells(MaxZeile - 1, RowCounter).Value = ""
                    Else
                        Grid1.Cells(MaxZeile - 1, RowCounter).Value = mycounter
                    End If
                Else
                    If mycounter = 0 Then
                        Grid1.Cells(MaxZeile - 1, RowCounter).Value = ""
                    Else

                        Grid1.Cells(MaxZeile - 1, RowCounter).Value = mycounter & " /" & xAnzahl & ">" & GrMaxWert


                    End If

                End If

                ' Each template record gets the next grid row.
                RowCounter = RowCounter + 1

                .MoveNext()

            End While
        End With

        With rsFDAdo

            .Close()

        End With
        rsFDAdo = Nothing


        With rsBtAdo

            .Close()

        End With
        rsBtAdo = Nothing

        ' Column 0 repeats the category on every row of a group, and CellMerge is switched on for
        ' it.
        Grid1.Cols(0).CellMerge = True


        With Grid1




            ' Row 0 is left out. Row 1 gets height 24 and coloured summary headers; data rows get
            ' height 19, with Sum and Number in KatFarbe1 and Min, Average and Max in KatFarbe2.
            For X = 1 To .Rows.Count - 1 Step 1

                If X = 1 Then

                    .Rows(1).Height = 24
                    For BY As Integer = MaxZeile - 5 To MaxZeile - 1


                        Grid1.Cells(BY, 1).BackColorFixed = KatFarbe1
                        Grid1.Cells(BY, 1).ForeColorFixed = KatFarbe2

                    Next

                Else


                    .Rows(X).Height = 19


                    For BY As Integer = MaxZeile - 5 To MaxZeile - 1

                        If BY = MaxZeile - 5 Or BY = MaxZeile - 1 Then
                            Grid1.Cells(BY, X).BackColorCell = KatFarbe1
                        Else
                            Grid1.Cells(BY, X).BackColorCell = KatFarbe2
                        End If

                    Next


                End If
            Next


            ' AutoWidth is switched off before each column is widened by 4, so the margin is added
            ' to the column's current width.
            For X = 0 To MaxZeile - 1 Step 1
                .Cols(X).AutoWidth = dalneVia.eWidthType.None
                .Cols(X).AutoWidth = dalneVia.eWidthType.None
                .Cols(X).Width = .Cols(X).Width + 4
            Next

        End With



    End Sub

End Class
