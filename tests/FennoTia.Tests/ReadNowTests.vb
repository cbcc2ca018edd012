' CSV source read now into the monthly report (plant database, category table) and into the daily
' report (daily-report database), through frmMain's own read-now handlers, on a demo plant as
' 001's demo start sets it up (registry Liz0 / frmMain\AktuBTB in a private HOME).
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

    ' Opens the logger window and clicks a read-now button's handler for the day Tag.
    Private Sub ReadNow(handler As String, picker As String)
        Using f As New FennoTia.frmMain()
            f.Show()
            Application.DoEvents()
            Dim fl = BindingFlags.Instance Or BindingFlags.NonPublic Or BindingFlags.Public
            CType(GetType(FennoTia.frmMain).GetProperty(picker, fl).GetValue(f), DateTimePicker).Value = Tag
            GetType(FennoTia.frmMain).GetMethod(handler, fl).Invoke(f, {Nothing, EventArgs.Empty})
        End Using
    End Sub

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

    Public Sub Dispose() Implements IDisposable.Dispose
        Try : Directory.Delete(T, True) : Catch : End Try
    End Sub
End Class
