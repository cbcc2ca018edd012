Imports System.Windows.Forms.DataVisualization.Charting

' Grafik / GrafikTB: the chart of the ticked parameters (ListView1: Parameter, DBNr, KatID, Einheit, Sum)
' with the options of the form, and their figures in GridGrafik (row 0 header, one row per parameter,
' ten columns as frmPE.Auswertung_Drucken prints them).
Partial Public Class frmAuswertung

    ''' <summary>Month (udMonatsZahl/udMonatJahrAW) or year (udJahrAW) from the plant database; the comparison year in Chart2.</summary>
    Sub Grafik()
        Dim Von, Bis As Date
        Dim Titel As String
        If RBJahr.Checked Then
            Von = New Date(CInt(udJahrAW.Value), 1, 1) : Bis = Von.AddYears(1)
            Titel = If(Sprache = "e", "Year ", "Jahr ")
        Else
            Von = New Date(CInt(udMonatJahrAW.Value), CInt(udMonatsZahl.Value), 1) : Bis = Von.AddMonths(1)
            Titel = Format(Von, "MMMM") & " "
        End If
        Zeichnen(Chart1, Titel & Von.Year, Von, Bis, False, True)
        SplitContainer3.Panel2Collapsed = Not GrafikVergleichFlag
        If GrafikVergleichFlag Then
            Dim Jahre As Integer = CInt(udDTPJahr2AW.Value) - Von.Year
            Zeichnen(Chart2, Titel & Von.AddYears(Jahre).Year, Von.AddYears(Jahre), Bis.AddYears(Jahre), False, False)
        End If
    End Sub

    ''' <summary>The day of DTPTag from the daily-report database (one table per DBNr, DatumZeit as OA date).</summary>
    Sub GrafikTB()
        Dim Von As Date = DTPTag.Value.Date
        SplitContainer3.Panel2Collapsed = True
        Zeichnen(Chart1, Format(Von, "dd.MM.yyyy"), Von, Von.AddDays(1), True, True)
    End Sub

    ' Text from the databases (comma or dot as decimal separator) as a number; Nothing when it is none.
    Private Shared Function Zahl(ByVal s As String) As Double?
        Dim d As Double
        If Double.TryParse(Replace(Trim(s), ",", "."), Globalization.NumberStyles.Float, Globalization.CultureInfo.InvariantCulture, d) Then Return d
        Return Nothing
    End Function

    ''' <summary>The values of one ticked parameter between Von and Bis: X the date (and time), Y the value.</summary>
    Private Function Werte(ByVal lvi As ListViewItem, ByVal Von As Date, ByVal Bis As Date, ByVal TB As Boolean) As List(Of KeyValuePair(Of Date, Double))
        Dim Liste As New List(Of KeyValuePair(Of Date, Double))
        Dim DBNr As String = lvi.SubItems(1).Text
        Dim rs As ADODB.Recordset
        Dim x, y As Double?
        Dim Letzter As Double? = Nothing
        Try
            If TB Then
                rs = dbOpenRs(CnTB, "SELECT * FROM " & DBNr & " ORDER BY DatumZeit")
            Else
                rs = dbOpenRs(Cn, "SELECT DatumWert, [" & DBNr & "] FROM " & lvi.SubItems(2).Text & " ORDER BY DatumWert")
            End If
        Catch ex As Exception
            Return Liste ' no data table for this parameter (yet)
        End Try
        Do While Not rs.EOF
            ' the days from Von to before Bis (DatumWert: the day as OA date)
            x = Zahl(rs.Fields("DatumWert").Value & "")
            If Not x.HasValue OrElse x.Value < CLng(Von.ToOADate) OrElse x.Value >= CLng(Bis.ToOADate) Then rs.MoveNext() : Continue Do
            If TB Then
                ' DatumZeit: the time of the reading as date text
                Dim Zeit As String = rs.Fields("DatumZeit").Value & ""
                x = If(IsDate(Zeit), CDate(Zeit).ToOADate, Zahl(Zeit)) : y = Zahl(rs.Fields("Wert").Value & "")
            Else
                y = Zahl(rs.Fields(DBNr).Value & "")
            End If
            ' "0 = letzter Wert": an empty or zero value takes the last value there was
            If CBNullWert.Checked AndAlso (Not y.HasValue OrElse y.Value = 0) Then y = Letzter
            If x.HasValue AndAlso y.HasValue Then
                Liste.Add(New KeyValuePair(Of Date, Double)(Date.FromOADate(x.Value), y.Value))
                Letzter = y
            End If
            rs.MoveNext()
        Loop
        rs.Close()
        Return Liste
    End Function

    ' A limit of the parameter from tblBt (eGrenzwertMax, eGrenzwertMin, eGrenzwertMaxTW).
    Private Function Grenzwert(ByVal DBNr As String, ByVal Feld As String) As Double?
        Dim rs As ADODB.Recordset = dbOpenRs(Cn, "SELECT * FROM tblBt")
        Dim g As Double? = Nothing
        If Not rs.EOF Then rs.Find("DBNr = '" & DBNr & "'")
        If Not rs.EOF Then g = Zahl(rs.Fields(Feld).Value & "")
        rs.Close()
        Return g
    End Function

    ' A horizontal line across the plot (mean, percentile, limits).
    Private Shared Sub Linie(ByVal a As ChartArea, ByVal Wert As Double, ByVal Farbe As Color, ByVal Text As String)
        a.AxisY.StripLines.Add(New StripLine With {.IntervalOffset = Wert, .BorderColor = Farbe, .BorderWidth = 2,
                               .BorderDashStyle = ChartDashStyle.Dash, .Text = Text & " " & Wert, .ForeColor = Farbe})
    End Sub

    ''' <summary>Draws one chart of the ticked parameters for the time from Von to Bis; MitTabelle fills GridGrafik too.</summary>
    Private Sub Zeichnen(ByVal Ch As Chart, ByVal Titel As String, ByVal Von As Date, ByVal Bis As Date, ByVal TB As Boolean, ByVal MitTabelle As Boolean)
        Dim Typen() As SeriesChartType = {SeriesChartType.Line, SeriesChartType.Spline, SeriesChartType.Column, SeriesChartType.Bar,
                                          SeriesChartType.Area, SeriesChartType.SplineArea, SeriesChartType.Point, SeriesChartType.StepLine}
        Dim Params As New List(Of ListViewItem)
        Dim Daten As New Dictionary(Of ListViewItem, List(Of KeyValuePair(Of Date, Double)))
        Dim Alle As New List(Of Double)
        Dim i As Integer

        Ch.ChartAreas.Clear()
        Ch.Series.Clear()
        Ch.Titles.Clear()
        Ch.Legends.Clear()
        FarbenSpiel()
        Ch.Palette = Chart1.Palette

        Dim a As New ChartArea("ChartArea1")
        Ch.ChartAreas.Add(a)
        Ch.Legends.Add(New Legend With {.Name = "Legend1", .Docking = Docking.Bottom, .Alignment = StringAlignment.Center,
                                        .Font = New Font("Microsoft Sans Serif", 9.0!, FontStyle.Bold)})
        Ch.Titles.Add(New Title(Titel) With {.Font = New Font("Microsoft Sans Serif", 10.0!, FontStyle.Bold)})
        a.Area3DStyle.Enable3D = CB3D.Checked
        a.Area3DStyle.Inclination = TrackBar1.Value
        a.AxisY.IsLogarithmic = CBLog.Checked
        a.AxisY.IsInterlaced = CBZebra.Checked
        a.AxisY.InterlacedColor = Color.FromArgb(240, 240, 240)
        a.AxisX.MajorGrid.LineColor = Color.Gainsboro
        a.AxisY.MajorGrid.LineColor = Color.Gainsboro
        a.AxisX.LabelStyle.Format = If(TB, "HH:mm", If(RBJahr.Checked, "MMM", "dd."))
        ' a day's value in the middle of its day (the columns of the first and last day whole)
        a.AxisX.Minimum = Von.ToOADate - If(TB, 0, 0.5)
        a.AxisX.Maximum = Bis.ToOADate - If(TB, 0, 0.5)
        If TB AndAlso Not cbGanzenTagTB.Checked Then a.AxisX.Minimum = Double.NaN : a.AxisX.Maximum = Double.NaN
        ' Zoom (year view): a slider above 1 shows 30 days from that day of the year on
        If RBJahr.Checked AndAlso Not TB AndAlso TrackBarZoom.Value > 1 Then
            a.AxisX.Minimum = Von.AddDays(TrackBarZoom.Value - 1).ToOADate
            a.AxisX.Maximum = a.AxisX.Minimum + 30
            a.AxisX.LabelStyle.Format = "dd.MM."
        ElseIf RBJahr.Checked AndAlso Not TB Then
            a.AxisX.IntervalType = DateTimeIntervalType.Months : a.AxisX.Interval = 1
        End If
        a.CursorX.IsUserSelectionEnabled = True

        For Each lvi As ListViewItem In ListView1.CheckedItems
            Params.Add(lvi)
            Daten(lvi) = Werte(lvi, Von, Bis, TB)
            Alle.AddRange(Daten(lvi).Select(Function(p) p.Value))
        Next
        ' the larger parameters first, so they do not hide the smaller ones
        Params = Params.OrderByDescending(Function(p) If(Daten(p).Count = 0, 0, Daten(p).Average(Function(w) w.Value))).ToList()

        For Each lvi In Params
            Dim s As New Series(lvi.Text)
            s.ChartArea = "ChartArea1"
            s.Legend = "Legend1"
            s.LegendText = lvi.Text & If(lvi.SubItems(3).Text <> "", " [" & lvi.SubItems(3).Text & "]", "")
            s.ChartType = Typen(Math.Max(0, Math.Min(7, ComboDiaTyp.SelectedIndex)))
            s.XValueType = If(TB, ChartValueType.DateTime, ChartValueType.Date)
            s.BorderWidth = 2
            s.IsValueShownAsLabel = CBWerteAnzeigen.Checked
            s.ToolTip = lvi.Text & ": #VALY"
            If s.ChartType = SeriesChartType.Line OrElse s.ChartType = SeriesChartType.Spline Then s.MarkerStyle = MarkerStyle.Circle
            Ch.Series.Add(s)
            For Each p In Daten(lvi)
                i = s.Points.AddXY(p.Key, p.Value)
                ' a logarithmic axis has no place for zero or less
                If CBLog.Checked AndAlso p.Value <= 0 Then s.Points(i).IsEmpty = True
            Next
            ' moving mean over NumericUpDown2 values (GM)
            If CBGM.Checked AndAlso Daten(lvi).Count > 0 Then
                Dim n As Integer = CInt(NumericUpDown2.Value)
                Dim gm As New Series("GM " & lvi.Text) With {.ChartArea = "ChartArea1", .Legend = "Legend1", .ChartType = SeriesChartType.Line,
                                                             .BorderWidth = 2, .BorderDashStyle = ChartDashStyle.Dot, .Color = Color.Black}
                gm.LegendText = "GM" & n & " " & lvi.Text
                For i = 0 To Daten(lvi).Count - 1
                    Dim Anfang As Integer = Math.Max(0, i - n + 1)
                    gm.Points.AddXY(Daten(lvi)(i).Key, Daten(lvi).Skip(Anfang).Take(i - Anfang + 1).Average(Function(w) w.Value))
                Next
                Ch.Series.Add(gm)
            End If
        Next

        ' lines: the mean of all parameters, the percentile and the limits of the first parameter
        If CBLinieiM.Checked AndAlso Alle.Count > 0 Then Linie(a, Math.Round(Alle.Average(), 2), Color.DarkGreen, If(Sprache = "e", "Average", "Mittelwert"))
        If Params.Count > 0 Then
            Dim Erster = ListView1.CheckedItems(0)
            Dim Werte1 = Daten(Erster).Select(Function(p) p.Value).OrderBy(Function(w) w).ToList()
            If CBLinie85.Checked AndAlso Werte1.Count > 0 Then Linie(a, Perzentil(Werte1), Color.Purple, TB85.Text & "%")
            Dim gMax = Grenzwert(Erster.SubItems(1).Text, "eGrenzwertMax")
            Dim gMin = Grenzwert(Erster.SubItems(1).Text, "eGrenzwertMin")
            Dim gTW = Grenzwert(Erster.SubItems(1).Text, "eGrenzwertMaxTW")
            If CBLinieGrenzwertMax.Checked AndAlso gMax.HasValue Then Linie(a, gMax.Value, Color.Red, "Max")
            If CBLinieGrenzwertMin.Checked AndAlso gMin.HasValue Then Linie(a, gMin.Value, Color.Blue, "Min")
            If CBLinieGrenzwertMaxTW.Checked AndAlso gTW.HasValue Then Linie(a, gTW.Value, Color.Orange, "MaxTW")
            ' values over the dry-weather limit in yellow
            If cbTWGelbEinfarben.Checked AndAlso gTW.HasValue AndAlso Ch.Series.FindByName(Erster.Text) IsNot Nothing Then
                For Each p In Ch.Series(Erster.Text).Points
                    If Not p.IsEmpty AndAlso p.YValues(0) > gTW.Value Then p.Color = Color.Gold
                Next
            End If
        End If

        If MitTabelle Then Tabelle(Params, Daten)
        Ch.Invalidate()
    End Sub

    ' The TB85 percentile of the sorted values (nearest rank).
    Private Function Perzentil(ByVal Sortiert As List(Of Double)) As Double
        Dim p As Double = If(IsNumeric(TB85.Text), CDbl(TB85.Text), 85)
        Return Sortiert(Math.Max(0, Math.Min(Sortiert.Count - 1, CInt(Math.Ceiling(p / 100 * Sortiert.Count)) - 1)))
    End Function

    ''' <summary>GridGrafik: header row and per parameter unit, count, min, max, mean, sum, percentile, limits.</summary>
    Private Sub Tabelle(ByVal Params As List(Of ListViewItem), ByVal Daten As Dictionary(Of ListViewItem, List(Of KeyValuePair(Of Date, Double))))
        Dim Kopf() As String = {"Parameter", "Einheit", "Anzahl", "Min", "Max", "Mittelwert", "Summe", TB85.Text & "%", "Grenzwert Max", "Grenzwert Min"}
        If Sprache = "e" Then Kopf = {"Parameter", "Unit", "Count", "Min", "Max", "Average", "Sum", TB85.Text & "%", "Limit max", "Limit min"}
        Dim k, l As Integer
        GridGrafik.Cols.Clear()
        GridGrafik.Rows.Clear()
        GridGrafik.AddCols(10)
        GridGrafik.AddRows(Params.Count + 1)
        GridGrafik.Rows(0).Fixed = True
        For k = 0 To 9
            GridGrafik.Cols(k).Width = If(k = 0, 150, 65) ' frmPE prints 3.5 times as wide: the ten columns fit an A4 page across
            GridGrafik.Cells(k, 0).Value = Kopf(k)
        Next
        For l = 1 To Params.Count
            Dim lvi = Params(l - 1)
            Dim w = Daten(lvi).Select(Function(p) p.Value).ToList()
            GridGrafik.Cells(0, l).Value = lvi.Text
            GridGrafik.Cells(1, l).Value = lvi.SubItems(3).Text
            GridGrafik.Cells(2, l).Value = w.Count.ToString
            If w.Count > 0 Then
                GridGrafik.Cells(3, l).Value = w.Min().ToString
                GridGrafik.Cells(4, l).Value = w.Max().ToString
                GridGrafik.Cells(5, l).Value = Math.Round(w.Average(), 2).ToString
                GridGrafik.Cells(6, l).Value = If(lvi.SubItems(4).Text = "Sum", w.Sum().ToString, "")
                GridGrafik.Cells(7, l).Value = Perzentil(w.OrderBy(Function(x) x).ToList()).ToString
            End If
            Dim gMax = Grenzwert(lvi.SubItems(1).Text, "eGrenzwertMax"), gMin = Grenzwert(lvi.SubItems(1).Text, "eGrenzwertMin")
            GridGrafik.Cells(8, l).Value = If(gMax.HasValue, gMax.Value.ToString, "")
            GridGrafik.Cells(9, l).Value = If(gMin.HasValue, gMin.Value.ToString, "")
        Next
    End Sub

End Class
