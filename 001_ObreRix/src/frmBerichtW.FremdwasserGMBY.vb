' Builds a one-year foreign-water (Fremdwasser) evaluation for the GMBY panel from daily
' wastewater flows. The flows are loaded into the string array Parts. The grid GMBY is then filled
' with each day's flow, a sliding window of neighbouring flows, the window minimum, that minimum
' raised by 20 % and a foreign-water value Qf,d for dry days. The dry-day averages give a
' percentage share, which is shown in labels and written to tblFW for the year. The chart is then
' drawn from the grid columns, so the grid must be complete before the chart loop runs.
#Region "IMPORTS DIRECTIVES"
Imports System.Drawing
Imports System.Windows.Forms
Imports System.Data.OleDb
Imports dalneVia
Imports Microsoft.VisualBasic.Strings
Imports Microsoft.VisualBasic
Imports Microsoft.VisualBasic.DateAndTime
Imports System.Math
Imports System.DBNull
Imports System.Runtime.InteropServices
Imports System.Drawing.Drawing2D
Imports System.Security
Imports ADODB
Imports System.Convert
Imports System.Data.SqlClient
Imports System.ValueType
Imports Microsoft.VisualBasic.CompilerServices
Imports System.Threading.Thread
Imports System.Windows.Forms.DataVisualization.Charting
Imports System.Int16
#End Region

