' Sources read into the monthly and the daily report, formulas and the settings' Excel round trip, through
' 005's own handlers, behind the demo licence that 001's demo start writes (registry Liz0 "Demo-Version"),
' on plant databases made here from plant.sql.
Imports System.Reflection
Imports System.Windows.Forms
Imports Microsoft.Data.Sqlite
Imports Xunit

Public Class LoggerTests
    Private Shared ReadOnly Root As String = Path.Combine(Path.GetTempPath(), "zvtests_" & Guid.NewGuid().ToString("N"))
    Private Shared ReadOnly Plant As String = Path.Combine(Root, "plant")
    Private Shared ReadOnly Db As String = Path.Combine(Plant, "Demo_Datenbank.mdb"), DbTB As String = Path.Combine(Plant, "DemoTB_.mdb")

    Shared Sub New()
        Directory.CreateDirectory(Path.Combine(Root, "home")) : Directory.CreateDirectory(Plant)
        Environment.SetEnvironmentVariable("HOME", Path.Combine(Root, "home"))
        SQLitePCL.Batteries_V2.Init()
        Exec(Db, File.ReadAllText(Path.Combine(Dir(), "plant.sql")))
        Exec(DbTB, File.ReadAllText(Path.Combine(Dir(), "plantTB.sql")))
        ' As 001's btDemoStart_Click and btDLStart_Click leave them.
        SaveSetting("DALTETECBtNet", "Liz0", "NameAnlage", "Demo-Version")
        SaveSetting("DALTETECBtNet", "Liz0", "DBPfad", Db)
        SaveSetting("DALTETECBtNet", "Liz0", "DBPfadTB", DbTB)
        SaveSetting("DALTETECBtNet", "Liz0", "BTBOPC", "Demo-Version")
        SaveSetting("DALTETECBtNet", "frmMain", "AktuBTB", "Demo-Version")
        SaveSetting("DALTETECBtNet", "frmMain", "PfadZumBTB", Plant)
    End Sub

    ' The German program runs on a German system: "," is the decimal separator of its values.
    Public Sub New()
        Threading.Thread.CurrentThread.CurrentCulture = New Globalization.CultureInfo("de-DE")
    End Sub

    Private Shared Function Dir() As String
        Return Path.GetDirectoryName(New Uri(GetType(LoggerTests).Assembly.CodeBase).LocalPath)
    End Function

    Private Shared Function Exec(file As String, sql As String) As Object
        Using c As New SqliteConnection("Data Source=" & file & ";Pooling=False")
            c.Open()
            Using cmd = c.CreateCommand()
                cmd.CommandText = sql
                Return cmd.ExecuteScalar()
            End Using
        End Using
    End Function

    Private Shared Sub Run(f As Object, name As String)
        f.GetType().GetMethod(name, BindingFlags.Instance Or BindingFlags.NonPublic Or BindingFlags.Public).Invoke(f, New Object() {Nothing, Nothing})
    End Sub

    ' Starts the logger as 001 does and selects parameter Zulauf (DBNr 101).
    Private Shared Function Start() As ZendaVex.frmMain
        Exec(Db, "DELETE FROM tblOPC")
        Dim f As New ZendaVex.frmMain()
        f.Show()
        For i = 1 To 20 : Application.DoEvents() : Next
        Dim item = f.ListView1.Items.Cast(Of ListViewItem)().First(Function(x) x.Text = "Zulauf")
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
        Assert.Equal(csv, CStr(Exec(Db, "SELECT EXDatenPfad FROM tblOPC WHERE DBNr='101'")))
        setDate(f)
        Run(f, readButton)
        f.Dispose()
    End Sub

    Private Shared Sub MonthlyOn10March(f As ZendaVex.frmMain)
        f.CBAufVortag.Checked = False
        f.DTPAbfrageDatum.Value = New Date(2026, 3, 10)
    End Sub

    Private Shared Function MonthlyValue(dbNr As String) As String
        Return CStr(Exec(Db, "SELECT [" & dbNr & "] FROM [1] WHERE Datumwert='" & New Date(2026, 3, 10).ToOADate() & "'"))
    End Function

    ' Answers the program's dialogs as a user would: message boxes with their first button, the settings
    ' import's password box with the password its code asks for, the file dialog with the given file.
    Private Shared Function Dialoge(file As String) As Timer
        Dim t As New Timer With {.Interval = 300}
        AddHandler t.Tick, Sub()
                               For Each o As Form In Application.OpenForms.Cast(Of Form).ToList()
                                   Dim n = o.GetType().Name
                                   If n = "MessageBoxForm" Then
                                       o.Close()
                                   ElseIf TypeOf o Is ZendaVex.frmMain Then
                                   ElseIf Not Alle(o).OfType(Of ComboBox)().Any() Then
                                       Alle(o).OfType(Of TextBox)().First().Text = "24816"
                                       Alle(o).OfType(Of Button)().First(Function(b) b.Text = "OK").PerformClick()
                                   Else
                                       Alle(o).OfType(Of ComboBox)().First(Function(c) c.GetType() Is GetType(ComboBox) AndAlso c.DropDownStyle = ComboBoxStyle.DropDown).Text = file
                                       Alle(o).OfType(Of Button)().First(Function(b) b.Text = "Open").PerformClick()
                                   End If
                               Next
                           End Sub
        t.Start()
        Return t
    End Function

    Private Shared Function Alle(c As Control) As IEnumerable(Of Control)
        Return c.Controls.Cast(Of Control)().SelectMany(Function(x) {x}.Concat(Alle(x)))
    End Function

    <Fact>
    Public Sub CsvReadNowIntoMonthlyReport()
        Dim csv = Path.Combine(Root, "monat.csv")
        File.WriteAllLines(csv, {"2026-03-09;11.5", "2026-03-10;12.5", "2026-03-11;13.5"})
        SetUpAndRead("Monatsbericht", csv, "ButtonSofort_Click", AddressOf MonthlyOn10March)
        Assert.Equal("12,50", MonthlyValue("101"))
    End Sub

    <Fact>
    Public Sub CsvReadNowIntoDailyReport()
        Dim csv = Path.Combine(Root, "tag.csv")
        File.WriteAllLines(csv, {"2026-03-10 06:00;4.25", "2026-03-10 12:00;5.75", "2026-03-11 06:00;6"})
        SetUpAndRead("Tagesbericht", csv, "ButtonSofortTB_Click", Sub(f As ZendaVex.frmMain)
                                                                 f.CBAufVortagTB.Checked = False
                                                                 f.DTPAbfrageDatumTB.Value = New Date(2026, 3, 10)
                                                             End Sub)
        ' csv_1 takes the read day's last row; the daily table of DBNr 101 gets it with its time.
        Dim v = Exec(DbTB, "SELECT Wert FROM [101] WHERE DBNr='101' AND DatumWert='" & New Date(2026, 3, 10).ToOADate() & "' AND DatumZeit LIKE '%12:00:00'")
        Assert.Equal("5,75", CStr(v))
    End Sub

    ' A formula parameter of the monthly report (tblFD 'M') is computed from the value the read stored:
    ' Eigene Formel a*2+1 with a = Zulauf.
    <Fact>
    Public Sub FormulaParameterComputedAfterRead()
        Exec(Db, "DELETE FROM [1]; DELETE FROM tblFD; DELETE FROM tblBt WHERE DBNr='103'; " &
             "INSERT INTO tblBt ([Parameter],[Kategorien],[KatID],[DBNr],[ParKatSort],[eTyp],[eKommaStellen],[eFormel],[eEigeneFormel],[eEigeneFormelVar]) " &
             "VALUES ('Fracht','Abwasser','1','103','3','0','2','Eigene Formel','a*2+1','[a]=Zulauf'); INSERT INTO tblFD (FDDBNr, FDBericht) VALUES ('103','M')")
        Dim csv = Path.Combine(Root, "formel.csv")
        File.WriteAllLines(csv, {"2026-03-10;12.5"})
        SetUpAndRead("Monatsbericht", csv, "ButtonSofort_Click", AddressOf MonthlyOn10March)
        Assert.Equal("26", MonthlyValue("103"))
        Exec(Db, "DELETE FROM tblFD; DELETE FROM tblBt WHERE DBNr='103'")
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
        Exec(Db, "DELETE FROM [1]")
        Dim f = Start()
        f.CBTypCSV.Text = "" : f.CBTypDB.Text = "" : f.CBTypXLS.Text = "xls_1" : f.CBZielXLS.Text = "Monatsbericht"
        f.txtQuellpfad_XLS.Text = xls : f.txtXLStabelle.Text = "Tabelle1" : f.txtXLSdatumZelle.Text = "A2" : f.txtXLSparameterZelle.Text = "B2"
        Run(f, "Button10_Speichern_Click")
        MonthlyOn10March(f)
        Run(f, "ButtonSofort_Click")
        f.Dispose()
        Assert.Equal("7,25", MonthlyValue("101"))
    End Sub

    ' The parameter settings exported to an .xls (Export ->) and imported back from it (Import <-) give the
    ' tblBt rows they had.
    Private Const Settings = "SELECT group_concat(DBNr||'/'||ifnull(eEinheit,'')||'/'||ifnull(eKommaStellen,'')||'/'||ifnull(eWertebereichMin,'')||'/'||ifnull(eWertebereichMax,'')||'/'||ifnull(TBFilter,'')||'/'||ifnull(CK4,''), '|') FROM tblBt"

    <Fact>
    Public Sub SettingsExportImportRoundTrip()
        Exec(Db, "UPDATE tblBt SET eEinheit='m3/d', eWertebereichMin='0', eWertebereichMax='500', CK4='1' WHERE DBNr='101'")
        Dim before = Exec(Db, Settings)
        Dim f = Start()
        Run(f, "Button17_Click")
        Dim shown = f.StatusStrip1.Items.OfType(Of ToolStripStatusLabel)().Select(Function(l) l.Text).First(Function(x) x.StartsWith("Excel: "))
        Dim xls = shown.Substring(7)
        Assert.True(File.Exists(xls))
        Exec(Db, "UPDATE tblBt SET eEinheit='', eWertebereichMax='', CK4=''")
        Dim t = Dialoge(xls)
        Run(f, "Button16_Click")
        t.Stop()
        f.Dispose()
        Assert.Equal(before, Exec(Db, Settings))
    End Sub
End Class
