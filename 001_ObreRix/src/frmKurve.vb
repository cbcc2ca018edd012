' Draws one chart series from row 1 of frmBericht.ArrKurvenDaten, titled with a parameter name and
' unit. The caller sets the public kurv fields before the form loads, because Load reads them to
' choose the chart type and the number of points. frmMain.DSF picks the X-axis range. Clicking the
' chart closes the form.
Imports ADODB
Imports System.Windows.Forms.DataVisualization.Charting

Public Class frmKurve

    Public Cn As ADODB.Connection
    Public rsFDAdo As Recordset, rsFDAdo2 As Recordset, rsFDAdoRep As Recordset
    Public rsDatenAdo As Recordset, rsDatenAdo2 As Recordset, rsBtAdo As Recordset, rsBtAdo2 As Recordset, rsBtAdo3 As Recordset
    Public rsTB As Recordset, rsKAAdo As Recordset, rsAenderung As Recordset, rsDaBay As Recordset

    ''' <summary>
    ''' These fields are read only in frmKurve_Load, so they must be set before the form is shown.
    ''' kurvMaxTage bounds the array loop for the monthly and default report kinds.
    ''' </summary>
    Public kurvParameter As String
    Public kurvEinheit As String
    Public kurvSpalteStattLinie As Boolean
    Public kurvMaxTage As Integer
    Public kurvMonatstage As Integer

    ''' <summary>
    ''' CursorLocation is set before Open because ADO fixes a recordset's cursor location when it is
    ''' opened. By default the recordset is client-side, dynamic and optimistic.
    ''' </summary>
    Public Function dbOpenRs(ByVal oConn As ADODB.Connection, ByVal sSQL As String, _
    Optional ByVal CursorType As ADODB.CursorTypeEnum = ADODB.CursorTypeEnum.adOpenDynamic, _
    Optional ByVal LockType As ADODB.LockTypeEnum = ADODB.LockTypeEnum.adLockOptimistic, _
    Optional ByVal CursorLocation As ADODB.CursorLocationEnum = ADODB.CursorLocationEnum.adUseClient) As ADODB.Recordset

        dbOpenRs = New ADODB.Recordset
        With dbOpenRs
            .CursorLocation = CursorLocation
            .Open(sSQL, oConn, CursorType, LockType)
        End With
    End Function

    Private Sub frmKurve_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim i As Integer = 0, Max As Integer = 0, j As Integer = 0, WertStr As String, er As Exception, jj As Integer


        Me.BringToFront()

        ' Everything is cleared and exactly one title, area and series is added, so index 0 always
        ' refers to the objects configured below.
        ChartKurve.ChartAreas.Clear()
        ChartKurve.Series.Clear()
        ChartKurve.Titles.Clear()
        ChartKurve.Legends.Clear()


        ChartKurve.Titles.Add(1)
        ChartKurve.ChartAreas.Add(1)
        ChartKurve.Series.Add(1)
        ChartKurve.Titles(0).Text = kurvParameter & "  [" & kurvEinheit & "]"
        ChartKurve.Titles(0).Font = New Font("Microsoft Sans Serif", 8, FontStyle.Bold)

        If kurvSpalteStattLinie = False Then
            ChartKurve.Series(0).ChartType = SeriesChartType.Spline
        Else
            ChartKurve.Series(0).ChartType = SeriesChartType.Column
        End If

        ChartKurve.ChartAreas(0).AxisX.Minimum = 0

        ' Max is both the last array index read and, for most report kinds, the axis span. For
        ' example, JB12 gives an axis maximum of 12.9 and reads indexes 0 to 12. The default
        ' branch fixes the axis at 31.9 but still reads up to kurvMaxTage.
        If frmMain.DSF = "Monatsbericht_Standard" Then
            ChartKurve.ChartAreas(0).AxisX.Maximum = kurvMaxTage + 0.9
            Max = kurvMaxTage
        ElseIf frmMain.DSF = "JB365" Then
            ChartKurve.ChartAreas(0).AxisX.Maximum = 366.9
            Max = 366
        ElseIf frmMain.DSF = "JB12" Or frmMain.DSF = "JB12KA" Then
            ChartKurve.ChartAreas(0).AxisX.Maximum = 12.9
            Max = 12
        Else
            ChartKurve.ChartAreas(0).AxisX.Maximum = 31.9
            Max = kurvMaxTage
        End If


        ChartKurve.ChartAreas(0).AxisY.IntervalAutoMode = IntervalAutoMode.VariableCount
        ChartKurve.ChartAreas(0).AxisX.IntervalAutoMode = IntervalAutoMode.VariableCount
        ChartKurve.ChartAreas(0).AxisY.MajorGrid.Enabled = True
        ChartKurve.ChartAreas(0).AxisX.MajorGrid.Enabled = True

        ' This counts the strictly positive numeric values, such as 200 for a yearly JB365 report.
        ' That count j decides below whether point labels are shown at all.
        For jj = 0 To Max
            WertStr = frmBericht.ArrKurvenDaten(1, jj)
            If IsNumeric(WertStr) = True Then
                If CDbl(WertStr) > 0 Then
                    j = j + 1
                End If
            End If
        Next

        For i = 0 To Max
            WertStr = frmBericht.ArrKurvenDaten(0, i)
            WertStr = frmBericht.ArrKurvenDaten(1, i)
            ' Any exception for a point is swallowed and the loop moves on. A non-numeric value
            ' adds no point, leaving a gap at that X position.
            Try
                ChartKurve.Series(0).IsValueShownAsLabel = True
                ChartKurve.Series(0).Color = Color.DarkRed
                ChartKurve.Series(0).BorderWidth = 3
                If IsNumeric(WertStr) = True Then
                    ChartKurve.Series(0).Points.AddXY(i + 1, CDbl(WertStr))
                    ' The last added point is day i, even when earlier values were skipped.
                    If WertStr = "0" Or j > 100 Then
                        ChartKurve.Series(0).Points(ChartKurve.Series(0).Points.Count - 1).Label = " "
                    Else
                        ChartKurve.Series(0).Points(ChartKurve.Series(0).Points.Count - 1).Label = WertStr
                    End If
                End If
            Catch er
            End Try

            ChartKurve.ChartAreas(0).AxisX.LabelAutoFitMaxFontSize = 10

        Next

    End Sub

    ''' <summary>
    ''' A click anywhere on the chart closes the form.
    ''' </summary>
    Private Sub ChartKurve_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ChartKurve.Click
        Me.Close()
    End Sub

End Class