Partial Public Class frmBerichtW
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Everything runs in one pass in a fixed order: load Parts, fill grid columns 0, 1 and 5,
    ''' derive columns 2 to 4, total them, save the share, then plot.
    ''' </summary>
    Sub FremdwasserGMBY()
        Dim Messwert(380), strMw(380), datum(380), strMd(380) As String
        Dim intZeile, intTW20 As Integer
        Dim dblTWAnteil As Double
        Dim i, ii As Integer
        Dim SString As String

        Dim MdStr As String
        Dim intTage As Integer
        Dim Parameter As Array
        Dim Parts() As String
        Dim strJahre As String
        Dim intTagStr As Integer
        Dim sDatumVon, sDatumBis As Date
        Dim QFd As Integer
        Dim strQFd As String
        Dim intQFdSum As Long
        Dim intQd As Integer
        Dim intQd20 As Integer
        Dim DTPText As String
        Dim dblQd As Double
        Dim strSWA As String
        Dim J As Integer
        Dim dblFWAntGMFZ As Double

        Dim intA, intB, intC, intD, intE As Integer
        Dim intMindestwert As Integer
        Dim KAKenn, DBNr, ParameterZUW, Kat As String
        Dim Messwert1, MW As Double
        Dim SWString, TW20String As String
        Dim intSZahl, intGültWert As Integer
        Dim intTag As Integer
        Dim dt As Double
        Dim intDF As Integer

        intGültWert = 0
        dblQd = 0
        dblFWAntGMFZ = 0
        Messwert1 = 0


        ' Marks the panel as the active view and shows it filling the form before the grid is
        ' rebuilt.
        frmMain.DSF = "Weitere_FWGMBY"
        Me.PanelWeitere.Visible = True
        Me.PanelWeitere.Dock = DockStyle.Fill

        Me.GridGMBY.Rows.Clear()
        Me.GridGMBY.Cols.Clear()

        ' Cells are addressed as (column, row): six columns, row 0 as header and rows 1 to 366 so
        ' a leap year fits.
        Me.GridGMBY.AddCols(6)
        Me.GridGMBY.AddRows(367)

        Me.GridGMBY.Show()



        rsKAAdo = dbOpenRsTBL(Cn, "tblKA", CursorTypeEnum.adOpenDynamic, LockTypeEnum.adLockOptimistic, CursorLocationEnum.adUseClient)
        rsFDAdo = dbOpenRsTBL(Cn, "tblFW", CursorTypeEnum.adOpenDynamic, LockTypeEnum.adLockOptimistic, CursorLocationEnum.adUseClient)

        strJahre = udDTPWeitere.Value.ToString

        ' Label shows the stored yearly wastewater volume for the selected year, or "0" when tblFW
        ' has no row for it.
        rsFDAdo.Find("fwJahr = '" & strJahre & "' ")
        If Not rsFDAdo.EOF Then
            Me.lbGMBYSWAbfluss.Text = rsFDAdo.Fields("FWGM_SWAbfluss").Value & ""
        Else
            Me.lbGMBYSWAbfluss.Text = "0"
        End If

        If IsNumeric(Me.TextBox2.Text) Then
            strSWA = Me.TextBox2.Text
        Else
            strSWA = 0
        End If

        ' Formatieren
        Me.GridGMBY.Rows(0).Fixed = True
        ' Row 0 is a fixed header row; every other row holds one day.
        Me.GridGMBY.Rows(0).Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Bold)
        Me.GridGMBY.Rows(0).BackColorFixed = System.Drawing.Color.Gray
        Me.GridGMBY.Rows(0).ForeColorFixed = System.Drawing.Color.White
        Me.GridGMBY.Rows(0).Height = 40

        Me.GridGMBY.Cols(0).StringAlignHorz = eContentAlign.Far
        Me.GridGMBY.Cols(0).Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular)
        Me.GridGMBY.Cols(0).StringAlignHorz = eContentAlign.Far
        Me.GridGMBY.Cols(1).StringAlignHorz = eContentAlign.Far
        Me.GridGMBY.Cols(2).StringAlignHorz = eContentAlign.Far
        Me.GridGMBY.Cols(3).StringAlignHorz = eContentAlign.Far
        Me.GridGMBY.Cols(4).StringAlignHorz = eContentAlign.Far
        ' All numeric columns are right-aligned; column 5 holds the semicolon-joined window text
        ' and is left-aligned.
        Me.GridGMBY.Cols(5).StringAlignHorz = eContentAlign.Near

        Me.GridGMBY.Cols(0).AutoWidth = eWidthType.AutoWidth
        Me.GridGMBY.Cols(1).AutoWidth = eWidthType.AutoWidth
        Me.GridGMBY.Cols(2).AutoWidth = eWidthType.AutoWidth
        Me.GridGMBY.Cols(3).AutoWidth = eWidthType.AutoWidth
        Me.GridGMBY.Cols(4).AutoWidth = eWidthType.AutoWidth
        Me.GridGMBY.Cols(5).AutoWidth = eWidthType.AutoWidth


        Me.GridGMBY.Cells(0, 0).Value = "Tag"
        Me.GridGMBY.Cells(1, 0).Value = "Qd"
        Me.GridGMBY.Cells(2, 0).Value = "Qd min"
        Me.GridGMBY.Cells(3, 0).Value = "Qd min20"
        Me.GridGMBY.Cells(4, 0).Value = "Qf,d"
        Me.GridGMBY.Cells(5, 0).Value = "Wertebereich"

        ' extrahieren des jeweiligen Jahres
        sDatumVon = CDate("1.1." & udDTPWeitere.Value.ToString)
        ' The year from the up-down control frames the range 1 Jan to 31 Dec, and the inclusive
        ' day count is 365 or 366.
        sDatumBis = CDate("31.12." & udDTPWeitere.Value.ToString)

        'ermitteln der Anzahl der Tage je Jahr
        intTage = DateDiff(DateInterval.Day, sDatumVon, sDatumBis, vbSunday, vbFirstJan1) + 1
        Label36.Text = intTage.ToString
        ' ReDim gives indices 0 to intTage, one slot more than there are days.
        ReDim Parts(intTage)

        'errechnen des Datumwertes für DATEN
        intA = sDatumVon.ToOADate
        ' OLE Automation dates are day serial numbers, so intA and intB bound the Datumwert column
        ' in the data query.
        intB = sDatumBis.ToOADate

        KAKenn = ""
        ParameterZUW = ""
        DBNr = ""
        Kat = ""
        DTPText = ""
        SWString = ""
        MdStr = ""
        TW20String = ""


        'Datenbestand füllen mit den jeweiligen Messwerten entsprechend der Vorgabe aus tblBt (TW)
        rsBtAdo = dbOpenRsTBL(Cn, "tblBt", CursorTypeEnum.adOpenDynamic, LockTypeEnum.adLockOptimistic, CursorLocationEnum.adUseClient)
        rsBtAdo.MoveFirst()
        ' tblBt maps the daily flow parameter to its source: KatID is used as the table name and
        ' DBNr as the column name.
        rsBtAdo.Find("Parameterzuweisung = 'Tagesabwasserdurchfluss_m3/d' ")
        If Not rsBtAdo.EOF Then
            ParameterZUW = rsBtAdo.Fields("Parameter").Value & ""
            Kat = rsBtAdo.Fields("KatID").Value & ""
            DBNr = rsBtAdo.Fields("DBNr").Value & ""
        End If

        rsBtAdo.Close()
        rsBtAdo = Nothing
        If Not (Kat = "") Then
            ' Flows are read in date order; each row goes into the next Parts slot by position, so
            ' Parts index follows row order rather than calendar day.
            rsDatenAdo = dbOpenRs(Cn, "SELECT * FROM " & Kat & " WHERE Datumwert >= '" & intA & "' and Datumwert <= '" & intB & "'  ORDER BY Datumwert", CursorTypeEnum.adOpenDynamic, LockTypeEnum.adLockOptimistic, CursorLocationEnum.adUseClient)

            intZeile = 0
            DTPText = ""
            If Not rsDatenAdo.EOF Then rsDatenAdo.MoveFirst()
            Do While Not rsDatenAdo.EOF
                DTPText = rsDatenAdo.Fields(DBNr).Value & ""
                If Sprache = "e" Then DTPText = Replace(DTPText, ",", ".")
                ' Non-numeric values leave the slot as Nothing, which later concatenates as an
                ' empty entry and fails IsNumeric, so that day is skipped.
                If IsNumeric(rsDatenAdo.Fields(DBNr).Value & "") Then
                    Parts(intZeile) = CInt(rsDatenAdo.Fields(DBNr).Value & "")
                Else
                    Parts(intZeile) = Nothing
                End If

                rsDatenAdo.MoveNext()
                intZeile = intZeile + 1
            Loop
            rsDatenAdo.Close()
            rsDatenAdo = Nothing
        End If


        Dim TString As String
        J = 0
        intSZahl = 0
        intTag = 0
        TString = ""
        dt = 0
        intDF = 0
        strQFd = ""
        intQd = 0
        QFd = 0
        dblTWAnteil = 0
        intQFdSum = 0
        intD = 0
        intQd20 = 0
        intE = 0
        intC = 0
        intMindestwert = Integer.MaxValue
        Dim TagesMindest(9) As Integer
        Dim strSpaltenwert As String
        Dim strM As String
        strSpaltenwert = ""
        strM = ""
        SString = ""


        ' ermitteln des Mindesttrockenwetterabflusses der in den ersten 10 Tagen auftritt.
        For intTag = 0 To 9
            ' The first ten daily flows are copied out and their minimum taken; TString is
            ' overwritten before it is read again.
            TagesMindest(intTag) = Parts(intTag)
        Next
        ' Mindestwert feststellen
        TString = CStr(TagesMindest.Min)

        ii = 0

        ' erneuter Schleifendurchlauf
        For i = 0 To intTage

            ' Grid row r always shows Parts(r - 1) as Qd. Column 5 gets the list of flows whose
            ' minimum becomes Qd min for that row.
            If (i <= 9) Then '0 bis 9
                intTag = 0
                Me.GridGMBY.Cells(0, i + 1).Value = (i + 1)
                ' Spalte1 Datumswerte
                Me.GridGMBY.Cells(1, i + 1).Value = Parts(i) & "" 'Tagesabfluß ausgehend von der tblBt und Kat
                ' Start-up rows have no ten-day history, so the window grows forward. Row 1 holds
                ' Parts(0..10), row 2 appends Parts(11), and row 10 ends at Parts(0..19).
                If i = 0 Then
                    strSpaltenwert = ""
                    ' Spalte 5 - 1. Datenspalte
                    For intTag = 0 To 10
                        If strSpaltenwert = "" Then
                            strSpaltenwert = Parts(intTag) & ""
                        Else
                            strSpaltenwert = strSpaltenwert & ";" & Parts(intTag) & ""
                        End If
                    Next
                    Me.GridGMBY.Cells(5, i + 1).Value = strSpaltenwert
                Else
                    strSpaltenwert = strSpaltenwert & ";" & Parts(10 + i) & ""
                    Me.GridGMBY.Cells(5, i + 1).Value = strSpaltenwert
                End If

            ElseIf (i > 9) And (i <= intTage - 10) Then '10 bis (365 - 10)
                ' Middle rows use a centred window of 21 flows, Parts(i-10) to Parts(i+10). For
                ' example, i = 50 fills row 51 with Parts(40..60).
                strSpaltenwert = ""
                TString = CStr(intMindestwert) 'min
                For intTag = (i - 10) To (i + 10)
                    If strSpaltenwert = "" Then
                        strSpaltenwert = Parts(intTag) & ""
                    Else
                        strSpaltenwert = strSpaltenwert & ";" & Parts(intTag) & ""
                    End If
                Next
                Me.GridGMBY.Cells(5, i + 1).Value = strSpaltenwert

                Me.GridGMBY.Cells(0, i + 1).Value = (i + 1)
                ' Spalte1 Datumswerte
                Me.GridGMBY.Cells(1, i + 1).Value = Parts(i) & "" 'Tagesabfluß ausgehend von der tblBt und Kat
            Else  '> intTage - 10


                TString = CStr(intMindestwert) 'min

                ' In the last ten days the window shrinks from the front instead. The first pass
                ' rewrites row i with the last centred window, trailing separator removed, and
                ' stores it in SString.
                If SString = "" Then

                    If strSpaltenwert.EndsWith(";") Then strSpaltenwert = Strings.Left(strSpaltenwert, Len(strSpaltenwert) - 1)
                    SString = strSpaltenwert
                    Me.GridGMBY.Cells(5, i).Value = SString
                    Me.GridGMBY.Cells(0, i).Value = i
                    Me.GridGMBY.Cells(1, i).Value = Parts(i - 1) & ""
                Else
                    strM = ""
                    ii = 1
                    DTPText = ""
                    ' Spaltenwert tagesweise ausgeben

                    Parameter = Split(SString, ";")
                    ' Starting at index 1 copies every entry except the first. With 365 days, row
                    ' 356 holds Parts(345..365), row 357 holds Parts(346..365) and row 365 holds
                    ' Parts(354..365).
                    For J = 0 To Parameter.Length

                        If ii <= Parameter.Length - 1 Then
                            DTPText = Trim(Parameter(ii))
                            If strM = "" Then
                                strM = strM & DTPText & ""
                            Else
                                strM = strM & ";" & DTPText & ""
                            End If
                        End If
                        ii = ii + 1
                    Next

                    ' Kontrolle der abarbeitung für Deubbugin
                    intTagStr = strM.Length

                    If strM.EndsWith(";") Then strM = Strings.Left(strM, Len(strM) - 1)


                    ' Unlike the other branches this writes row i, not i + 1, and keeps row r
                    ' paired with Parts(r - 1).
                    Me.GridGMBY.Cells(5, i).Value = strM
                    Me.GridGMBY.Cells(0, i).Value = i
                    Me.GridGMBY.Cells(1, i).Value = Parts(i - 1) & ""
                    SString = strM


                End If
            End If
        Next


        strSpaltenwert = ""
        MW = 0
        ' MW is the yearly sum of all numeric daily flows; it is the fallback yearly wastewater
        ' volume when TextBox2 is not numeric.
        For i = 0 To intTage - 1
            DTPText = Me.GridGMBY.Cells(1, i + 1).Value
            If IsNumeric(DTPText) Then
                MW = MW + CInt(DTPText)
            End If
        Next

        ' Second pass over each day row: rows without window text or without a numeric flow keep
        ' columns 2 to 4 empty.
        For i = 0 To intTage - 1
            TString = intMindestwert.ToString
            ' Schleife für Errechnung des Mindestwertes aus der tabellarischen Aufstellung
            strSpaltenwert = Me.GridGMBY.Cells(5, i + 1).Value & ""
            If Not strSpaltenwert = "" Then
                Parameter = Split(strSpaltenwert, ";")
                If IsNumeric(Parts(i)) Then
                    ' Wert für Feld [Qd min]
                    For J = 0 To Parameter.Length - 1

                        If IsNumeric(Parameter(J)) Then
                            ' Qd min starts at Integer.MaxValue and takes the smallest numeric
                            ' window entry; empty entries are skipped.
                            intSZahl = Parameter(J)
                            If intSZahl <= CInt(TString) Then
                                TString = intSZahl.ToString
                            End If
                        End If
                    Next

                    ' Counts rows with a numeric daily flow; shown later as the number of valid
                    ' values.
                    intGültWert = intGültWert + 1

                    ' Qd min20 is the window minimum times 1.2, rounded to a whole number, e.g.
                    ' 833 becomes 999.6 and is shown as 1000.
                    Me.GridGMBY.Cells(2, i + 1).Value = TString
                    ' Wert für Feld [Qd min20]
                    Me.GridGMBY.Cells(3, i + 1).Value = Format(CDbl(TString) * 1.2, "0")
                    ' Kontrolle und Errechnung für Feld 4 - Qf,d
                    intD = Me.GridGMBY.Cells(1, i + 1).Value
                    intE = Me.GridGMBY.Cells(3, i + 1).Value
                    ' A non-numeric TextBox2 is overwritten with MW, so the yearly volume shown
                    ' and used below is then the summed daily flows.
                    If IsNumeric(Me.TextBox2.Text) Then
                        intC = CInt(Me.TextBox2.Text)
                    Else
                        Me.TextBox2.Text = MW.ToString
                        intC = CInt(TextBox2.Text)
                    End If

                    ' A day counts as dry weather when its flow does not exceed Qd min20. Qf,d
                    ' subtracts the mean daily wastewater share, e.g. Qd 1000 with 73000 m³/a over
                    ' 365 days gives 1000 - 200 = 800.
                    If intD <= intE Then
                        strQFd = (intD - (intC / (intTage))).ToString
                        Me.GridGMBY.Cells(4, i + 1).Value = Format(CInt(strQFd), "0").ToString
                    End If
                End If
            End If

        Next

        intTW20 = 0
        QFd = 0
        intQFdSum = 0

        intTW20 = 0
        ' Only rows 9 to intTage-10 are totalled. QFd counts dry days, intQFdSum sums their Qf,d,
        ' and intTW20 sums their Qd.
        For i = 9 To intTage - 10
            ' summieren der gültigen Qf,d werte
            strQFd = Me.GridGMBY.Cells(4, i).Value & ""
            If IsNumeric(strQFd) Then
                QFd = QFd + 1
                intQFdSum = intQFdSum + CInt(strQFd)
                intTW20 = intTW20 + CInt(Me.GridGMBY.Cells(1, i).Value)
            End If
        Next
        ' intQd is the rounded mean Qf,d of the dry days; it stays 0 when there are none or their
        ' sum is 0.
        If Not (QFd = 0) And Not (intQFdSum = 0) Then
            'finden des Anwertwertes summe von den gültigen werten [i] / Anzahl aller gültigen [i]
            intQd = CInt(intQFdSum / QFd)
        End If

        intDF = intQd * intTage

        ' Multiplying both terms by intTage cancels, so dt is mean Qf,d over mean dry-day Qd in
        ' percent. For example, 100 dry days summing 60000 and 90000 give 600 / 900 × 100 = 66.7
        ' %.
        dt = (intDF / (intTW20 / QFd * intTage) * 100)

        ' Rounded to one decimal through its display text; this value is what gets stored.
        dblTWAnteil = CDbl(Format(dt, "0.0"))


        lbGMBYJahr.Text = udDTPWeitere.Value.ToString
        lbGMBYAnzGültigeWerte.Text = intGültWert.ToString
        ' Labels show the year, the valid-day count, the yearly volume used, the number of dry
        ' days, the dry-day flow total and the share.
        lbGMBYSWAbfluss.Text = intC.ToString & " m³/a"
        lbGMBYAnzTWTageErg.Text = QFd.ToString
        lbGMBYFWAbflussErg.Text = intTW20.ToString & " m³/a"
        lbGMBYTWAnteilErg.Text = Format(dt, "0.0") & " %"


        rsFDAdo.Close()
        rsFDAdo = dbOpenRsTBL(Cn, "tblFW", CursorTypeEnum.adOpenDynamic, LockTypeEnum.adLockOptimistic, CursorLocationEnum.adUseClient)
        If Not rsFDAdo.EOF Then rsFDAdo.MoveFirst()
        ' tblFW is reopened and searched again for the selected year before the share is saved.
        rsFDAdo.Find("fwJahr = '" & strJahre & "' ")

        If Sprache = "e" Then
            dt = Replace(CStr(dt), ".", ",")
        Else
            dt = Replace(CStr(dt), ",", ".")
        End If


        ' The share is written into the existing year row, or a new row is added with the year and
        ' the share.
        If Not rsFDAdo.EOF Then
            rsFDAdo.Fields("FWAnteilGM").Value = dblTWAnteil.ToString
            rsFDAdo.Update()
        Else
            rsFDAdo.AddNew()
            rsFDAdo.Fields("fwJahr").Value = strJahre
            rsFDAdo.Fields("FWAnteilGM").Value = dblTWAnteil.ToString
            rsFDAdo.Update()
        End If
        rsFDAdo.Close()
        rsFDAdo = Nothing


        Dim i0 As Int32
        i0 = 0

        ' Chart is rebuilt from scratch: one area and three series, addressed below by index 0 to
        ' 2.
        Me.CharGMBY.ChartAreas.Clear()
        Me.CharGMBY.Series.Clear()

        ' add new ChartArea & series
        Me.CharGMBY.ChartAreas.Add(1)
        Me.CharGMBY.Series.Add(1)
        Me.CharGMBY.Series.Add(2)
        Me.CharGMBY.Series.Add(3)


        ' zuordnung der Achsenbeschriftung
        CharGMBY.ChartAreas(0).AxisY.Title = "m³/d"
        CharGMBY.ChartAreas(0).AxisX.Title = "Tage"
        ' X axis counts days with a gridline every 50 days.
        CharGMBY.ChartAreas(0).AxisX.Interval = 50


        ' Zuordnung der Daten
        'zeichnen des Graphen
        Me.CharGMBY.Series(0).Color = Color.Black
        ' Series 0 plots the daily flow as black points, series 1 Qd min20 as a red spline, and
        ' series 2 Qf,d as sky-blue points.
        Me.CharGMBY.Series(0).LegendText = "Qd = täglicher Abfluss"
        Me.CharGMBY.Series(0).ChartType = DataVisualization.Charting.SeriesChartType.Point
        Me.CharGMBY.Series(0).BorderWidth = 1

        Me.CharGMBY.Series(1).Color = Color.Red
        Me.CharGMBY.Series(1).LegendText = "Qd min20 = 20% erhöhter täglicher Abfluss"
        Me.CharGMBY.Series(1).ChartType = DataVisualization.Charting.SeriesChartType.Spline
        Me.CharGMBY.Series(1).BorderWidth = 2

        Me.CharGMBY.Series(2).Color = Color.SkyBlue
        Me.CharGMBY.Series(2).LegendText = "QF,d = Fremdwasserabfluss"
        Me.CharGMBY.Series(2).ChartType = DataVisualization.Charting.SeriesChartType.Point
        Me.CharGMBY.Series(2).BorderWidth = 1

        ' Grafik füllen, Tagesabfluß
        For ii = 1 To intTage - 1
            ' x is the grid row number, i.e. day number, so points stay aligned with the grid even
            ' when a day is skipped.
            i0 = i0 + 1
            DTPText = ""
            DTPText = Me.GridGMBY.Cells(1, ii).Value
            ' Each series gets a point only where its grid cell is numeric, so Qf,d appears only
            ' on dry days.
            If IsNumeric(DTPText) Then _
                Me.CharGMBY.Series(0).Points.AddXY(i0, CDbl(DTPText))

            DTPText = Me.CharGMBY.Series.Count

            ' Grafik füllen, Mindesttrockenwetterabfluß
            DTPText = ""
            DTPText = Me.GridGMBY.Cells(3, ii).Value
            If IsNumeric(DTPText) Then _
                Me.CharGMBY.Series(1).Points.AddXY(i0, CDbl(DTPText))

            ' Grafik füllen, QF,d
            DTPText = ""
            DTPText = Me.GridGMBY.Cells(4, ii).Value
            If IsNumeric(DTPText) Then _
                Me.CharGMBY.Series(2).Points.AddXY(i0, CDbl(DTPText))

        Next

    End Sub
End Class
