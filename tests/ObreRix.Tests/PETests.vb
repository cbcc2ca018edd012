Imports System.Reflection
Imports System.Windows.Forms
Imports Xunit

' frmPE, the print dialog: its print settings are saved by btnDruckSpeichern (Click through its Handles
' clause) under the report key's INI entry, and its Load reads them back from the same entry.
Public Class PETests
    Private ReadOnly Dir As String = IO.Path.Combine(IO.Path.GetTempPath(), "obrerix-pe-" & Guid.NewGuid().ToString("N"))
    Private Archiv, Pdf As String

    Public Sub New()
        IO.Directory.CreateDirectory(Dir)
        DemoStart.Demo(Dir)
    End Sub

    ' The dialog for one report key, its INI file in the test folder.
    Private Function Dialog(Schluessel As String) As ObreRix.frmPE
        DemoStart.Haupt().DSF = Schluessel
        Dim f As New ObreRix.frmPE
        f.INIDatei = IO.Path.Combine(Dir, "BTBConfig.ini")
        Dim t = DemoStart.MsgBoxenSchliessen()
        f.Show()
        Application.DoEvents()
        t.Stop()
        Return f
    End Function

    Private Shared Function Feld(Of T As Control)(f As Form, Name As String) As T
        Return CType(f.Controls.Find(Name, True)(0), T)
    End Function

    Private Shared Sub Klick(b As Button)
        GetType(Button).GetMethod("OnClick", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(b, New Object() {EventArgs.Empty})
    End Sub

    <Theory>
    <InlineData("WWAnalyse", "Dr_WWAnalyse")>
    <InlineData("WWFilter", "Dr_WWFilter")>
    <InlineData("Änderungen", "Dr_Änderungen")>
    <InlineData("AbGEK", "Dr_Messprogramm")>
    <InlineData("EKVO", "Dr_EKVO")>
    <InlineData("RUEB", "Dr_RUEB")>
    <InlineData("Monatsbericht_Standard", "Dr_MB")>
    Public Sub PrintSettingsSavedAndReloadedPerReport(Schluessel As String, Eintrag As String)
        Dim f = Dialog(Schluessel)
        Feld(Of TextBox)(f, "TextBox1").Text = "17"
        Feld(Of TextBox)(f, "TextBox2").Text = "23"
        Feld(Of NumericUpDown)(f, "UD_SchriftGroesse").Value = 11
        Feld(Of CheckBox)(f, "CheckBox1").Checked = True
        Klick(Feld(Of Button)(f, "btnDruckSpeichern"))
        f.Close()
        f.Dispose()
        Assert.Contains(Eintrag & "=", IO.File.ReadAllText(f.INIDatei))

        Dim g = Dialog(Schluessel)
        Assert.Equal("17", Feld(Of TextBox)(g, "TextBox1").Text)
        Assert.Equal("23", Feld(Of TextBox)(g, "TextBox2").Text)
        Assert.Equal(11D, Feld(Of NumericUpDown)(g, "UD_SchriftGroesse").Value)
        Assert.True(Feld(Of CheckBox)(g, "CheckBox1").Checked)
        g.Close()
        g.Dispose()
        Assert.Null(g.KHPE1) ' Me.Disposed released the print engine
    End Sub

    ' The INI file of the dialog names the archive root that frmMain's first start stored (its archive step made the
    ' plant's folder there).
    Private Sub Daten()
        Threading.Thread.CurrentThread.CurrentCulture = New Globalization.CultureInfo("de-DE")
        Dim sb As New Text.StringBuilder(500)
        INI.iniR("My.Settings", "ArchivPfad", "", sb, sb.Capacity, DemoStart.Haupt().INIDatei)
        INI.iniW("My.Settings", "ArchivPfad", sb.ToString, IO.Path.Combine(Dir, "BTBConfig.ini"))
        Archiv = IO.Path.Combine(sb.ToString, DemoStart.Haupt().ArchivAnlagenName)
    End Sub

    ' Values typed into the month report "MB1" of a month of 2024 (column, day, value). The plant's parameters
    ' of these tests are made once (the database lives on through the class's tests): in the settings "Zulaufmenge"
    ' (m3, no decimals; category Zulauf) and "Nitrat" (mg/l; category Ablauf), and the month template of both.
    Private Shared Sub Monatswerte(Monat As Integer, ParamArray Werte() As (Integer, Integer, String))
        Dim t = DemoStart.MsgBoxenSchliessen()
        If Not Angelegt Then
            Dim e As New ObreRix.frmErstellen
            e.Show()
            Application.DoEvents()
            ParameterAnlegen(e, "Zulauf", "Zulaufmenge")
            ParameterAnlegen(e, "Ablauf", "Nitrat")
            Einstellen(e, "Zulaufmenge", Sub()
                                             e.ComboBox10.Text = "m3"
                                             e.UpDownNKS.Value = 0
                                         End Sub)
            Einstellen(e, "Nitrat", Sub() e.ComboBox10.Text = "mg/l")
            e.Close()
            Vorlage("Monat", "MB1", "Zulaufmenge", "Nitrat")
            Angelegt = True
        End If
        Dim b = Monatsbericht("MB1", 2024, Monat)
        For Each w In Werte
            Eingabe(b, w.Item1, w.Item2, w.Item3)
        Next
        b.Close()
        t.Stop()
    End Sub
    Private Shared Angelegt As Boolean

    ' The text of the PDF that the dialog's PDF button (KHPE's own PDF writer) writes into the plant's archive folder
    ' (the archive root is the test process's, its PDFs from earlier tests go first).
    Private Function PdfText(Schluessel As String) As String
        Array.ForEach(IO.Directory.GetFiles(Archiv, "*.pdf"), AddressOf IO.File.Delete)
        Dim f = Dialog(Schluessel)
        Dim t = DemoStart.MsgBoxenSchliessen()
        Klick(Feld(Of Button)(f, "btnPDFErstellen"))
        f.Close()
        t.Stop()
        Pdf = IO.Directory.GetFiles(Archiv, "*.pdf").Single().Replace("\", "/") ' pdftotext takes the host's separators
        Dim p = Process.Start(New ProcessStartInfo("pdftotext", "-layout """ & Pdf & """ -") With {.UseShellExecute = False, .RedirectStandardOutput = True})
        Return p.StandardOutput.ReadToEnd()
    End Function

    ' The monthly report on screen (frmBericht, template MB1 with two days of Zulaufmenge typed in) goes through
    ' frmPE's PDF button.
    <Fact>
    Public Sub MonthlyReportPdfHoldsTheReportsText()
        Daten()
        Monatswerte(3, (1, 15, "1234,5"), (1, 16, "987,6"))
        Dim t = DemoStart.MsgBoxenSchliessen()
        Dim b = Global.ObreRix.My.MyProject.Forms.frmBericht
        b.Show()
        b.BtnMonat_Click(Nothing, Nothing)
        b.ListBoxMonat.SelectedItem = "MB1"
        b.udMonat.Value = 2024
        b.AktuMonat = 3
        b.MB_LadenSteuerung()
        t.Stop()

        Dim text = PdfText("Monatsbericht_Standard")
        Assert.Equal("Monatsbericht März 2024.pdf", IO.Path.GetFileName(Pdf))
        Assert.Contains("Monatsbericht März 2024", text)
        Assert.Contains("Zulaufmenge", text)
        Assert.Matches("15\.03\.2024 Fr\s+1235", text)
        t = DemoStart.MsgBoxenSchliessen()
        b.Close()
        t.Stop()
    End Sub

    ' The evaluation printout (frmAuswertung's month chart of a ticked parameter) holds the chart's picture.
    <Fact>
    Public Sub EvaluationPrintoutHoldsTheChartPicture()
        Daten()
        Monatswerte(4, (1, 15, "120"), (1, 16, "140"))
        Dim a = Global.ObreRix.My.MyProject.Forms.frmAuswertung
        a.Show()
        Application.DoEvents() ' Shown lists the parameters
        a.RBMonat.Checked = True
        a.udJahrAW.Value = 2024
        a.udMonatsZahl.Value = 4
        a.ListView1.Items.Cast(Of ListViewItem).Single(Function(i) i.Text = "Zulaufmenge").Checked = True ' ItemChecked draws
        Assert.Contains("Zulaufmenge", PdfText("Auswertung"))
        a.Close()
        Dim p = Process.Start(New ProcessStartInfo("pdfimages", "-list """ & Pdf & """") With {.UseShellExecute = False, .RedirectStandardOutput = True})
        Assert.Contains("jpeg", p.StandardOutput.ReadToEnd())
    End Sub

    ' Closes a form inside the message-box timer (its closing may ask).
    Private Shared Sub Zu(f As Form)
        Dim t = DemoStart.MsgBoxenSchliessen()
        f.Close()
        t.Stop()
    End Sub

    ' The performance comparison reads the size-class limits that frmErstellen's Button22 stores in tblKA.
    <Fact>
    Public Sub PerformanceComparisonPrintsWithTheLimitsEnteredInFrmErstellen()
        Daten()
        Dim t = DemoStart.MsgBoxenSchliessen()
        Dim er = Global.ObreRix.My.MyProject.Forms.frmErstellen
        er.Show()
        For Each p In {"BSB5", "CSB", "NH4-N", "Nges", "Pges"}
            For i = 1 To 4
                er.ComboBox11.Text = p : er.ComboBox12.Text = "Wert" & i : er.TextBox70.Text = CStr(10 * i)
                Rufe(er, "Button22_Click")
            Next
        Next
        er.Close()
        Dim w = Global.ObreRix.My.MyProject.Forms.frmBerichtW
        w.Show()
        w.udDTPWeitere.Value = 2024
        t.Stop()
        Assert.Contains("Sauerstoffbedarfsstufe", PdfText("Weitere_LV"))
        Zu(w)
    End Sub

    ' The single-parameter report lists each reading under the day of its date text (Datum, dd.MM.yyyy, as the
    ' month report writes it).
    <Fact>
    Public Sub SingleParameterReportListsTheReadingsDay()
        Daten()
        Monatswerte(1, (2, 2, "7,5"))
        Dim t = DemoStart.MsgBoxenSchliessen()
        Dim w = Global.ObreRix.My.MyProject.Forms.frmBerichtW
        w.Show()
        w.udDTPWeitere.Value = 2024
        w.rbEinzelParameter.Checked = True
        Rufe(w, "rbEinzelParameter_Click")
        w.cbxParaAuswahl.Text = "Nitrat"
        Rufe(w, "Button43_Click") ' Jahr
        t.Stop()
        Assert.Matches("02\.01\.2024\s+7,5", PdfText("Weitere_EinzelParameter"))
        Zu(w)
    End Sub

    ' The measuring program of 2024 with 205 sampling days (January to June and 1 to 23 July, the 2h sample typed
    ' into the month report): the printout's pages hold rows 1-40, 41-82, 83-124, 125-166 and 167-205, and its
    ' footer counts five.
    <Fact>
    Public Sub MeasuringProgramPrintoutCountsItsPages()
        Daten()
        Dim t = DemoStart.MsgBoxenSchliessen()
        DemoStart.Einrichten(Sub(e)
                                 ParameterAnlegen(e, "Labor", "Probenart") ' a text parameter, the effluent's sample type with the 2h marker
                                 Einstellen(e, "Probenart", Sub() e.ComboBox3.SelectedItem = "Text")
                                 Probenahme(e, e.cbAblProbenahme)
                             End Sub)
        Vorlage("Monat", "MP", "Probenart")
        For Monat = 1 To 7
            Dim b = Monatsbericht("MP", 2024, Monat)
            For Tag = 1 To If(Monat = 7, 23, Date.DaysInMonth(2024, Monat))
                Eingabe(b, 1, Tag, "2h")
            Next
            b.Close()
        Next
        Dim w = Global.ObreRix.My.MyProject.Forms.frmBerichtW
        w.Show()
        w.udDTPWeitere.Value = 2024
        w.rbMessprogramm.Checked = True
        Rufe(w, "rbMessprogramm_Click")
        w.ComboBox1.SelectedIndex = 1
        Rufe(w, "Button28_Click") ' Jahr
        t.Stop()
        Assert.Equal(207, w.GridAmt3.Rows.Count)
        Assert.Contains("Seite 5 von 5", PdfText("Weitere_Messprogramm"))
        Zu(w)
    End Sub

    ' The storm overflow printout of frmModule's structure: the summary table (GridSBAuswertung) above the events.
    <Fact>
    Public Sub StormOverflowPrintoutHoldsTheSummary()
        Daten()
        Dim Beginn = New Date(Now.Year, Now.Month, 2, 6, 0, 0) ' an event of the month view's month
        Dim t = DemoStart.MsgBoxenSchliessen()
        Dim m = Global.ObreRix.My.MyProject.Forms.frmModule
        m.Show()
        Application.DoEvents() ' Shown opens the log book
        Sonderbauwerk(m, "RÜB Süd") ' the structure made in the storm-overflow view, its event typed into the free row
        Dim Zeile = m.GridSB.Rows.Count - 1
        SBEingabe(m, Zeile, 1, Beginn)
        SBEingabe(m, Zeile, 15, "Gewitter")
        t.Stop()
        Dim text = PdfText("RUEB")
        Assert.Contains("Auswertung (Summen)", text)
        Assert.Matches("Einstauereignisse\s+1", text)
        Assert.Matches(Format(Beginn, "d") & "\s+Gewitter", text) ' the event's row: its start (the time wraps below) and remark
        Zu(m)
    End Sub

    ' A level gauge (code 1131) on an English workstation: the wells printout of its monthly values has its title
    ' and its row, the month's level being the mean of its readings (2 and 4 in May 2024 give 3.00).
    <Fact>
    Public Sub LevelGaugePrintoutInEnglishHoldsTheMonthlyMean()
        Daten()
        Monatswerte(5, (1, 2, "2"), (1, 3, "4"))
        Dim t = DemoStart.MsgBoxenSchliessen()
        Try
            DemoStart.Englisch(Sub() ' English picked in frmMain, the program started again
                                   Dim m = Global.ObreRix.My.MyProject.Forms.frmModule
                                   m.Show()
                                   Application.DoEvents()
                                   m.RBWasserWerk.PerformClick()
                                   m.TabControl4.SelectedTab = m.TabWWBrunnen
                                   Rufe(m, "TabControl4_Click")
                                   m.cbBQE_BQBez.Text = "Pegel 1" ' the gauge set up, its level read from Zulaufmenge
                                   m.cbBQE_BQKennzahl.SelectedItem = "1131_Level"
                                   m.cbBQE_Entnahme.Text = "Zulaufmenge"
                                   Rufe(m, "butBQE_Speichern_Click")
                                   m.rbBQ_MonatsWerte.Checked = True
                                   m.DTPBQmonat.Value = New Date(2024, 5, 15)
                                   m.cbBQ_Bez.SelectedItem = "Pegel 1"
                                   t.Stop()
                                   Dim text = PdfText("WWBrunnen")
                                   Assert.Contains("Wells and springs", text)
                                   Assert.Matches("May\s+3\.00", text)
                                   Zu(m)
                               End Sub)
        Finally
            t.Stop()
        End Try
    End Sub

    ' Survey sheet 2 through btnDWABetrieb into a new book from the DWA Excel template (INI DWABetrieb): the
    ' template's rows stay, the sheet's rows follow them.
    <Fact>
    Public Sub SurveySheetGoesIntoTheDwaExcelTemplate()
        Daten()
        Dim xl As New Excel.Application
        xl.Workbooks.Add()
        xl.Cells(1, 1).Value = "DWA Betrieb Import"
        xl.Visible = True
        INI.iniW("My.Settings", "DWABetrieb", Excel.Application.LastShownFile, IO.Path.Combine(Dir, "BTBConfig.ini"))
        Dim t = DemoStart.MsgBoxenSchliessen()
        Dim w = Global.ObreRix.My.MyProject.Forms.frmBerichtW
        w.Show()
        w.udDTPWeitere.Value = 2024
        w.cbEH123Frachten.Checked = True
        Dim f = Dialog("Weitere_EHB2")
        Klick(Feld(Of Button)(f, "btnDWABetrieb"))
        f.Close()
        w.Close()
        t.Stop()
        Dim x2 As New Excel.Application
        x2.Workbooks.Open(Excel.Application.LastShownFile)
        Assert.Equal("DWA Betrieb Import", x2.Cells(1, 1).Value)
        Assert.Equal("Ablauf CSB [mg/l]", x2.Cells(2, 1).Value)
        Assert.Equal("Abbaugrad CSB [%]", x2.Cells(3, 1).Value)
    End Sub

    ' Survey sheet 3.2 of a plant made in Einstellungen (flow and influent COD with their roles) and entered in
    ' the month report (2 and 3 December 2026: 1000 and 3000 m³/d at 100 and 400 mg/l COD): "Dokument drucken..."
    ' reaches the preview, which draws the sheet with its size-class picture, and the PDF holds the plant's load
    ' by 120 g/(EW·d) from the load-weighted mean (325 mg/l at 2000 m³/d) or the plain one (250 mg/l).
    <Fact>
    Public Sub SurveySheet32ReachesThePreviewWithThePlantsLoad()
        Daten()
        Dim t = DemoStart.MsgBoxenSchliessen()
        Dim er As New ObreRix.frmErstellen
        er.Show()
        Application.DoEvents()
        ParameterAnlegen(er, "Klaerwerk", "Zulauf Menge", "CSB Zulauf")
        For Each p In {({"Zulauf Menge", "Tagesabwasserdurchfluss_m3/d"}), ({"CSB Zulauf", "Zulauf_CSB"})}
            Einstellen(er, p(0), Sub() er.ComboBox4.Text = p(1))
        Next
        er.Close()

        Vorlage("Monat", "EHB", "Zulauf Menge", "CSB Zulauf") ' a new month template with both parameters
        Dim b = Monatsbericht("EHB", 2026, 12)
        For Each w In {(1, 2, "1000"), (2, 2, "100"), (1, 3, "3000"), (2, 3, "400")} ' column, day, value
            Eingabe(b, w.Item1, w.Item2, w.Item3)
        Next
        b.Close()
        Dim bw = Global.ObreRix.My.MyProject.Forms.frmBerichtW
        bw.Show()
        bw.udDTPWeitere.Value = 2026
        bw.cbEH123Frachten.Checked = True
        t.Stop()

        Dim Fehler As New List(Of Exception)
        Dim h As Threading.ThreadExceptionEventHandler = Sub(s, e) Fehler.Add(e.Exception)
        AddHandler Application.ThreadException, h
        Dim f = Dialog("Weitere_EHB32")
        Klick(Feld(Of Button)(f, "btnDruckenStarten"))
        Dim Vorschau = Application.OpenForms.Cast(Of Form).Single(Function(o) o.GetType().Name = "frmPreview")
        Vorschau.Refresh()
        Application.DoEvents() ' the page with its picture drawn
        RemoveHandler Application.ThreadException, h
        Assert.Empty(Fehler)
        f.Close()

        Dim EW = "Belastung aus CSB-Fracht \(120 g/\(EW·d\)\) \[EW\]\s+"
        Assert.Matches(EW & "5417", PdfText("Weitere_EHB32"))
        bw.cbEH123Frachten.Checked = False
        Assert.Matches(EW & "4167", PdfText("Weitere_EHB32"))
        Zu(bw)
    End Sub

    ' A day report of 23 parameters (template TBV) is wider than a landscape page: each page holds the date column and
    ' the parameter columns that fit in the table width (11 here), the next column begins the next page, and the
    ' footer counts the three pages.
    <Fact>
    Public Sub WideDayReportPrintsOnEachPageOnlyTheColumnsThatFit()
        Daten()
        Dim Namen = Enumerable.Range(1, 23).Select(Function(i) "Messwert" & i.ToString("00")).ToArray()
        DemoStart.Einrichten(Sub(e) ParameterAnlegen(e, "Viele", Namen))
        Dim t = DemoStart.MsgBoxenSchliessen()
        Vorlage("Tag", "TBV", Namen)
        Dim b = Global.ObreRix.My.MyProject.Forms.frmBericht
        b.Show()
        Application.DoEvents()
        Rufe(b, "BtnTag_Click", Nothing, Nothing)
        b.ListBoxTag.SelectedItem = "TBV"
        b.MonthCalendar1.SetDate(New Date(2024, 3, 5))
        b.RB1TB.Checked = True
        Rufe(b, "MonthCalendar1_DateSelected", Nothing, Nothing)
        t.Stop()
        Dim Seiten = PdfText("Tagesbericht").Split(ChrW(12))
        Dim Spalte = Function(i As Integer) CStr(b.GridTB.Cells(i, 2).Value)
        Assert.Contains(Spalte(11), Seiten(0))
        Assert.DoesNotContain(Spalte(12), Seiten(0)) ' it would reach past the table width
        Assert.Contains(Spalte(12), Seiten(1))
        Assert.Contains("Seite: 3 von 3", Seiten(2))
        Zu(b)
    End Sub
End Class
