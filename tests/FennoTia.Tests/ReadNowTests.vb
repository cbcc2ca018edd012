' CSV, Excel and Access sources read now into the monthly report (plant database, category table) and
' into the daily report (daily-report database), the start-up read, an OPC source saved and captured from
' the simulated server, and the settings' Excel round trip, through frmMain's own handlers, on the plant
' that 001 makes: its demo start and the parameters made in its Einstellungen (Anlage). The sources are set
' in the logger's own screen (Quelle).
Imports System.Reflection
Imports System.Windows.Forms

Public Class ReadNowTests
    Implements IDisposable

    Private Shared ReadOnly Root As String = Path.Combine(Path.GetTempPath(), "fennotia-" & Guid.NewGuid.ToString("N"))
    Private Shared ReadOnly Db As String = Anlage.DemoStart(Path.Combine(Root, "home"))
    Private Shared ReadOnly DbTB As String = Replace(GetSetting("DALTETECBtNet", "Liz0", "DBPfadTB", ""), "\", "/")
    Private Shared ReadOnly DBNr As Dictionary(Of String, String) = Anlage.ParameterAnlegen("Zulauf", "Menge", "pH-Wert", "Temperatur")
    Private Shared ReadOnly KatID As String = Anlage.Wert(Db, "SELECT KatID FROM tblBt WHERE Parameter = 'Menge'")
    Private ReadOnly Tag As Date = Date.Today.AddDays(-2)

    ' Menge from a csv into the monthly report, pH-Wert from the same file into the daily report (csv_1: the
    ' date in column 1); the sources and values of an earlier test are gone. (A new parameter's values are
    ' written without decimals.)
    Public Sub New()
        ' The program folder here is the test runner's: a LoggerConfig.ini left there by another run would
        ' replace the settings under test.
        File.Delete(Path.Combine(Application.StartupPath, "LoggerConfig.ini"))
        Dim csv = Path.Combine(Root, "werte.csv")
        File.WriteAllLines(csv, {"Datum;Zulauf;pH", Tag.AddDays(-1).ToString("dd.MM.yyyy") & ";11,5;7,1", Tag.ToString("dd.MM.yyyy") & ";12,25;7,3",
                                 Tag.AddDays(1).ToString("dd.MM.yyyy") & ";13;7,5", Date.Today.ToString("dd.MM.yyyy") & ";14;7,7"})
        Anlage.Sql(Db, "DELETE FROM tblOPC; DELETE FROM [" & KatID & "]")
        For Each n In DBNr.Values : Anlage.Sql(DbTB, "DELETE FROM [" & n & "]") : Next
        For Each q In {({"Menge", "Monatsbericht", "2"}), ({"pH-Wert", "Tagesbericht", "3"})}
            Quelle(q(0), Sub(f)
                             f.CBTypCSV.Text = "csv_1" : f.CBZielCSV.Text = q(1) : f.CBTrenner.Text = ";"
                             f.txtQuellpfad_CSV.Text = csv : f.RBQuelleGleich.Checked = True
                             f.TextBox1.Text = "0" : f.TextBox3.Text = "1" : f.TextBox5.Text = q(2)
                         End Sub)
        Next
    End Sub

    ' A source set in the logger's screen: the parameter ticked and chosen in its list, Setzen fills the source's
    ' fields, the save button stores them (tblOPC) with the read settings (tblOPCSetup: the day asked for is read,
    ' not the day before).
    Private Shared Sub Quelle(Parameter As String, Setzen As Action(Of FennoTia.frmMain))
        Using f As New FennoTia.frmMain()
            f.Show()
            Application.DoEvents()
            Dim item = f.ListView1.Items.Cast(Of ListViewItem).First(Function(x) x.Text = Parameter)
            item.Checked = True : item.Selected = True
            GetType(FennoTia.frmMain).GetMethod("ListView1_MouseUp", fl).Invoke(f, {Nothing, Nothing})
            f.CBAufVortag.Checked = False : f.CBAufVortagTB.Checked = False
            Setzen(f)
            Rufe(f, "Button10_Speichern_Click")
        End Using
    End Sub

    Private Function Monatswert(Parameter As String, Datum As Date) As String
        Return Anlage.Wert(Db, "SELECT [" & DBNr(Parameter) & "] FROM [" & KatID & "] WHERE DatumWert = '" & Datum.ToOADate() & "'")
    End Function

    Private Shared ReadOnly fl As BindingFlags = BindingFlags.Instance Or BindingFlags.NonPublic Or BindingFlags.Public

    ' Opens the logger window and clicks a read-now button's handler for the day Tag.
    Private Sub ReadNow(handler As String, picker As String)
        Using f As New FennoTia.frmMain()
            f.Show()
            Application.DoEvents()
            CType(GetType(FennoTia.frmMain).GetProperty(picker, fl).GetValue(f), DateTimePicker).Value = Tag
            Rufe(f, handler)
        End Using
    End Sub

    ' Every row of a table as text, to compare a table before and after.
    Private Function Zeilen(db As String, table As String) As String
        Using c As New Microsoft.Data.Sqlite.SqliteConnection("Data Source=" & db)
            c.Open()
            Using cmd = c.CreateCommand()
                cmd.CommandText = "SELECT * FROM " & table & " ORDER BY ID"
                Dim r = cmd.ExecuteReader(), s = ""
                While r.Read() : For i = 0 To r.FieldCount - 1 : s &= r.GetValue(i) & "|" : Next : s &= vbLf : End While
                Return s
            End Using
        End Using
    End Function

    <Fact>
    Public Sub CsvReadNowIntoMonthlyReport()
        ReadNow("ButtonSofort_Click", "DTPAbfrageDatum")
        Assert.Equal("12", Monatswert("Menge", Tag))
    End Sub

    <Fact>
    Public Sub CsvReadNowIntoDailyReport()
        ReadNow("ButtonSofortTB_Click", "DTPAbfrageDatumTB")
        Assert.Equal("7", Anlage.Wert(DbTB, "SELECT Wert FROM [" & DBNr("pH-Wert") & "] WHERE DatumWert = '" & Tag.ToOADate() & "'"))
    End Sub

    ' The daily report read at the start, two days back: the days from then up to today.
    <Fact>
    Public Sub StartReadOfTheDailyReportReadsUpToToday()
        Using f As New FennoTia.frmMain()
            f.Show()
            Application.DoEvents()
            f.cbLoggerBeimStartAuslesen.Checked = False : f.cbLoggerBeimStartAuslesenSB.Checked = False
            f.cbLoggerBeimStartAuslesenTB.Checked = True : f.cbBeiStart3TageVorherAuslesen.Checked = True : f.nudStartTage.Value = 2
            f.DTPAbfrageDatumTB.Value = Date.Today
            Rufe(f, "TimerAusleseverzBeimStart_Tick")
        End Using
        Assert.Equal("7|8|8", Anlage.Wert(DbTB, "SELECT group_concat(Wert, '|') FROM (SELECT Wert FROM [" & DBNr("pH-Wert") & "] ORDER BY DatumWert)"))
    End Sub

    ' A LoggerConfig.ini in use ([Sicherheit] ConfigIniDatei_verwenden(1,0)=1) that switches the daily
    ' report's start read on, the logger's own settings not: the start read is timed.
    <Fact>
    Public Sub ConfigFileSwitchesTheStartReadOn()
        Dim ini = Path.Combine(Application.StartupPath, "LoggerConfig.ini")
        File.WriteAllLines(ini, {"[Sicherheit]", "ConfigIniDatei_verwenden(1,0)=1", "[Startoptionen]", "TagesberichtBeimStartAuslesen(1,0)=1"})
        Try
            Using f As New FennoTia.frmMain()
                f.Show()
                Application.DoEvents()
                Dim gestartet = f.TimerAusleseverzBeimStart.Enabled
                f.TimerAusleseverzBeimStart.Stop()
                Assert.True(f.cbLoggerBeimStartAuslesenTB.Checked)
                Assert.True(gestartet)
            End Using
        Finally
            File.Delete(ini)
        End Try
    End Sub

    ' An Excel source (xls_2: date in column 1, value in column 2 of sheet Tabelle1) and an Access source
    ' (.accdb, table Messwerte), both read now into the monthly report.
    <Fact>
    Public Sub XlsAndAccdbSourcesReadNowIntoMonthlyReport()
        Dim xls = Path.Combine(Root, "quelle.xls"), accdb = Path.Combine(Root, "quelle.accdb")
        Dim book As New NPOI.HSSF.UserModel.HSSFWorkbook()
        Dim sheet = book.CreateSheet("Tabelle1")
        sheet.CreateRow(0).CreateCell(0).SetCellValue("Datum")
        Dim row = sheet.CreateRow(1)
        row.CreateCell(0).SetCellValue(Tag.ToString("dd.MM.yyyy")) : row.CreateCell(1).SetCellValue(7.4)
        Using fs = File.Create(xls) : book.Write(fs) : End Using
        File.Delete(accdb)
        Anlage.Sql(accdb, "CREATE TABLE Messwerte (ID INTEGER PRIMARY KEY AUTOINCREMENT, Datum TEXT, Temperatur TEXT); INSERT INTO Messwerte (Datum, Temperatur) VALUES ('" & Tag.ToString("dd.MM.yyyy") & "', '18,4')")
        Quelle("pH-Wert", Sub(f)
                              f.CBTypCSV.Text = "" : f.CBTypXLS.Text = "xls_2" : f.CBZielXLS.Text = "Monatsbericht"
                              f.txtQuellpfad_XLS.Text = xls : f.txtXLStabelle.Text = "Tabelle1"
                              f.txtXLSdatumSpalte.Text = "1" : f.txtXLSparameterSpalte.Text = "2"
                          End Sub)
        Quelle("Temperatur", Sub(f)
                                 f.CBTypDB.Text = "accdb" : f.CBZielDB.Text = "Monatsbericht"
                                 f.txtQuellpfad_MDB.Text = accdb : f.txtMDBtabelle.Text = "Messwerte"
                                 f.txtMDBparameter.Text = "Temperatur" : f.txtMDBdatum.Text = "Datum"
                             End Sub)
        ReadNow("ButtonSofort_Click", "DTPAbfrageDatum")
        Assert.Equal("7|18", Monatswert("pH-Wert", Tag) & "|" & Monatswert("Temperatur", Tag))
    End Sub

    ' Two sources in newest-file mode (csv_1), each naming a file in its own folder; the second folder's
    ' newest file is older than the first's: each source reads its folder's newest file.
    <Fact>
    Public Sub NewestFileSourcesInTwoFoldersReadNow()
        Dim a = Path.Combine(Root, "a", "neu.csv"), b = Path.Combine(Root, "b", "alt.csv")
        Directory.CreateDirectory(Path.GetDirectoryName(a)) : Directory.CreateDirectory(Path.GetDirectoryName(b))
        File.WriteAllLines(a, {"Datum;Zulauf", Tag.ToString("dd.MM.yyyy") & ";21"})
        File.WriteAllLines(b, {"Datum;Temperatur", Tag.ToString("dd.MM.yyyy") & ";5"})
        File.SetLastWriteTime(b, Now.AddDays(-2))
        File.WriteAllLines(Path.Combine(Root, "b", "neuer.csv"), {"Datum;Temperatur", Tag.ToString("dd.MM.yyyy") & ";17"})
        File.SetLastWriteTime(Path.Combine(Root, "b", "neuer.csv"), Now.AddDays(-1))
        For Each q In {({"Menge", a}), ({"Temperatur", b})}
            Quelle(q(0), Sub(f)
                             f.CBTypCSV.Text = "csv_1" : f.CBZielCSV.Text = "Monatsbericht" : f.CBTrenner.Text = ";"
                             f.txtQuellpfad_CSV.Text = q(1) : f.RBQuelleNeueste.Checked = True
                             f.TextBox1.Text = "0" : f.TextBox3.Text = "1" : f.TextBox5.Text = "2"
                         End Sub)
        Next
        ReadNow("ButtonSofort_Click", "DTPAbfrageDatum")
        Assert.Equal("21|17", Monatswert("Menge", Tag) & "|" & Monatswert("Temperatur", Tag))
    End Sub

    ' An OPC(DA) source set up in the logger (type, then server and item of the simulated server), saved
    ' and started without a restart: frmQuickOPCDA gets the item's value, its timer hands it to frmMain,
    ' which writes OPCData_<plant>.tmp; a read now during the capture puts the mean into the monthly
    ' report; Stop ends the capture.
    <Fact>
    Public Sub OpcSourceSavedAndStartedWithoutRestart()
        Dim sim = Path.Combine(Root, "OpcSim.txt")
        File.WriteAllLines(sim, {"[Sim.Server.1]", "Kessel.Druck = 2,25"})
        Environment.SetEnvironmentVariable("OPCSIM_FILE", sim)
        Anlage.Sql(Db, "DELETE FROM tblOPC")
        ' frmQuickOPCDA reads the OPC lists of frmMain's default instance.
        Dim f = FennoTia.My.MyProject.Forms.frmMain
        f.Show()
        Application.DoEvents()
        Dim item = f.ListView1.Items.Cast(Of ListViewItem).First(Function(x) x.Text = "Temperatur")
        item.Selected = True
        GetType(FennoTia.frmMain).GetMethod("ListView1_MouseUp", fl).Invoke(f, {Nothing, Nothing})
        f.CBTypOPC.SelectedItem = "OPC(DA)"
        Anlage.MitAntworten(Sub() Rufe(f, "CBTypOPC_SelectionChangeCommitted")) ' its message; tick the parameter: Yes
        Assert.Equal("OPC(DA)", f.CBTypOPC.Text)
        f.txtServerName.Text = "Sim.Server.1" : f.txtItemName.Text = "Kessel.Druck"
        Rufe(f, "Button10_Speichern_Click")
        Anlage.MitAntworten(Sub() Rufe(f, "butStartQuickOPC_Click"))
        Assert.Equal("Stop", f.btStartQuickOPC.Text)
        Dim tmp = Path.Combine(Application.StartupPath, "OPCData_Demo-Version.tmp"), bis = Now.AddSeconds(8)
        While Now < bis : Application.DoEvents() : Threading.Thread.Sleep(50) : End While
        Assert.Contains("2,25", File.ReadAllText(tmp))
        f.DTPAbfrageDatum.Value = Date.Today
        Rufe(f, "ButtonSofort_Click")
        Rufe(f, "butStartQuickOPC_Click")
        Assert.Equal("Start", f.btStartQuickOPC.Text)
        f.Dispose()
        Assert.Equal("2", Monatswert("Temperatur", Date.Today))
    End Sub

    ' Two OPC(DA) sources, the first one's item unknown to the server, so its value stays empty: the
    ' capture still hands on each record, and the second source's value reaches OPCData_<plant>.tmp.
    <Fact>
    Public Sub OpcRecordWithAnEmptyFirstValueIsKept()
        Dim sim = Path.Combine(Root, "OpcSim.txt")
        File.WriteAllLines(sim, {"[Sim.Server.1]", "Kessel.Druck = 2,25"})
        Environment.SetEnvironmentVariable("OPCSIM_FILE", sim)
        Anlage.Sql(Db, "DELETE FROM tblOPC")
        Dim f = FennoTia.My.MyProject.Forms.frmMain
        f.Show()
        Application.DoEvents()
        For Each q In {({"Menge", "Kessel.Fehlt"}), ({"Temperatur", "Kessel.Druck"})}
            f.ListView1.Items.Cast(Of ListViewItem).First(Function(x) x.Text = q(0)).Selected = True
            Rufe(f, "ListView1_MouseUp", Nothing, Nothing)
            f.CBTypOPC.SelectedItem = "OPC(DA)"
            Anlage.MitAntworten(Sub() Rufe(f, "CBTypOPC_SelectionChangeCommitted"))
            f.txtServerName.Text = "Sim.Server.1" : f.txtItemName.Text = q(1)
            Rufe(f, "Button10_Speichern_Click")
        Next
        Anlage.MitAntworten(Sub() Rufe(f, "butStartQuickOPC_Click"))
        Dim bis = Now.AddSeconds(8)
        While Now < bis : Application.DoEvents() : Threading.Thread.Sleep(50) : End While
        Rufe(f, "butStartQuickOPC_Click")
        f.Dispose()
        Assert.Contains("2,25", File.ReadAllText(Path.Combine(Application.StartupPath, "OPCData_Demo-Version.tmp")))
    End Sub

    ' The source screen: remarks load as they were saved; "with date" on a ticked parameter that has no
    ' stored path yet, a path typed but not saved, clears the field.
    <Fact>
    Public Sub SourceScreenLoadsRemarksAndWithDateOnNoStoredPath()
        Quelle("Menge", Sub(f) f.txBemerkungen.Text = "Sonde B am Zulauf")
        Using f As New FennoTia.frmMain()
            f.Show()
            Application.DoEvents()
            For Each p In {"Menge", "Temperatur"}
                Dim item = f.ListView1.Items.Cast(Of ListViewItem).First(Function(x) x.Text = p)
                item.Checked = True : item.Selected = True
                Rufe(f, "ListView1_MouseUp", Nothing, Nothing)
                If p = "Menge" Then Assert.Equal("Sonde B am Zulauf", f.txBemerkungen.Text)
            Next
            f.txtQuellpfad_CSV.Text = Path.Combine(Root, "werte.csv") : f.RBQuelleMitDatum.Checked = True
            Rufe(f, "RBQuelleMitDatum_MouseUp", Nothing, Nothing)
            Assert.Equal("", f.txtQuellpfad_CSV.Text)
        End Using
    End Sub

    ' The settings exported to .xls files (Export ->: tblOPC, Button15; tblBt, Button17) and imported
    ' back from them (Import <-, Button14 and Button16) give the rows they had.
    <Fact>
    Public Sub SettingsExcelExportImportRoundTrip()
        Dim opc = Zeilen(Db, "tblOPC"), bt = Zeilen(Db, "tblBt")
        Using f As New FennoTia.frmMain()
            f.Show()
            Application.DoEvents()
            For Each k In {({"Button15_Click", "Button14_Click", "UPDATE tblOPC SET EXDatenPfad='', CSVWert='9'"}), ({"Button17_Click", "Button16_Click", "UPDATE tblBt SET eKommaStellen='3', eEinheit='m3' WHERE Kategorien <> 'Intern_Data'"})}
                Rufe(f, k(0))
                Dim xls = f.StatusStrip1.Items.OfType(Of ToolStripStatusLabel).Last().Text.Substring("Excel: ".Length)
                Anlage.Sql(Db, k(2))
                Dim t = Anlage.Dialoge(xls, GetType(FennoTia.frmMain))
                Rufe(f, k(1))
                t.Stop()
            Next
        End Using
        Assert.Equal(opc, Zeilen(Db, "tblOPC"))
        Assert.Equal(bt, Zeilen(Db, "tblBt"))
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        For Each tmp In Directory.GetFiles(Application.StartupPath, "OPCData*_Demo-Version.tmp") : File.Delete(tmp) : Next
    End Sub

    ' A damaged workbook (not a workbook at all) as an xls_1 and as an xls_2 source: the source screen's
    ' test read leaves the value empty (xls_2 shows the error in its message).
    <Fact>
    Public Sub TestReadOfADamagedWorkbookLeavesTheValueEmpty()
        Dim xls = Path.Combine(Root, "kaputt.xls")
        File.WriteAllText(xls, "keine Arbeitsmappe")
        Using f As New FennoTia.frmMain()
            f.Show()
            Application.DoEvents()
            f.txtQuellpfad_XLS.Text = xls : f.txtXLStabelle.Text = "Tabelle1"
            f.txtXLSdatumZelle.Text = "A2" : f.txtXLSparameterZelle.Text = "B2" : f.txtXLSdatumSpalte.Text = "1" : f.txtXLSparameterSpalte.Text = "2"
            For Each typ In {"xls_1", "xls_2"}
                f.CBTypXLS.Text = typ
                Anlage.MitAntworten(Sub() Rufe(f, "Button8_Click"))
                Assert.Equal("", f.lblErmittelterWertXLS.Text)
            Next
        End Using
    End Sub

    ' A damaged workbook as the xls_2 source of one parameter, read first (sources go by path): the
    ' read now still stores the csv source of another.
    <Fact>
    Public Sub ReadNowGoesOnPastADamagedWorkbookSource()
        Dim xls = Path.Combine(Root, "kaputt.xls")
        File.WriteAllText(xls, "keine Arbeitsmappe")
        Quelle("Temperatur", Sub(f)
                                 f.CBTypXLS.Text = "xls_2" : f.CBZielXLS.Text = "Monatsbericht"
                                 f.txtQuellpfad_XLS.Text = xls : f.txtXLStabelle.Text = "Tabelle1"
                                 f.txtXLSdatumSpalte.Text = "1" : f.txtXLSparameterSpalte.Text = "2"
                             End Sub)
        ReadNow("ButtonSofort_Click", "DTPAbfrageDatum")
        Assert.Equal("12", Monatswert("Menge", Tag))
    End Sub

    ' The logger started with a database path of the plant (Liz0) pointing at a missing file, restored
    ' afterwards: it starts without an error and without a parameter list. DBPfad: the demo fallback,
    ' no plant selected; DBPfadTB: the daily-report database, the start says so and stops.
    <Fact>
    Public Sub StartWithAMissingDatabase()
        For Each k In {"DBPfad", "DBPfadTB"}
            Dim alt = GetSetting("DALTETECBtNet", "Liz0", k)
            SaveSetting("DALTETECBtNet", "Liz0", k, Path.Combine(Root, "fehlt.mdb"))
            Try
                Using f As New FennoTia.frmMain()
                    Anlage.MitAntworten(Sub() f.Show())
                    Assert.Equal(0, f.ListView1.Items.Count)
                End Using
            Finally
                SaveSetting("DALTETECBtNet", "Liz0", k, alt)
            End Try
        Next
    End Sub

    ' Read now into the daily and the special-structure report with no parameter ticked: after the
    ' message the update timer runs again.
    <Fact>
    Public Sub ReadNowWithNoParameterTickedRestartsTheUpdateTimer()
        Using f As New FennoTia.frmMain()
            f.Show()
            Application.DoEvents()
            For Each item As ListViewItem In f.ListView1.Items : item.Checked = False : Next
            For Each h In {"ButtonSofortTB_Click", "ButtonSofortSB_Click"}
                Anlage.MitAntworten(Sub() Rufe(f, h))
                Assert.True(f.TimerOPCaktualisieren.Enabled, h)
            Next
        End Using
    End Sub
End Class
