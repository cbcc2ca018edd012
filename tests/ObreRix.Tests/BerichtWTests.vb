Imports System.Reflection
Imports System.Windows.Forms
Imports Xunit

' frmBerichtW's official measurements: a date and a value typed into GridAmt (double click, editor,
' Enter through TBGridAmt_KeyDown, which dtpGridAmt.KeyDown also joins) land in tblAmt, and AmtLaden
' (through rbAmlicheMsg.Click) fills a new window's grid from there.
Public Class BerichtWTests
    Private ReadOnly Dir As String = IO.Path.Combine(IO.Path.GetTempPath(), "obrerix-berichtw-" & Guid.NewGuid().ToString("N"))
    Private ReadOnly Db As String

    Public Sub New()
        IO.Directory.CreateDirectory(Dir)
        Threading.Thread.CurrentThread.CurrentCulture = New Globalization.CultureInfo("de-DE")
        Db = DemoStart.Demo(Dir)
    End Sub

    Private Shared Function Feld(Of T As Control)(f As Form, Name As String) As T
        Return CType(f.Controls.Find(Name, True)(0), T)
    End Function

    ' The window on the official measurements of 2024 (message boxes of Load, e.g. the missing day DB, closed).
    Private Function Fenster() As ObreRix.frmBerichtW
        Dim t = DemoStart.MsgBoxenSchliessen()
        Dim f As New ObreRix.frmBerichtW
        f.Show()
        Application.DoEvents()
        t.Stop()
        Feld(Of NumericUpDown)(f, "udDTPWeitere").Value = 2024
        Feld(Of RadioButton)(f, "rbAmlicheMsg").Checked = True
        Rufe(f, "rbAmlicheMsg_Click", Nothing, EventArgs.Empty)
        Return f
    End Function

    ' The values of a day, as the month report stores them: for each parameter named (name, value, name, value ...)
    ' its column (DBNr) in its category's table (KatID), one row per table.
    Private Sub Eintragen(Tag As Date, ParamArray NameWert() As String)
        Dim cn As New ADODB.Connection
        cn.Provider = "Microsoft.Jet.OLEDB.4.0"
        cn.Properties("Data Source").Value = Db
        cn.Open()
        Dim bt = ObreRix.dbOpenRs(cn, "SELECT * FROM tblBt", ADODB.CursorTypeEnum.adOpenDynamic, ADODB.LockTypeEnum.adLockOptimistic, ADODB.CursorLocationEnum.adUseClient)
        Dim Ort As New Dictionary(Of String, String())
        Do Until bt.EOF
            Ort(bt.Fields("Parameter").Value & "") = {bt.Fields("KatID").Value & "", bt.Fields("DBNr").Value & ""}
            bt.MoveNext()
        Loop
        bt.Close()
        Dim Paare = Enumerable.Range(0, NameWert.Length \ 2).Select(Function(i) (Ort:=Ort(NameWert(2 * i)), Wert:=NameWert(2 * i + 1)))
        For Each Tabelle In Paare.GroupBy(Function(x) x.Ort(0))
            cn.Execute("INSERT INTO [" & Tabelle.Key & "] (Datum, DatumWert, " & String.Join(", ", Tabelle.Select(Function(x) "[" & x.Ort(1) & "]")) & ") VALUES ('" &
                       Format(Tag, "dd.MM.yyyy") & "', '" & CInt(Tag.ToOADate) & "', " & String.Join(", ", Tabelle.Select(Function(x) "'" & x.Wert & "'")) & ")")
        Next
        cn.Close()
    End Sub

    <Fact>
    Public Sub OfficialMeasurementEnteredAndReloaded()
        Dim f = Fenster()
        Dim g = Feld(Of dalneVia.Grid)(f, "GridAmt")
        Assert.Equal("Messung2", g.Cells(0, 5).Value)
        Assert.Equal("Amt", g.Cells(1, 5).Value)
        ' the date of measurement 2 (authority): double click, date picker, Enter
        g.FocusCell = New Drawing.Point(2, 5)
        Rufe(f, "GridAmt_CellDoubleClick", g, Nothing)
        Dim dtp = f.dtpGridAmt ' the editor hosted by the grid
        dtp.Value = New Date(2024, 3, 14)
        Rufe(f, "TBGridAmt_KeyDown", dtp, New KeyEventArgs(Keys.Enter))
        ' its COD influent (column 4): double click, text box, Enter
        g.FocusCell = New Drawing.Point(4, 5)
        Rufe(f, "GridAmt_CellDoubleClick", g, Nothing)
        f.tbGridAmt.Text = "412.5"
        Rufe(f, "TBGridAmt_KeyDown", f.tbGridAmt, New KeyEventArgs(Keys.Enter))
        Rufe(f, "TBGridAmt_KeyDown", f.tbGridAmt, New KeyEventArgs(Keys.Enter)) ' a second Enter: the next cell keeps its own (empty) value
        f.Close()
        f.Dispose()

        Dim h = Fenster()
        Dim g2 = Feld(Of dalneVia.Grid)(h, "GridAmt")
        Assert.Equal("14.03.2024", g2.Cells(2, 5).Value)
        Assert.Equal("412,5", g2.Cells(4, 5).Value)
        Assert.Equal("", g2.Cells(5, 5).Value & "")
        Assert.Equal("", g2.Cells(4, 2).Value & "")
        h.Close()
    End Sub

    ' A remark with a period (column 19) is stored as typed, and the date just entered shows with its dots.
    <Fact>
    Public Sub RemarkKeepsItsPeriodAndDateCellItsDots()
        Dim f = Fenster()
        Dim g = Feld(Of dalneVia.Grid)(f, "GridAmt")
        g.FocusCell = New Drawing.Point(2, 8)
        Rufe(f, "GridAmt_CellDoubleClick", g, Nothing)
        f.dtpGridAmt.Value = New Date(2024, 5, 6)
        Rufe(f, "TBGridAmt_KeyDown", f.dtpGridAmt, New KeyEventArgs(Keys.Enter))
        Assert.Equal("06.05.2024", g.Cells(2, 8).Value)
        g.FocusCell = New Drawing.Point(19, 8)
        Rufe(f, "GridAmt_CellDoubleClick", g, Nothing)
        f.tbGridAmt.Text = "Probe nach 2.5 h"
        Rufe(f, "TBGridAmt_KeyDown", f.tbGridAmt, New KeyEventArgs(Keys.Enter))
        f.Close()
        f.Dispose()

        Dim h = Fenster()
        Assert.Equal("Probe nach 2.5 h", Feld(Of dalneVia.Grid)(h, "GridAmt").Cells(19, 8).Value)
        h.Close()
    End Sub

    ' In a new plant (tblFW still empty) a change of the year in the further reports loads the
    ' extraneous-water figures with their defaults.
    <Fact>
    Public Sub YearChangeWithoutYearlyFiguresShowsDefaults()
        Dim f = Fenster()
        Feld(Of NumericUpDown)(f, "udDTPWeitere").Value = 2023
        Rufe(f, "udDTPWeitere_MouseUp", Nothing, New MouseEventArgs(MouseButtons.Left, 1, 5, 5, 0))
        Assert.Equal("0", Feld(Of TextBox)(f, "TextBox2").Text)
        Assert.Equal("0", f.tbQMMischwasserabfluss.Text)
        Assert.Equal("25", Feld(Of TextBox)(f, "TextBox65").Text)
        f.Close()
    End Sub

    ' The extraneous-water report of next year, whose previous year has no figures: the estimate of 20 %
    ' typed into January's share (row 9, through the InputBox) makes the year's share, which the chart of
    ' recent years shows as its first bar.
    <Fact>
    Public Sub ExtraneousWaterChartShowsTheYearWhenThePreviousYearIsMissing()
        Dim f = Fenster()
        f.udDTPWeitere.Value = Date.Today.Year + 1
        f.rbFWBericht.Checked = True
        Rufe(f, "rbFWBericht_Click", Nothing, EventArgs.Empty)
        Dim g = f.GridFW
        Dim y = Enumerable.Range(0, 9).Sum(Function(r) g.Rows(r).Height) + 3
        Eingeben({"20"}, Sub() Rufe(f, "GridFW_MouseUp", g, New MouseEventArgs(MouseButtons.Left, 1, g.Cols(0).Width + 3, y, 0)))
        Assert.Equal("20,00", f.Label20.Text)
        Dim Balken = f.Chart3.Series(0).Points.FirstOrDefault(Function(p) p.XValue = 1) ' the selected year's bar
        Assert.NotNull(Balken)
        Assert.Equal(20.0, Balken.YValues(0))
        f.Close()
    End Sub

    ' The extraneous-water report of January 2024 with dry weather (key 1, category "Wetter") and the daily
    ' inflow (category "Zulauf") on 1 and 2 January and the night inflow (category "Kanal") on 2 January
    ' only: the night's 5 l/s (432 m3/d) is set against the 2000 m3/d of its own day, 21.60 %.
    <Fact>
    Public Sub ExtraneousWaterSharePairsTheNightWithItsOwnDaysInflow()
        DemoStart.Einrichten(Sub(e)
                                 ParameterAnlegen(e, "Wetter", "Wetter")
                                 ParameterAnlegen(e, "Zulauf", "Q Tag")
                                 ParameterAnlegen(e, "Kanal", "FW Nacht")
                                 Einstellen(e, "Wetter", Sub() e.ComboBox4.Text = "Wetterschlüssel")
                                 Einstellen(e, "Q Tag", Sub() e.ComboBox4.Text = "Tagesabwasserdurchfluss_m3/d")
                                 Einstellen(e, "FW Nacht", Sub() e.ComboBox4.Text = "Fremdwasserzufluss_l/s")
                             End Sub)
        Eintragen(New Date(2024, 1, 1), "Wetter", "1", "Q Tag", "1000")
        Eintragen(New Date(2024, 1, 2), "Wetter", "1", "Q Tag", "2000", "FW Nacht", "5")

        Dim f = Fenster()
        f.rbFWBericht.Checked = True
        Rufe(f, "rbFWBericht_Click", Nothing, EventArgs.Empty)
        Assert.Equal("02.01", f.GridFW.Cells(1, 1).Value)
        Assert.Equal("21,60", f.GridFW.Cells(1, 9).Value & "")
        f.Close()
    End Sub

    ' The extraneous-water report by sliding minimum for 2022 with the daily inflow (assigned
    ' Tagesabwasserdurchfluss_m3/d) kept from 2 January on: the row of 1 January stays empty and 2 January
    ' shows its 2000 m3/d.
    <Fact>
    Public Sub SlidingMinimumReportShowsEachInflowOnItsOwnDay()
        DemoStart.Einrichten(Sub(e)
                                 ParameterAnlegen(e, "Zulauf", "Q Tag")
                                 Einstellen(e, "Q Tag", Sub() e.ComboBox4.Text = "Tagesabwasserdurchfluss_m3/d")
                             End Sub)
        Eintragen(New Date(2022, 1, 2), "Q Tag", "2000")
        Eintragen(New Date(2022, 1, 3), "Q Tag", "3000")

        Dim f = Fenster()
        f.udDTPWeitere.Value = 2022
        f.rbFWBerichtGM.Checked = True
        Rufe(f, "rbFWBerichtGM_Click", Nothing, EventArgs.Empty)
        Dim g = f.GridWeitere
        Assert.Equal("", g.Cells(3, 6).Value & "")
        Assert.Equal("2000", g.Cells(3, 7).Value & "")
        f.Close()
    End Sub

    ' With the English language setting the sliding-minimum report of 2019 stores every month's share in
    ' tblFW, whose month columns carry German names (FWMai, fwOkt, FWDez): December's as January's.
    <Fact>
    Public Sub SlidingMinimumReportInEnglishStoresEveryMonth()
        DemoStart.Englisch(Sub()
                               Dim f = Fenster()
                               f.udDTPWeitere.Value = 2019
                               f.rbFWBerichtGM.Checked = True
                               Rufe(f, "rbFWBerichtGM_Click", Nothing, EventArgs.Empty)
                               f.Close()
                           End Sub)
        Dim cn As New ADODB.Connection
        cn.Provider = "Microsoft.Jet.OLEDB.4.0"
        cn.Properties("Data Source").Value = Db
        cn.Open()
        Dim fw = ObreRix.dbOpenRs(cn, "SELECT * FROM tblFW WHERE fwJahr = '2019'", ADODB.CursorTypeEnum.adOpenDynamic, ADODB.LockTypeEnum.adLockOptimistic, ADODB.CursorLocationEnum.adUseClient)
        Dim Jan As String = fw.Fields("FWJan").Value & ""
        Assert.NotEqual("", Jan)
        Assert.Equal(Jan, fw.Fields("FWMai").Value & "")
        Assert.Equal(Jan, fw.Fields("FWDez").Value & "")
        cn.Close()
    End Sub

    ' The EKVO report of the first quarter: three 2h samples of the influent COD (10, 30, 20) have the
    ' median 20. In the settings: category "Labor" with "Probenart" (the influent's sample type) and
    ' "CSB Zulauf" (assigned Zulauf_CSB), the 2h marker "2h"; the lab days as the month report stores them.
    <Fact>
    Public Sub EkvoMedianOfThreeSamplesIsTheMiddleValue()
        DemoStart.Einrichten(Sub(e)
                                 ParameterAnlegen(e, "Labor", "Probenart", "CSB Zulauf")
                                 Einstellen(e, "CSB Zulauf", Sub() e.ComboBox4.Text = "Zulauf_CSB")
                                 Probenahme(e, e.cbZulProbenahme)
                             End Sub)
        For Each Tag In {(2, "10"), (3, "30"), (4, "20")}
            Eintragen(New Date(2024, 1, Tag.Item1), "Probenart", "2h", "CSB Zulauf", Tag.Item2)
        Next

        Dim f = Fenster()
        Feld(Of RadioButton)(f, "rbEKVO").Checked = True
        Rufe(f, "rbEKVO_Click", Nothing, EventArgs.Empty)
        Rufe(f, "btQ1_EKVO_Click", Nothing, EventArgs.Empty)
        Assert.Equal(3, CInt(f.GridEKVO.Cells(4, 4).Value))
        Assert.Equal("20,000", f.GridEKVO.Cells(8, 4).Value)
        f.Close()
    End Sub

    ' The sample type and the influent BOD5 in two categories whose tables hold different days: the type "2h"
    ' on 3 and 4 April, the BOD5 also on 2 April, a day without a type. Each value goes with its own day's
    ' type, so the 2h mean of the second quarter is that of 10 and 20.
    <Fact>
    Public Sub EkvoPairsEachLabValueWithItsOwnDaysSampleType()
        DemoStart.Einrichten(Sub(e)
                                 ParameterAnlegen(e, "Labor", "Probenart")
                                 ParameterAnlegen(e, "Zulauflabor", "BSB Zulauf")
                                 Einstellen(e, "BSB Zulauf", Sub() e.ComboBox4.Text = "Zulauf_BSB5")
                                 Probenahme(e, e.cbZulProbenahme)
                             End Sub)
        Eintragen(New Date(2024, 4, 2), "BSB Zulauf", "100")
        Eintragen(New Date(2024, 4, 3), "Probenart", "2h", "BSB Zulauf", "10")
        Eintragen(New Date(2024, 4, 4), "Probenart", "2h", "BSB Zulauf", "20")

        Dim f = Fenster()
        Feld(Of RadioButton)(f, "rbEKVO").Checked = True
        Rufe(f, "rbEKVO_Click", Nothing, EventArgs.Empty)
        Rufe(f, "btQ2_EKVO_Click", Nothing, EventArgs.Empty)
        Assert.Equal(2, CInt(f.GridEKVO.Cells(4, 5).Value))
        Assert.Equal("15,000", f.GridEKVO.Cells(6, 5).Value)
        f.Close()
    End Sub

    ' The measuring programme for the effluent COD in a plant that has no parameter
    ' assigned Ablauf_BSB5 (looked up before Ablauf_CSB): the 2h sample of 2 July (effluent sample type
    ' "Probenart") shows its COD in the third quarter, and in a free period (btnBeliebigerZeitraum) whose pickers
    ' hold an afternoon time, as their default (now) does, on its own day.
    <Fact>
    Public Sub MeasuringProgrammeShowsCodWithoutBod5Parameter()
        DemoStart.Einrichten(Sub(e)
                                 ParameterAnlegen(e, "Labor", "Probenart", "CSB Ablauf")
                                 Einstellen(e, "CSB Ablauf", Sub() e.ComboBox4.Text = "Ablauf_CSB")
                                 Probenahme(e, e.cbAblProbenahme)
                             End Sub)
        Eintragen(New Date(2024, 7, 2), "Probenart", "2h", "CSB Ablauf", "25")
        Eintragen(New Date(2024, 7, 3), "Probenart", "2h", "CSB Ablauf", "30")

        Dim f = Fenster()
        Feld(Of RadioButton)(f, "rbMessprogramm").Checked = True
        Rufe(f, "rbMessprogramm_Click", Nothing, EventArgs.Empty)
        f.ComboBox1.SelectedIndex = 1
        Rufe(f, "Button26_Click", Nothing, EventArgs.Empty)
        Assert.Equal("02.07.2024", f.GridAmt3.Cells(1, 2).Value)
        Assert.Equal("25", f.GridAmt3.Cells(4, 2).Value)
        f.dtpMessP_Von.Value = New Date(2024, 7, 2, 15, 0, 0)
        f.dtpMessP_Bis.Value = New Date(2024, 7, 3, 15, 0, 0)
        Rufe(f, "btnBeliebigerZeitraum_Click", Nothing, EventArgs.Empty)
        Assert.Equal("02.07.2024", f.GridAmt3.Cells(1, 2).Value)
        Assert.Equal("25", f.GridAmt3.Cells(4, 2).Value)
        f.Close()
    End Sub

    ' With the English language setting (saved as frmMain's language choice saves it, the program started
    ' again) the single-parameter evaluation of the month report values of January lists each filled day
    ' with its date and its value (rounded to whole numbers, as no decimal places are set).
    <Fact>
    Public Sub SingleParameterInEnglishListsEachDayOfTheMonth()
        DemoStart.Einrichten(Sub(e) ParameterAnlegen(e, "Klaerung", "Sichttiefe"))
        Eintragen(New Date(2024, 1, 2), "Sichttiefe", "2,4")
        Eintragen(New Date(2024, 1, 3), "Sichttiefe", "2")

        DemoStart.Englisch(Sub()
                               Dim f = Fenster()
                               Feld(Of RadioButton)(f, "rbEinzelParameter").Checked = True
                               Rufe(f, "rbEinzelParameter_Click", Nothing, EventArgs.Empty)
                               f.rbEinzParaMonatsbericht.Checked = True
                               f.cbxParaAuswahl.SelectedItem = "Sichttiefe"
                               f.cbEinzParameterMonate.SelectedIndex = 0
                               Dim g = f.GridEinzParameter
                               Assert.Equal(3, g.Rows.Count)
                               Assert.Equal("02.01.2024", g.Cells(1, 1).Value)
                               Assert.Equal("2", g.Cells(2, 1).Value)
                               Assert.Equal("03.01.2024", g.Cells(1, 2).Value)
                               f.Close()
                           End Sub)
    End Sub
End Class
