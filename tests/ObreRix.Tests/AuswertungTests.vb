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
        ' in the settings, category "Zulauf": "Zulaufmenge" (m3, no decimals, upper limit 140) and "CSB" (mg/l); a month
        ' template of both, and March 2024 typed into the month report
        Dim t = DemoStart.MsgBoxenSchliessen()
        Dim e As New ObreRix.frmErstellen
        e.Show()
        Application.DoEvents()
        ParameterAnlegen(e, "Zulauf", "Zulaufmenge", "CSB")
        Einstellen(e, "Zulaufmenge", Sub()
                                         e.ComboBox10.Text = "m3"
                                         e.UpDownNKS.Value = 0
                                         e.TextBox4.Text = "140"
                                     End Sub)
        Einstellen(e, "CSB", Sub() e.ComboBox10.Text = "mg/l")
        e.Close()
        Vorlage("Monat", "MB1")
        Vorlage("Tag", "TB1", "Zulaufmenge")
        Dim b = Monatsbericht("MB1", 2024, 3)
        For d = 1 To 31
            Eingabe(b, 1, d, CStr(100 + d))
            Eingabe(b, 2, d, d & ",5")
        Next
        b.Close()
        t.Stop()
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
            If {"Zulaufmenge", "CSB"}.Contains(i.Text) Then i.Checked = True ' ItemChecked draws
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

    ' The outline tree of the settings' categories (Button1_Click_1): each category row carries its own name, and
    ' only its own parameters as children ("Zulauf" has two; the next row is the next category).
    <Fact>
    Public Sub OutlineTreeNamesEachCategoryOverItsParameters()
        Dim f As New ObreRix.frmAuswertung
        f.Show()
        Application.DoEvents()
        Rufe(f, "Button1_Click_1")
        Dim g = Feld(Of dalneVia.Grid)(f, "GridGrafik")
        Assert.Equal({"Zulauf", "Zulaufmenge", "CSB"}, {g.Cells(0, 1).Value & "", g.Cells(0, 2).Value & "", g.Cells(0, 3).Value & ""})
        Assert.Equal(g.Rows(1).Outline.Level, g.Rows(4).Outline.Level)
        f.Close()
    End Sub

    ' A click on the up arrow of the month view's year, of the comparison year and of the year view's year redraws their chart.
    <Fact>
    Public Sub YearSpinnerArrowsRedrawTheirChart()
        Dim f As New ObreRix.frmAuswertung
        f.Show()
        Application.DoEvents()
        Feld(Of NumericUpDown)(f, "udJahrAW").Value = 2023
        Feld(Of RadioButton)(f, "RBMonat").Checked = True
        Feld(Of NumericUpDown)(f, "udMonatJahrAW").Value = 2023
        Feld(Of NumericUpDown)(f, "udMonatsZahl").Value = 3
        Feld(Of ListView)(f, "ListView1").Items.Cast(Of ListViewItem).First(Function(i) i.Text = "Zulaufmenge").Checked = True
        Feld(Of CheckBox)(f, "CBJahr2").Checked = True
        Feld(Of NumericUpDown)(f, "udDTPJahr2AW").Value = 2023
        ' each from 2023 to 2024, the year of the March values
        For Each u In {({"udMonatJahrAW", "Chart1"}), ({"udDTPJahr2AW", "Chart2"}), ({"udJahrAW", "Chart1"})}
            Dim Pfeile = Feld(Of NumericUpDown)(f, u(0)).Controls(0)
            For Each m In {&H201, &H202} ' the click as Mono's X11 layer hands it to the arrows: button down and up, at the up arrow
                Pfeile.GetType().GetMethod("WndProc", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(Pfeile, {Message.Create(Pfeile.Handle, m, 1, (2 << 16) Or Pfeile.Width \ 2)})
            Next
            Assert.Equal(Enumerable.Range(1, 31).Select(Function(d) 100.0 + d), Feld(Of Chart)(f, u(1)).Series("Zulaufmenge").Points.Select(Function(p) p.YValues(0)))
        Next
        f.Close()
    End Sub

    ' The day view (GrafikTB) takes the readings of that day from the daily-report database (typed into the day
    ' report of the template "TB1").
    <Fact>
    Public Sub DayViewShowsTheReadingsOfTheDayFromTheDailyDatabase()
        Dim t = DemoStart.MsgBoxenSchliessen()
        Dim b = Tagesbericht("TB1", New Date(2024, 3, 14))
        Ablesung(b, 4, New Date(2024, 3, 14, 8, 0, 0), "12,5")
        Ablesung(b, 5, New Date(2024, 3, 14, 16, 0, 0), "7,5")
        b.Close()
        b = Tagesbericht("TB1", New Date(2024, 3, 15))
        Ablesung(b, 4, New Date(2024, 3, 15, 8, 0, 0), "99")
        b.Close()
        t.Stop()
        Dim f As New ObreRix.frmAuswertung
        f.Show()
        Application.DoEvents()
        Feld(Of RadioButton)(f, "RBTag").Checked = True
        Feld(Of ListView)(f, "ListView1").Items.Cast(Of ListViewItem).First(Function(i) i.Text = "Zulaufmenge").Checked = True
        Feld(Of DateTimePicker)(f, "DTPTag").Value = New Date(2024, 3, 14) ' the day picked redraws

        Dim s = Feld(Of Chart)(f, "Chart1").Series("Zulaufmenge")
        Assert.Equal({12.5, 7.5}, s.Points.Select(Function(p) p.YValues(0)))
        Assert.Equal(New Date(2024, 3, 14, 16, 0, 0).ToOADate, s.Points(1).XValue, 6)
        f.Close()
    End Sub

    ' A day view on the 29th of February; the year changed to one without it: the day becomes the 28th.
    <Fact>
    Public Sub YearWithoutThe29thOfFebruaryTakesThe28th()
        Dim f As New ObreRix.frmAuswertung
        f.Show()
        Application.DoEvents()
        Feld(Of RadioButton)(f, "RBTag").Checked = True
        Feld(Of NumericUpDown)(f, "udJahrAW").Value = 2024
        Feld(Of DateTimePicker)(f, "DTPTag").Value = New Date(2024, 2, 29)
        Feld(Of NumericUpDown)(f, "udJahrAW").Value = 2023
        Assert.Equal(New Date(2023, 2, 28), Feld(Of DateTimePicker)(f, "DTPTag").Value.Date)
        f.Close()
    End Sub
End Class
