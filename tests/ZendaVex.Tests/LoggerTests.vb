' Sources read into the monthly and the daily report, formulas, the settings' Excel round trip, the
' configuration file and a special structure's events, through 005's own handlers, on the plant that 001
' makes: its demo start and the parameters made in its Einstellungen (Anlage).
Imports System.Reflection
Imports System.Windows.Forms
Imports Xunit

Public Class LoggerTests
    Private Shared ReadOnly Root As String = Path.Combine(Path.GetTempPath(), "zvtests_" & Guid.NewGuid().ToString("N"))
    Private Shared ReadOnly Db As String = Anlage.DemoStart(Path.Combine(Root, "home"))
    Private Shared ReadOnly DbTB As String = Replace(GetSetting("DALTETECBtNet", "Liz0", "DBPfadTB", ""), "\", "/")
    Private Shared ReadOnly DBNr As Dictionary(Of String, String) = Anlage.ParameterAnlegen("Abwasser", "Zulauf", "Ablauf", "Fracht", "Becken")
    Private Shared ReadOnly KatID As String = Anlage.Wert(Db, "SELECT KatID FROM tblBt WHERE Parameter = 'Zulauf'")

    ' The German program runs on a German system: "," is the decimal separator of its values.
    Public Sub New()
        Threading.Thread.CurrentThread.CurrentCulture = New Globalization.CultureInfo("de-DE")
    End Sub

    Private Shared Sub Run(f As Object, name As String)
        f.GetType().GetMethod(name, BindingFlags.Instance Or BindingFlags.NonPublic Or BindingFlags.Public).Invoke(f, New Object() {Nothing, Nothing})
    End Sub

    ' Starts the logger as 001 does and selects a parameter.
    Private Shared Function Start(Optional Parameter As String = "Zulauf") As ZendaVex.frmMain
        Anlage.Sql(Db, "DELETE FROM tblOPC; DELETE FROM [" & KatID & "]")
        Dim f As New ZendaVex.frmMain()
        f.Show()
        For i = 1 To 20 : Application.DoEvents() : Next
        Dim item = f.ListView1.Items.Cast(Of ListViewItem)().First(Function(x) x.Text = Parameter)
        item.Selected = True : item.Checked = True
        Run(f, "ListView1_MouseUp")
        Return f
    End Function

    ' Sets up Zulauf with a csv_1 source for target, saves it with the program's save button and reads now
    ' with the given button.
    Private Shared Sub SetUpAndRead(target As String, csv As String, readButton As String, setDate As Action(Of ZendaVex.frmMain))
        Dim f = Start()
        f.CBTypCSV.Text = "csv_1" : f.CBZielCSV.Text = target : f.CBTrenner.Text = ";"
        f.txtQuellpfad_CSV.Text = csv : f.RBQuelleGleich.Checked = True
        f.TextBox1.Text = "0" : f.TextBox3.Text = "1" : f.TextBox5.Text = "2"
        Run(f, "Button10_Speichern_Click")
        Assert.Equal(csv, Anlage.Wert(Db, "SELECT EXDatenPfad FROM tblOPC WHERE DBNr='" & DBNr("Zulauf") & "'"))
        setDate(f)
        Run(f, readButton)
        f.Dispose()
    End Sub

    Private Shared Sub MonthlyOn10March(f As ZendaVex.frmMain)
        f.CBAufVortag.Checked = False
        f.DTPAbfrageDatum.Value = New Date(2026, 3, 10)
    End Sub

    Private Shared Function MonthlyValue(Parameter As String) As String
        Return Anlage.Wert(Db, "SELECT [" & DBNr(Parameter) & "] FROM [" & KatID & "] WHERE Datumwert='" & New Date(2026, 3, 10).ToOADate() & "'")
    End Function

    <Fact>
    Public Sub CsvReadNowIntoMonthlyReport()
        Dim csv = Path.Combine(Root, "monat.csv")
        File.WriteAllLines(csv, {"2026-03-09;11.5", "2026-03-10;12.5", "2026-03-11;13.5"})
        SetUpAndRead("Monatsbericht", csv, "ButtonSofort_Click", AddressOf MonthlyOn10March)
        Assert.Equal("13", MonthlyValue("Zulauf")) ' a new parameter's decimals: 0
    End Sub

    <Fact>
    Public Sub CsvReadNowIntoDailyReport()
        Dim csv = Path.Combine(Root, "tag.csv")
        File.WriteAllLines(csv, {"2026-03-10 06:00;4.25", "2026-03-10 12:00;5.75", "2026-03-11 06:00;6"})
        SetUpAndRead("Tagesbericht", csv, "ButtonSofortTB_Click", Sub(f As ZendaVex.frmMain)
                                                                 f.CBAufVortagTB.Checked = False
                                                                 f.DTPAbfrageDatumTB.Value = New Date(2026, 3, 10)
                                                             End Sub)
        ' csv_1 takes the read day's last row; the parameter's daily table gets it with its time, written as
        ' the type that the new parameter's settings show (Zahl, no decimals).
        Dim v = Anlage.Wert(DbTB, "SELECT Wert FROM [" & DBNr("Zulauf") & "] WHERE DBNr='" & DBNr("Zulauf") & "' AND DatumWert='" & New Date(2026, 3, 10).ToOADate() & "' AND DatumZeit LIKE '%12:00:00'")
        Assert.Equal("6", v)
    End Sub

    ' A formula parameter of the monthly report (tblFD 'M') is computed from the value the read stored:
    ' Eigene Formel a*2+1 with a = Zulauf.
    <Fact>
    Public Sub FormulaParameterComputedAfterRead()
        Anlage.Sql(Db, "DELETE FROM tblFD; UPDATE tblBt SET eFormel='Eigene Formel', eEigeneFormel='a*2+1', eEigeneFormelVar='[a]=Zulauf' WHERE Parameter='Fracht'; " &
             "INSERT INTO tblFD (FDDBNr, FDBericht) VALUES ('" & DBNr("Fracht") & "','M')")
        Dim csv = Path.Combine(Root, "formel.csv")
        File.WriteAllLines(csv, {"2026-03-10;12.5"})
        SetUpAndRead("Monatsbericht", csv, "ButtonSofort_Click", AddressOf MonthlyOn10March)
        Assert.Equal("27", MonthlyValue("Fracht"))
        Anlage.Sql(Db, "DELETE FROM tblFD")
    End Sub

    ' An xls_1 source (value cell B2, date cell A2 of sheet Tabelle1) read now into the monthly report.
    <Fact>
    Public Sub ExcelSourceReadNowIntoMonthlyReport()
        Dim xls = Path.Combine(Root, "quelle.xls")
        Dim book As New NPOI.HSSF.UserModel.HSSFWorkbook()
        Dim sheet = book.CreateSheet("Tabelle1")
        sheet.CreateRow(0).CreateCell(0).SetCellValue("Datum")
        Dim row = sheet.CreateRow(1)
        row.CreateCell(0).SetCellValue("10.03.2026") : row.CreateCell(1).SetCellValue("7,25")
        Using fs = File.Create(xls) : book.Write(fs) : End Using
        Dim f = Start()
        f.CBTypCSV.Text = "" : f.CBTypDB.Text = "" : f.CBTypXLS.Text = "xls_1" : f.CBZielXLS.Text = "Monatsbericht"
        f.txtQuellpfad_XLS.Text = xls : f.txtXLStabelle.Text = "Tabelle1" : f.txtXLSdatumZelle.Text = "A2" : f.txtXLSparameterZelle.Text = "B2"
        Run(f, "Button10_Speichern_Click")
        MonthlyOn10March(f)
        Run(f, "ButtonSofort_Click")
        f.Dispose()
        Assert.Equal("7", MonthlyValue("Zulauf"))
    End Sub

    ' The parameter settings exported to an .xls (Export ->) and imported back from it (Import <-) give the
    ' tblBt rows they had.
    Private Const Settings = "SELECT group_concat(DBNr||'/'||ifnull(eEinheit,'')||'/'||ifnull(eKommaStellen,'')||'/'||ifnull(eWertebereichMin,'')||'/'||ifnull(eWertebereichMax,'')||'/'||ifnull(TBFilter,'')||'/'||ifnull(CK4,''), '|') FROM tblBt"

    <Fact>
    Public Sub SettingsExportImportRoundTrip()
        Anlage.Sql(Db, "UPDATE tblBt SET eEinheit='m3/d', eWertebereichMin='0', eWertebereichMax='500', CK4='1' WHERE Parameter='Zulauf'")
        Dim before = Anlage.Wert(Db, Settings)
        Dim f = Start()
        Run(f, "Button17_Click")
        Dim shown = f.StatusStrip1.Items.OfType(Of ToolStripStatusLabel)().Select(Function(l) l.Text).First(Function(x) x.StartsWith("Excel: "))
        Dim xls = shown.Substring(7)
        Assert.True(File.Exists(xls))
        Anlage.Sql(Db, "UPDATE tblBt SET eEinheit='', eWertebereichMax='', CK4=''")
        Dim t = Anlage.Dialoge(xls, GetType(ZendaVex.frmMain))
        Run(f, "Button16_Click")
        t.Stop()
        f.Dispose()
        Assert.Equal(before, Anlage.Wert(Db, Settings))
    End Sub

    ' "With date" on a ticked parameter that has no stored path yet, a path typed but not saved: the field
    ' is cleared.
    <Fact>
    Public Sub WithDateOnNoStoredPathClearsTheField()
        Dim f = Start()
        f.txtQuellpfad_CSV.Text = Path.Combine(Root, "werte.csv") : f.RBQuelleMitDatum.Checked = True
        Run(f, "RBQuelleMitDatum_MouseUp")
        f.Dispose()
        Assert.Equal("", f.txtQuellpfad_CSV.Text)
    End Sub

    ' "Konfigurationsdatei erstellen" (answered Yes: the logger starts with it) writes the monthly read's
    ' interval, the special structure's previous-day switch and the daily report's start read; the next
    ' start takes them from it.
    <Fact>
    Public Sub ConfigFileCarriesTheScheduleSettings()
        Dim f = Start()
        f.txtMinuten.Text = "30" : f.cbAufVortagSB.Checked = True : f.cbLoggerBeimStartAuslesenTB.Checked = True
        Anlage.MitAntworten(Sub() Run(f, "btINIConfig_Click"))
        f.Dispose()
        Try
            Dim g = Start()
            Dim gestartet = g.TimerAusleseverzBeimStart.Enabled
            g.TimerAusleseverzBeimStart.Stop()
            Assert.Equal("30", g.txtMinuten.Text)
            Assert.True(g.cbAufVortagSB.Checked)
            Assert.True(gestartet) ' the daily report's start read, on in the file only, is timed
            g.Dispose()
        Finally
            File.Delete(Path.Combine(Application.StartupPath, "LoggerConfig.ini"))
        End Try
    End Sub

    ' A special structure made in 001 (started again: Extras, Sonderbauwerke, "new structure" for the
    ' parameter Becken) receives the events that the logger reads for Becken (csv_1, target Sonderbauwerk).
    <Fact>
    Public Sub SpecialStructureFromObreRixGetsTheEvents()
        Anlage.MitAntworten(Sub()
                                ObreRix.My.MyProject.Forms.frmMain.Show()
                                Dim m As New ObreRix.frmModule
                                m.Show()
                                Application.DoEvents()
                                Rufe(m, "cbNeueAnlageAuswahlCSV_Enter")
                                m.cbNeueAnlageAuswahlCSV.SelectedItem = "Becken"
                                Anlage.Antworten.Enqueue("RÜB Nord")
                                Rufe(m, "SB_btnAnlagenNameNeu_Click")
                                m.Close()
                                ObreRix.My.MyProject.Forms.frmMain.Close()
                            End Sub)
        Dim csv = Path.Combine(Root, "becken.csv")
        File.WriteAllLines(csv, {"10.03.2026 14:30;10.03.2026 16:00"})
        Dim f = Start("Becken")
        f.CBTypCSV.Text = "csv_1" : f.CBZielCSV.Text = "Sonderbauwerk" : f.CBTrenner.Text = ";"
        f.txtQuellpfad_CSV.Text = csv : f.RBQuelleGleich.Checked = True
        f.txBEBeginn.Text = "1" : f.txBEEnde.Text = "2" ' the event's columns: filling begin and end
        Run(f, "Button10_Speichern_Click")
        f.dtpAbfrageDatumSB.Value = New Date(2026, 3, 10)
        Run(f, "ButtonSofortSB_Click")
        ' The next day's event behind a blank line, its begin and end in columns 2 and 3: it is read too.
        File.WriteAllLines(csv, {"", "1;11.03.2026 14:30;11.03.2026 16:00"})
        f.txBEBeginn.Text = "2" : f.txBEEnde.Text = "3"
        Run(f, "Button10_Speichern_Click")
        f.dtpAbfrageDatumSB.Value = New Date(2026, 3, 11)
        Run(f, "ButtonSofortSB_Click")
        f.Dispose()
        Assert.Equal(Anlage.Wert(Db, "SELECT ID FROM tblSBWSetup WHERE AnlagenName = 'RÜB Nord'"),
                     Anlage.Wert(Db, "SELECT SetupID FROM tblSBW WHERE DBNr = '" & DBNr("Becken") & "'"))
        Assert.Equal("2", Anlage.Wert(Db, "SELECT count(*) FROM tblSBW WHERE DBNr = '" & DBNr("Becken") & "'"))
    End Sub

    ' A parameter with the formula "Faktor anwenden" (factor 2) gets the read value times the factor.
    <Fact>
    Public Sub FactorAppliedToTheMonthlyValue()
        Anlage.Sql(Db, "UPDATE tblBt SET eFormel='Faktor anwenden', eFormelFaktor='2' WHERE Parameter='Zulauf'")
        Try
            Dim csv = Path.Combine(Root, "faktor.csv")
            File.WriteAllLines(csv, {"2026-03-10;12.5"})
            SetUpAndRead("Monatsbericht", csv, "ButtonSofort_Click", AddressOf MonthlyOn10March)
            Assert.Equal("25", MonthlyValue("Zulauf"))
        Finally
            Anlage.Sql(Db, "UPDATE tblBt SET eFormel='', eFormelFaktor='' WHERE Parameter='Zulauf'")
        End Try
    End Sub

    ' An xlsx_2 source for a special structure keeps its event columns: saved, and shown again when the
    ' parameter is selected anew.
    <Fact>
    Public Sub XlsxSpecialStructureColumnsSavedAndLoaded()
        Dim f = Start("Becken")
        f.CBTypCSV.Text = "" : f.CBTypDB.Text = "" : f.CBTypXLS.Text = "xlsx_2" : f.CBZielXLS.Text = "Sonderbauwerk"
        f.txtQuellpfad_XLS.Text = Path.Combine(Root, "becken.xlsx") : f.txtXLStabelle.Text = "Tabelle1"
        f.txXLSBEBeginn.Text = "3" : f.txXLSBEEnde.Text = "4"
        Run(f, "Button10_Speichern_Click")
        Assert.Equal("3", Anlage.Wert(Db, "SELECT SBW_BEBeginn FROM tblOPC WHERE DBNr='" & DBNr("Becken") & "'"))
        f.txXLSBEBeginn.Text = ""
        Run(f, "ListView1_MouseUp")
        Assert.Equal("3", f.txXLSBEBeginn.Text)
        f.Dispose()
    End Sub

    ' A date-named source whose path begins with an environment variable and goes on into a
    ' subfolder, tried with the CSV tab's test button: the chosen day's file there is read.
    <Fact>
    Public Sub DateNamedSourceBelowAnEnvironmentVariable()
        Directory.CreateDirectory(Path.Combine(Root, "tage"))
        File.WriteAllLines(Path.Combine(Root, "tage", "werte_10032026.csv"), {"10.03.2026;12,5"})
        Environment.SetEnvironmentVariable("ZV_QUELLE", Root)
        Dim f = Start()
        f.CBTypCSV.Text = "csv_1" : f.CBTrenner.Text = ";" : f.RBQuelleMitDatum.Checked = True
        f.txtQuellpfad_CSV.Text = "%ZV_QUELLE%/tage/werte_ddmmyyyy.csv" : f.TBKennung.Text = "werte_ddmmyyyy"
        f.TextBox1.Text = "0" : f.TextBox3.Text = "1" : f.TextBox5.Text = "2"
        f.DateTimePickerCSV.Value = New Date(2026, 3, 10)
        Run(f, "Button1_Click")
        f.Dispose()
        Assert.Equal("12,5", f.LabelErmittelterWert.Text)
    End Sub

    ' A csv_1 source with the date in column 2 and blank lines, one before the chosen day's row and one at
    ' the end: the CSV tab's test button shows the day's value, and read now stores it.
    <Fact>
    Public Sub CsvSourceWithBlankLines()
        Dim csv = Path.Combine(Root, "leerzeilen.csv")
        File.WriteAllLines(csv, {"6;09.03.2026", "", "7;10.03.2026", ""})
        Dim f = Start()
        f.CBTypCSV.Text = "csv_1" : f.CBZielCSV.Text = "Monatsbericht" : f.CBTrenner.Text = ";"
        f.txtQuellpfad_CSV.Text = csv : f.RBQuelleGleich.Checked = True
        f.TextBox1.Text = "0" : f.TextBox3.Text = "2" : f.TextBox5.Text = "1"
        f.DateTimePickerCSV.Value = New Date(2026, 3, 10)
        Run(f, "Button1_Click")
        Assert.Equal("7", f.LabelErmittelterWert.Text)
        Run(f, "Button10_Speichern_Click")
        MonthlyOn10March(f)
        Run(f, "ButtonSofort_Click")
        f.Dispose()
        Assert.Equal("7", MonthlyValue("Zulauf"))
    End Sub

    ' Cyclic reading every 60 minutes whose next run lies hours behind (the monthly, daily and
    ' special-structure report): a tick of its timer puts the next run ahead of now.
    <Fact>
    Public Sub CycleFarBehindIsPutAheadOfNow()
        Dim f = Start()
        f.txtMinuten.Text = "60" : f.txtMinutenTB.Text = "60" : f.txtMinutenSB.Text = "60"
        f.txtZyklusStartMinuteMB.Text = "0" : f.txtZyklusStartMinuteTB.Text = "0" : f.txtZyklusStartMinuteSB.Text = "0"
        f.RBAlleMinuten.Checked = True : f.RBAlleMinutenTB.Checked = True : f.rbAlleMinutenSB.Checked = True
        f.CBZeitsteuerung.Checked = True
        For Each b In {"MB", "TB", "SB"}
            Dim feld = GetType(ZendaVex.frmMain).GetField("NextAusgabeStart" & b, BindingFlags.Instance Or BindingFlags.NonPublic)
            Dim vor = Now
            feld.SetValue(f, vor.AddHours(-5))
            Anlage.MitAntworten(Sub() Run(f, "TimerAbfrageZeiten" & If(b = "MB", "", b) & "_Tick"))
            Assert.True(CDate(feld.GetValue(f)) > vor, b & ": " & feld.GetValue(f))
        Next
        f.Dispose()
    End Sub

    ' Stop (Button11) pressed during a daily-report read over ten days: the read ends there. A read
    ' that does not end is aborted after 30 s.
    <Fact>
    Public Sub StopEndsTheDailyRangeRead()
        Dim f = Start()
        f.cbAbDatumEinlesenTB.Checked = True
        f.DTPAbfrageDatumTB.Value = New Date(2026, 3, 1) : f.DTPAbfrageBisDatumTB.Value = New Date(2026, 3, 10)
        Dim t As New Timer With {.Interval = 1}
        AddHandler t.Tick, Sub() Run(f, "Button11_Click")
        Dim ui = Threading.Thread.CurrentThread, fertig As New Threading.ManualResetEvent(False), beendet = False
        Dim w As New Threading.Thread(Sub() If Not fertig.WaitOne(30000) Then ui.Abort())
        w.Start() : t.Start()
        Try
            Run(f, "ButtonSofortTB_Click") : beendet = True
        Catch ex As Exception
            Threading.Thread.ResetAbort()
        End Try
        fertig.Set() : t.Dispose()
        f.Dispose()
        Assert.True(beendet)
        Assert.True(f.DTPAbfrageDatumTB.Value.Date < New Date(2026, 3, 11), f.DTPAbfrageDatumTB.Value.ToString())
    End Sub
End Class
