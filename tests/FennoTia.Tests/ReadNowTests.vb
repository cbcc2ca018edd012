' CSV, Excel and Access sources read now into the monthly report (plant database, category table) and
' into the daily report (daily-report database), a live OPC capture from the simulated server, and the
' settings' Excel round trip, through frmMain's own handlers, on a demo plant as 001's demo start sets
' it up (registry Liz0 / frmMain\AktuBTB in a private HOME).
Imports System.Reflection
Imports System.Windows.Forms
Imports Microsoft.Data.Sqlite

Public Class ReadNowTests
    Implements IDisposable

    Private ReadOnly T As String = Path.Combine(Path.GetTempPath(), "fennotia-" & Guid.NewGuid.ToString("N"))
    Private ReadOnly Tag As Date = Date.Today.AddDays(-2)

    Public Sub New()
        Directory.CreateDirectory(Path.Combine(T, "home"))
        Environment.SetEnvironmentVariable("HOME", Path.Combine(T, "home"))
        ' The program folder here is the test runner's: a LoggerConfig.ini left there by another run would
        ' replace the settings under test.
        File.Delete(Path.Combine(Application.StartupPath, "LoggerConfig.ini"))
        For Each db In {"Demo_Datenbank.mdb", "DemoTB_.mdb"}
            Exec(db, If(db.StartsWith("DemoTB"), "CREATE TABLE [11] (ID INTEGER PRIMARY KEY AUTOINCREMENT, dblDatumUhrzeit TEXT, DatumWert TEXT, DatumZeit TEXT, DBNr TEXT, Wert TEXT); CREATE TABLE [12] (ID INTEGER PRIMARY KEY AUTOINCREMENT, dblDatumUhrzeit TEXT, DatumWert TEXT, DatumZeit TEXT, DBNr TEXT, Wert TEXT);",
                File.ReadAllText(Path.Combine(Path.GetDirectoryName(GetType(ReadNowTests).Assembly.Location), "plant.sql"))))
        Next
        Dim csv = Path.Combine(T, "werte.csv")
        File.WriteAllLines(csv, {"Datum;Zulauf;pH", Tag.AddDays(-1).ToString("dd.MM.yyyy") & ";11,5;7,1", Tag.ToString("dd.MM.yyyy") & ";12,25;7,3"})
        Exec("Demo_Datenbank.mdb", "CREATE TABLE [1] (ID INTEGER PRIMARY KEY AUTOINCREMENT, Datum TEXT, DatumWert TEXT, [11] TEXT, [12] TEXT);" &
             "INSERT INTO tblBt (Parameter,Kategorien,KatID,DBNr,ParKatSort,eTyp,eKommaStellen) VALUES ('Zulauf','Zulauf','1','11','1','0','1'),('pH-Wert','Zulauf','1','12','2','0','1');" &
             "INSERT INTO tblOPCSetup (SetupID,CBAufVortag,CBAufVortagTB) VALUES ('1','False','False');" &
             "INSERT INTO tblOPC (DBNr,EXDatenEin,EXDatenTyp,EXDatenZiel,EXDatenPfad,EXTrennzeichen,CSVDatum,CSVWert,CSVZeileDatum,ExRadioButton) VALUES " &
             "('11','1','csv_1','Monatsbericht','" & csv & "',';','1','2','0','1'),('12','1','csv_1','Tagesbericht','" & csv & "',';','1','3','0','1');")
        Dim r = {"Liz0", "NameAnlage", "Demo-Version", "Liz0", "DBPfad", T & "\Demo_Datenbank.mdb", "Liz0", "DBPfadTB", T & "\DemoTB_.mdb",
                 "Liz0", "BTBOPC", "Demo-Version", "frmMain", "AktuBTB", "Demo-Version", "frmMain", "PfadZumBTB", T}
        For i = 0 To r.Length - 1 Step 3
            SaveSetting("DALTETECBtNet", r(i), r(i + 1), r(i + 2))
        Next
    End Sub

    Private Sub Exec(db As String, sql As String)
        Using c As New SqliteConnection("Data Source=" & Path.Combine(T, db))
            c.Open()
            Using cmd = c.CreateCommand() : cmd.CommandText = sql : cmd.ExecuteNonQuery() : End Using
        End Using
    End Sub

    Private Function Query(db As String, sql As String) As String
        Using c As New SqliteConnection("Data Source=" & Path.Combine(T, db))
            c.Open()
            Using cmd = c.CreateCommand() : cmd.CommandText = sql : Return cmd.ExecuteScalar() & "" : End Using
        End Using
    End Function

    Private Shared ReadOnly fl As BindingFlags = BindingFlags.Instance Or BindingFlags.NonPublic Or BindingFlags.Public

    ' Runs one of frmMain's handlers as its control's event does.
    Private Shared Sub Rufe(f As FennoTia.frmMain, handler As String)
        GetType(FennoTia.frmMain).GetMethod(handler, fl).Invoke(f, {Nothing, EventArgs.Empty})
    End Sub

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
        Using c As New SqliteConnection("Data Source=" & Path.Combine(T, db))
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
        Assert.Equal("12,3", Query("Demo_Datenbank.mdb", "SELECT [11] FROM [1] WHERE DatumWert = '" & Tag.ToOADate() & "'"))
    End Sub

    <Fact>
    Public Sub CsvReadNowIntoDailyReport()
        ReadNow("ButtonSofortTB_Click", "DTPAbfrageDatumTB")
        Assert.Equal("7,3", Query("DemoTB_.mdb", "SELECT Wert FROM [12] WHERE DatumWert = '" & Tag.ToOADate() & "'"))
    End Sub

    ' An Excel source (xls_2: date in column 1, value in column 2 of sheet Tabelle1) and an Access source
    ' (.accdb, table Messwerte), both read now into the monthly report.
    <Fact>
    Public Sub XlsAndAccdbSourcesReadNowIntoMonthlyReport()
        Dim xls = Path.Combine(T, "quelle.xls"), accdb = Path.Combine(T, "quelle.accdb")
        Dim book As New NPOI.HSSF.UserModel.HSSFWorkbook()
        Dim sheet = book.CreateSheet("Tabelle1")
        sheet.CreateRow(0).CreateCell(0).SetCellValue("Datum")
        Dim row = sheet.CreateRow(1)
        row.CreateCell(0).SetCellValue(Tag.ToString("dd.MM.yyyy")) : row.CreateCell(1).SetCellValue(7.4)
        Using fs = File.Create(xls) : book.Write(fs) : End Using
        Exec("quelle.accdb", "CREATE TABLE Messwerte (ID INTEGER PRIMARY KEY AUTOINCREMENT, Datum TEXT, Temperatur TEXT); INSERT INTO Messwerte (Datum, Temperatur) VALUES ('" & Tag.ToString("dd.MM.yyyy") & "', '18,4')")
        Exec("Demo_Datenbank.mdb", "ALTER TABLE [1] ADD COLUMN [13] TEXT; INSERT INTO tblBt (Parameter,Kategorien,KatID,DBNr,ParKatSort,eTyp,eKommaStellen) VALUES ('Temperatur','Zulauf','1','13','3','0','1');" &
             "UPDATE tblOPC SET EXDatenTyp='xls_2', EXDatenZiel='Monatsbericht', EXDatenPfad='" & xls & "', ExcelBlatt='Tabelle1', ExcelZelle='2', ExcelAusleseDatum='1' WHERE DBNr='12';" &
             "INSERT INTO tblOPC (DBNr,EXDatenEin,EXDatenTyp,EXDatenZiel,EXDatenPfad,AccessTabelle,AccessParameter,AccessDatum) VALUES ('13','1','accdb','Monatsbericht','" & accdb & "','Messwerte','Temperatur','Datum')")
        ReadNow("ButtonSofort_Click", "DTPAbfrageDatum")
        Assert.Equal("7,4|18,4", Query("Demo_Datenbank.mdb", "SELECT [12] || '|' || [13] FROM [1] WHERE DatumWert = '" & Tag.ToOADate() & "'"))
    End Sub

    ' Two OPC(DA) parameters captured from the simulated server: Start opens frmQuickOPCDA, whose boxes
    ' get the items' values; its timer hands them to frmMain, which writes OPCData_<plant>.tmp; a read
    ' now during the capture puts their mean into the monthly report; Stop closes the capture.
    <Fact>
    Public Sub OpcCaptureIntoTmpFileAndMonthlyReport()
        Dim sim = Path.Combine(T, "OpcSim.txt")
        File.WriteAllLines(sim, {"[Sim.Server.1]", "Kessel.Druck = 2,25", "Kessel.Temperatur = 61,5"})
        Environment.SetEnvironmentVariable("OPCSIM_FILE", sim)
        Exec("Demo_Datenbank.mdb", "DELETE FROM tblOPC; INSERT INTO tblOPC (DBNr,EXDatenEin,EXDatenTyp,EXDatenZiel,OPCServerName,OPCItemName,OPCAusgabeOpt,OPCSummeOpt,OPCFaktorOpt,OPCBoolInvert) VALUES " &
             "('11','1','OPC(DA)','Monatsbericht','Sim.Server.1','Kessel.Druck','OptMittel','0','1','False'),('12','1','OPC(DA)','Monatsbericht','Sim.Server.1','Kessel.Temperatur','OptMittel','0','1','False')")
        ' frmQuickOPCDA reads the OPC lists of frmMain's default instance.
        Dim f = FennoTia.My.MyProject.Forms.frmMain
        f.Show()
        Application.DoEvents()
        Dim item = f.ListView1.Items.Cast(Of ListViewItem).First(Function(x) x.SubItems(2).Text = "12")
        item.Selected = True
        GetType(FennoTia.frmMain).GetMethod("ListView1_MouseUp", fl).Invoke(f, {Nothing, Nothing})
        Rufe(f, "butStartQuickOPC_Click")
        Dim tmp = Path.Combine(Application.StartupPath, "OPCData_Demo-Version.tmp"), bis = Now.AddSeconds(8)
        While Now < bis : Application.DoEvents() : Threading.Thread.Sleep(50) : End While
        Assert.Contains("61,5", File.ReadAllText(tmp))
        f.DTPAbfrageDatum.Value = Date.Today
        Rufe(f, "ButtonSofort_Click")
        Rufe(f, "butStartQuickOPC_Click")
        Assert.Equal("Start", f.btStartQuickOPC.Text)
        f.Dispose()
        Assert.Equal("2,3|61,5", Query("Demo_Datenbank.mdb", "SELECT [11] || '|' || [12] FROM [1] WHERE DatumWert = '" & Date.Today.ToOADate() & "'"))
    End Sub

    ' The settings exported to .xls files (Export ->: tblOPC, Button15; tblBt, Button17) and imported
    ' back from them (Import <-, Button14 and Button16) give the rows they had.
    <Fact>
    Public Sub SettingsExcelExportImportRoundTrip()
        Dim opc = Zeilen("Demo_Datenbank.mdb", "tblOPC"), bt = Zeilen("Demo_Datenbank.mdb", "tblBt")
        Using f As New FennoTia.frmMain()
            f.Show()
            Application.DoEvents()
            For Each k In {({"Button15_Click", "Button14_Click", "UPDATE tblOPC SET EXDatenPfad='', CSVWert='9'"}), ({"Button17_Click", "Button16_Click", "UPDATE tblBt SET eKommaStellen='3', eEinheit='m3'"})}
                Rufe(f, k(0))
                Dim xls = f.StatusStrip1.Items.OfType(Of ToolStripStatusLabel).Last().Text.Substring("Excel: ".Length)
                Exec("Demo_Datenbank.mdb", k(2))
                Dim t = Antworten(xls)
                Rufe(f, k(1))
                t.Stop()
            Next
        End Using
        Assert.Equal(opc, Zeilen("Demo_Datenbank.mdb", "tblOPC"))
        Assert.Equal(bt, Zeilen("Demo_Datenbank.mdb", "tblBt"))
    End Sub

    ' Answers the import's dialogs as the user does: a message box with OK, the password box with the
    ' password its code asks for, the file dialog with the exported file.
    Private Shared Function Antworten(datei As String) As Timer
        Dim t As New Timer With {.Interval = 300}
        AddHandler t.Tick, Sub()
                               For Each o In Application.OpenForms.Cast(Of Form).Where(Function(x) Not TypeOf x Is FennoTia.frmMain).ToList()
                                   Dim c = Teile(o)
                                   If o.GetType().Name = "MessageBoxForm" Then
                                       o.Close()
                                   ElseIf c.OfType(Of ComboBox).Any() Then
                                       c.OfType(Of ComboBox).First(Function(x) x.DropDownStyle = ComboBoxStyle.DropDown).Text = datei
                                       c.OfType(Of Button).First(Function(b) b.Text = "Open").PerformClick()
                                   Else
                                       c.OfType(Of TextBox).First().Text = "24816"
                                       c.OfType(Of Button).First(Function(b) b.Text = "OK").PerformClick()
                                   End If
                               Next
                           End Sub
        t.Start()
        Return t
    End Function

    Private Shared Function Teile(c As Control) As IEnumerable(Of Control)
        Return c.Controls.Cast(Of Control).SelectMany(Function(x) {x}.Concat(Teile(x)))
    End Function

    Public Sub Dispose() Implements IDisposable.Dispose
        Try : Directory.Delete(T, True) : Catch : End Try
        For Each tmp In Directory.GetFiles(Application.StartupPath, "OPCData*_Demo-Version.tmp") : File.Delete(tmp) : Next
    End Sub
End Class
