Imports System.Reflection
Imports System.Windows.Forms
Imports System.Windows.Forms.DataVisualization.Charting
Imports Xunit

' frmAuswertung on the demo plant with a month of data for two parameters: ticking them draws the
' month chart (Grafik) whose series hold the entered values, and GridGrafik holds their figures.
Public Class AuswertungTests
    Private ReadOnly Dir As String = IO.Path.Combine(IO.Path.GetTempPath(), "obrerix-auswertung-" & Guid.NewGuid().ToString("N"))
    Private Shared Db As String ' the demo plant and its month of data: once per test process (one registry)

    Public Sub New()
        IO.Directory.CreateDirectory(Dir)
        Threading.Thread.CurrentThread.CurrentCulture = New Globalization.CultureInfo("de-DE")
        If Db IsNot Nothing Then Return
        Db = DemoStart.Demo(Dir)
        Dim cn As New ADODB.Connection
        cn.Provider = "Microsoft.Jet.OLEDB.4.0"
        cn.Properties("Data Source").Value = Db
        cn.Open()
        cn.Execute("ALTER TABLE tblDaten ADD COLUMN AW1 TEXT")
        cn.Execute("ALTER TABLE tblDaten ADD COLUMN AW2 TEXT")
        cn.Execute("INSERT INTO tblBt (DBNr, KatID, Kategorien, Parameter, eEinheit, ParKatSort, eGrenzwertMax) VALUES ('AW1','tblDaten','Zulauf','Zulaufmenge','m3','1','140')")
        cn.Execute("INSERT INTO tblBt (DBNr, KatID, Kategorien, Parameter, eEinheit, ParKatSort) VALUES ('AW2','tblDaten','Zulauf','CSB','mg/l','2')")
        For d = 1 To 31
            cn.Execute("INSERT INTO tblDaten (DatumWert, AW1, AW2) VALUES ('" & CLng(New Date(2024, 3, d).ToOADate) & "', '" & (100 + d) & "', '" & d & ",5')")
        Next
        cn.Close()
    End Sub

    Private Shared Function Feld(Of T As Control)(f As Form, Name As String) As T
        Return CType(f.Controls.Find(Name, True)(0), T)
    End Function

    <Fact>
    Public Sub TickedParametersGiveTheMonthChart()
        Dim f As New ObreRix.frmAuswertung
        f.Show()
        Application.DoEvents() ' Shown lists the parameters
        Feld(Of RadioButton)(f, "RBMonat").Checked = True
        Feld(Of NumericUpDown)(f, "udMonatJahrAW").Value = 2024
        Feld(Of NumericUpDown)(f, "udMonatsZahl").Value = 3
        Feld(Of CheckBox)(f, "CBLinieGrenzwertMax").Checked = True
        Dim lv = Feld(Of ListView)(f, "ListView1")
        For Each i As ListViewItem In lv.Items
            If i.SubItems(1).Text = "AW1" OrElse i.SubItems(1).Text = "AW2" Then i.Checked = True ' ItemChecked draws
        Next
        f.GetType().GetMethod("udMonatsZahl_MouseUp", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(f, New Object() {Nothing, Nothing})

        Dim ch = Feld(Of Chart)(f, "Chart1")
        Dim s1 = ch.Series("Zulaufmenge"), s2 = ch.Series("CSB")
        Assert.Equal(Enumerable.Range(1, 31).Select(Function(d) 100.0 + d), s1.Points.Select(Function(p) p.YValues(0)))
        Assert.Equal(Enumerable.Range(1, 31).Select(Function(d) d + 0.5), s2.Points.Select(Function(p) p.YValues(0)))
        Assert.Equal(New Date(2024, 3, 31).ToOADate, s1.Points.Last.XValue)
        Assert.Equal(140.0, ch.ChartAreas(0).AxisY.StripLines(0).IntervalOffset) ' limit line of the first parameter
        Dim g = Feld(Of dalneVia.Grid)(f, "GridGrafik")
        Assert.Equal("Zulaufmenge", g.Cells(0, 1).Value)
        Assert.Equal("131", g.Cells(4, 1).Value & "") ' max
        f.Close()
    End Sub

    ' The day view (GrafikTB) takes the readings of that day from the daily-report database, where
    ' DatumWert is the day and DatumZeit the time of the reading as date text (as frmBericht writes it).
    <Fact>
    Public Sub DayViewShowsTheReadingsOfTheDayFromTheDailyDatabase()
        Dim cn As New ADODB.Connection
        cn.Provider = "Microsoft.Jet.OLEDB.4.0"
        cn.Properties("Data Source").Value = DemoStart.Haupt().AuswDBPfadTB
        cn.Open()
        cn.Execute("CREATE TABLE IF NOT EXISTS AW1 (ID INTEGER PRIMARY KEY AUTOINCREMENT, dblDatumUhrzeit TEXT, DatumWert TEXT, DatumZeit TEXT, DBNr TEXT, Wert TEXT)")
        For Each z In {"14.03.2024 08:00:00;12,5", "14.03.2024 16:00:00;7,5", "15.03.2024 08:00:00;99"}
            cn.Execute("INSERT INTO AW1 (DatumWert, DatumZeit, DBNr, Wert) VALUES ('" & CLng(CDate(Split(z, ";")(0)).Date.ToOADate) & "', '" & Split(z, ";")(0) & "', 'AW1', '" & Split(z, ";")(1) & "')")
        Next
        cn.Close()
        Dim f As New ObreRix.frmAuswertung
        f.Show()
        Application.DoEvents()
        Feld(Of RadioButton)(f, "RBTag").Checked = True
        Feld(Of ListView)(f, "ListView1").Items.Cast(Of ListViewItem).First(Function(i) i.SubItems(1).Text = "AW1").Checked = True
        Feld(Of DateTimePicker)(f, "DTPTag").Value = New Date(2024, 3, 14) ' the day picked redraws

        Dim s = Feld(Of Chart)(f, "Chart1").Series("Zulaufmenge")
        Assert.Equal({12.5, 7.5}, s.Points.Select(Function(p) p.YValues(0)))
        Assert.Equal(New Date(2024, 3, 14, 16, 0, 0).ToOADate, s.Points(1).XValue, 6)
        f.Close()
    End Sub
End Class
