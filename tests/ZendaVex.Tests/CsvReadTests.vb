' CSV source read into the monthly and the daily report through 005's own handlers, behind the demo licence
' that 001's demo start writes (registry Liz0 "Demo-Version"), on plant databases made here from plant.sql.
Imports System.Reflection
Imports System.Windows.Forms
Imports Microsoft.Data.Sqlite
Imports Xunit

Public Class CsvReadTests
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

    Private Shared Function Dir() As String
        Return Path.GetDirectoryName(New Uri(GetType(CsvReadTests).Assembly.CodeBase).LocalPath)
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

    ' Starts the logger as 001 does, sets up parameter Zulauf (DBNr 101) with a csv_1 source for target, saves it
    ' with the program's save button and reads now with the given button.
    Private Shared Sub SetUpAndRead(target As String, csv As String, readButton As String, setDate As Action(Of ZendaVex.frmMain))
        Exec(Db, "DELETE FROM tblOPC")
        Dim f As New ZendaVex.frmMain()
        f.Show()
        For i = 1 To 20 : Application.DoEvents() : Next
        Dim item = f.ListView1.Items.Cast(Of ListViewItem)().First(Function(x) x.Text = "Zulauf")
        item.Selected = True : item.Checked = True
        Run(f, "ListView1_MouseUp")
        f.CBTypCSV.Text = "csv_1" : f.CBZielCSV.Text = target : f.CBTrenner.Text = ";"
        f.txtQuellpfad_CSV.Text = csv : f.RBQuelleGleich.Checked = True
        f.TextBox1.Text = "0" : f.TextBox3.Text = "1" : f.TextBox5.Text = "2"
        Run(f, "Button10_Speichern_Click")
        Assert.Equal(csv, CStr(Exec(Db, "SELECT EXDatenPfad FROM tblOPC WHERE DBNr='101'")))
        setDate(f)
        Run(f, readButton)
        f.Dispose()
    End Sub

    <Fact>
    Public Sub CsvReadNowIntoMonthlyReport()
        Dim csv = Path.Combine(Root, "monat.csv")
        File.WriteAllLines(csv, {"2026-03-09;11.5", "2026-03-10;12.5", "2026-03-11;13.5"})
        SetUpAndRead("Monatsbericht", csv, "ButtonSofort_Click", Sub(f As ZendaVex.frmMain)
                                                                 f.CBAufVortag.Checked = False
                                                                 f.DTPAbfrageDatum.Value = New Date(2026, 3, 10)
                                                             End Sub)
        Dim v = Exec(Db, "SELECT [101] FROM [1] WHERE Datumwert='" & New Date(2026, 3, 10).ToOADate() & "'")
        Assert.Equal("12,50", CStr(v))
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
End Class
