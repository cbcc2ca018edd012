Imports System.Windows.Forms
Imports Xunit

' frmMain's own jobs on the demo plant: the daily backup copy that closing the program writes, and the
' archive button.
Public Class MainTests
    Private ReadOnly Dir As String = IO.Path.Combine(IO.Path.GetTempPath(), "obrerix-main-" & Guid.NewGuid().ToString("N"))
    Private ReadOnly Ordner As String = Global.ObreRix.My.MyProject.Application.Info.DirectoryPath

    Public Sub New()
        IO.Directory.CreateDirectory(Dir)
        DemoStart.Demo(Dir)
    End Sub

    ' A second plant whose databases are no demo ones ("Demo_" databases are not backed up).
    <Fact>
    Public Sub ClosingCopiesThePlantDatabasesOncePerDay()
        Dim Db = IO.Path.Combine(Dir, "Anlage.mdb"), DbTB = IO.Path.Combine(Dir, "TB_Anlage.mdb")
        IO.File.Copy(IO.Path.Combine(Ordner, "Demo_DB_KA.mdb"), Db)
        IO.File.Copy(IO.Path.Combine(Ordner, "TBTemp.mdb"), DbTB)
        SaveSetting("DALTETECBtNet", "Liz1", "NameAnlage", "Testanlage")
        SaveSetting("DALTETECBtNet", "Liz1", "DBPfad", Db)
        SaveSetting("DALTETECBtNet", "Liz1", "DBPfadTB", DbTB)
        Dim t = DemoStart.MsgBoxenSchliessen()
        Try
            DemoStart.Haupt().Close()
            Dim Kopie = IO.Path.Combine(Dir, "Backup", Now.Date & "_Anlage.mdb")
            Assert.Equal(IO.File.ReadAllBytes(Db), IO.File.ReadAllBytes(Kopie))
            Assert.Equal(IO.File.ReadAllBytes(DbTB), IO.File.ReadAllBytes(IO.Path.Combine(Dir, "Backup", Now.Date & "_TB_Anlage.mdb")))
            Assert.Empty(IO.Directory.GetFiles(IO.Path.Combine(Ordner, "Backup"), "*_Demo_DB_KA.mdb"))

            ' A later close on the same day keeps the first copy.
            IO.File.WriteAllText(Kopie, "erste Kopie")
            DemoStart.Neu().Show()
            DemoStart.Haupt().Close()
            Assert.Equal("erste Kopie", IO.File.ReadAllText(Kopie))
        Finally
            t.Stop()
            DeleteSetting("DALTETECBtNet", "Liz1")
        End Try
    End Sub

    ' With no archive root stored, the archive button makes the plant's year folders under the default root and opens the
    ' plant's folder in explorer.exe (the stand-in beside ObreRix.exe, which Mono starts from the current folder); that
    ' folder is the desktop shortcut's target (one plant).
    <Fact>
    Public Sub ArchiveButtonMakesTheYearFoldersAndOpensThemInTheExplorer()
        Dim m = DemoStart.Haupt()
        Dim sb As New Text.StringBuilder(500)
        INI.iniR("My.Settings", "ArchivPfad", "", sb, sb.Capacity, m.INIDatei)
        Dim Vorher = sb.ToString, Cwd = Environment.CurrentDirectory, Start = Now.AddSeconds(-1), Ordner As String = Nothing
        INI.iniW("My.Settings", "ArchivPfad", "", m.INIDatei)
        Environment.CurrentDirectory = IO.Path.GetDirectoryName(GetType(ObreRix.frmMain).Assembly.Location)
        Try
            m.ToolStripButtonArchiv.PerformClick()
        Finally
            Environment.CurrentDirectory = Cwd
            INI.iniW("My.Settings", "ArchivPfad", Vorher, m.INIDatei)
        End Try
        For i = 1 To 50 ' the stand-in, started by this process: its folder argument; its window is closed
            For Each p In Process.GetProcesses()
                Try
                    Dim a = IO.File.ReadAllText("/proc/" & p.Id & "/cmdline").Split(ControlChars.NullChar)
                    If p.StartTime >= Start AndAlso a.Contains("explorer.exe") AndAlso IO.File.ReadAllText("/proc/" & p.Id & "/stat").Split(" "c)(3) = CStr(Process.GetCurrentProcess().Id) Then Ordner = a(a.Length - 2) : p.Kill()
                Catch ex As Exception
                End Try
            Next
            If Ordner IsNot Nothing Then Exit For
            Threading.Thread.Sleep(100)
        Next
        Assert.Equal(m.ArchivPfadZuDatenbank, Ordner)
        Dim Liste = IO.Directory.GetDirectories(Ordner).Select(Function(d) IO.Path.GetFileName(d))
        For Each j In {CStr(Now.Year - 3), CStr(Now.Year + 1), "Dokumente"}
            Assert.Contains(j, Liste)
        Next
        Assert.True(IO.File.Exists(IO.Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.DesktopDirectory), "Archiv Rentetix DALTETEC Betriebstagebuch.lnk")))
    End Sub

    ' Two blowers in the maintenance settings, each with a task of 100 operating hours (their values are summed) done on
    ' 1 March 2024, and 20 hours on each of the first three days of March for each: neither task is due, so the start's
    ' maintenance check (InfoWakaPlanerCheck) sets no alert.
    <Fact>
    Public Sub MaintenanceCheckSumsEachParameterOnItsOwn()
        Threading.Thread.CurrentThread.CurrentCulture = New Globalization.CultureInfo("de-DE")
        Dim t = DemoStart.MsgBoxenSchliessen()
        Dim e As New ObreRix.frmErstellen
        e.Show()
        Application.DoEvents()
        ParameterAnlegen(e, "Maschinen", "Gebläse 1", "Gebläse 2")
        e.Close()
        Vorlage("Monat", "MBW", "Gebläse 1", "Gebläse 2")
        Dim b = Monatsbericht("MBW", 2024, 3)
        For d = 1 To 3
            Eingabe(b, 1, d, "20")
            Eingabe(b, 2, d, "20")
        Next
        b.Close()
        Dim f As New ObreRix.frmModule
        f.Show()
        Application.DoEvents()
        Wartungsaufgaben(f, "Gebläse", "Lager", "100")
        f.DTPWartungsDatum.Value = New Date(2024, 3, 1)
        Dim g = CType(f.Controls.Find("GridWaka", True)(0), dalneVia.Grid)
        For Each p In {"Gebläse 1", "Gebläse 2"}
            g.FocusCell = New Drawing.Point(2, Enumerable.Range(1, g.Rows.Count - 1).First(Function(r) g.Cells(2, r).Value & "" = p))
            Rufe(f, "Button23_Click") ' the task done: its interval starts on that day
        Next
        f.Close()
        Dim m = DemoStart.Haupt()
        m.InfoWakaPlanerCheck()
        t.Stop()
        Dim sb As New Text.StringBuilder(500)
        INI.iniR("My.Settings", "BoolWakaInfo", "", sb, sb.Capacity, m.INIDatei)
        Assert.Equal("False", sb.ToString)
    End Sub
End Class
