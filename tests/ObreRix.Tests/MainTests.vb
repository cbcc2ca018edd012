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

    ' The archive root from the INI; Mono starts explorer.exe (the stand-in, beside ObreRix.exe) from the current folder.
    <Fact>
    Public Sub ArchiveButtonMakesTheYearFoldersAndTheDesktopShortcut()
        Dim m = DemoStart.Haupt()
        Dim Archiv = IO.Directory.CreateDirectory(IO.Path.Combine(Dir, "Archiv")).FullName
        Dim sb As New Text.StringBuilder(500)
        INI.iniR("My.Settings", "ArchivPfad", "", sb, sb.Capacity, m.INIDatei)
        Dim Vorher = sb.ToString, Cwd = Environment.CurrentDirectory, Start = Now.AddSeconds(-1)
        INI.iniW("My.Settings", "ArchivPfad", Archiv, m.INIDatei)
        Environment.CurrentDirectory = IO.Path.GetDirectoryName(GetType(ObreRix.frmMain).Assembly.Location)
        Try
            m.ToolStripButtonArchiv.PerformClick()
        Finally
            Environment.CurrentDirectory = Cwd
            INI.iniW("My.Settings", "ArchivPfad", Vorher, m.INIDatei)
            For Each p In Process.GetProcesses() ' the stand-in's window, started by this process
                Try
                    If p.StartTime >= Start AndAlso IO.File.ReadAllText("/proc/" & p.Id & "/cmdline").Contains("explorer.exe") AndAlso IO.File.ReadAllText("/proc/" & p.Id & "/stat").Split(" "c)(3) = CStr(Process.GetCurrentProcess().Id) Then p.Kill()
                Catch ex As Exception
                End Try
            Next
        End Try
        For Each j In {CStr(Now.Year - 3), CStr(Now.Year + 1), "Dokumente"}
            Assert.True(IO.Directory.Exists(IO.Path.Combine(Archiv, "Demo-Kläranlage", j)), j)
        Next
        Dim Lnk = IO.Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.DesktopDirectory), "Archiv Rentetix DALTETEC Betriebstagebuch.lnk")
        Assert.Contains("TargetPath=" & Archiv & "\Demo-Kläranlage", IO.File.ReadAllLines(Lnk))
    End Sub
End Class
