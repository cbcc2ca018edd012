Imports System.Windows.Forms

' A new user (empty registry and HOME) starts frmMain, picks a plant type in the demo chooser and
' starts the demo: the 30-day demo licence lands in registry slot Liz0, names the plant's database and opens the
' plant at the restart.
Public Class DemoStartTests

    <Fact>
    Public Sub DemoStartWritesTheLicenceSlotForThePlantDatabase()
        Environment.SetEnvironmentVariable("HOME", IO.Directory.CreateDirectory(IO.Path.Combine(IO.Path.GetTempPath(), "obrerix-demo-" & Guid.NewGuid.ToString("N"))).FullName)
        Dim m As frmMain = DemoStart.NeuerNutzer()
        Dim t As New Timer With {.Interval = 200}
        AddHandler t.Tick, Sub()
                               For Each f As Form In Application.OpenForms.Cast(Of Form).ToList()
                                   If f.GetType().Name = "MessageBoxForm" Then f.Close()
                               Next
                           End Sub
        t.Start()
        m.Show()
        Assert.True(m.btDemoStart.Visible)
        m.cbDemoTyp.SelectedIndex = 0
        m.btDemoStart.PerformClick()
        t.Stop()

        Dim db As String = GetSetting("DALTETECBtNet", "Liz0", "DBPfad", "")
        Assert.EndsWith("Demo_DB_KA.mdb", db)
        Assert.Equal("Demo-Version", GetSetting("DALTETECBtNet", "Liz0", "NameAnlage", ""))
        Assert.Equal("122", GetSetting("DALTETECBtNet", "Liz0", "BTBTyp", ""))
        t.Start()
        Dim n = DemoStart.Neu()
        n.Show()
        t.Stop()
        Assert.Equal("Demo-Version", n.cbMainAnlage.Text)
        Assert.False(n.BTBgesperrt)
    End Sub
End Class

' The way in for frmPE and frmBerichtW (their Load reads the plant from the licence entries): the program's
' own demo start (sewage plant, or the type given), message boxes closed. The registry is one per test process (Mono reads
' HOME once), so the demo start runs once; each test then starts frmMain again, as the program asks.
Friend Module DemoStart
    ' The message boxes that the timer closed: title, a line feed, text.
    Friend ReadOnly Meldungen As New List(Of String)

    Friend Function MsgBoxenSchliessen() As Timer
        Dim t As New Timer With {.Interval = 200}
        AddHandler t.Tick, Sub()
                               For Each o As Form In Application.OpenForms.Cast(Of Form).ToList()
                                   If o.GetType().Name = "MessageBoxForm" Then Meldungen.Add(o.Text & vbLf & CStr(o.GetType().GetField("msgbox_text", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(o))) : o.Close()
                               Next
                           End Sub
        t.Start()
        Return t
    End Function

    ' Einstellungen (frmErstellen) opened, Tu done in it, closed again (its message boxes closed).
    Friend Sub Einrichten(Tu As Action(Of frmErstellen))
        Dim t = MsgBoxenSchliessen()
        Dim e As New frmErstellen
        e.Show()
        Application.DoEvents()
        Tu(e)
        e.Close()
        t.Stop()
    End Sub

    ' Tu run with English picked in frmMain and the program started again; German again after it.
    Friend Sub Englisch(Tu As Action)
        SaveSetting("DALTETECBtNet", "frmMain", "Sprache", "e")
        SaveSetting("DALTETECBtNet", "frmMain", "Land", "en-GB")
        Try
            Neu().Show()
            Tu()
        Finally
            SaveSetting("DALTETECBtNet", "frmMain", "Sprache", "d")
            SaveSetting("DALTETECBtNet", "frmMain", "Land", "de-DE")
            Neu().Show()
        End Try
    End Sub

    Friend Function Haupt() As frmMain
        Return Global.ObreRix.My.MyProject.Forms.frmMain
    End Function

    ' A new frmMain; the one before is closed (its FormClosed closes ErrorLogDatei.txt, which each instance holds open).
    Friend Function Neu() As frmMain
        Dim m = Haupt()
        If m.Visible Then m.Close() Else m.swErrorDatei.Close() : m.Dispose()
        Return Haupt()
    End Function

    ' A new user: no licence entries, no archive root stored and a new demo database; frmMain not yet shown.
    Friend Function NeuerNutzer() As frmMain
        Dim m = Neu()
        INI.iniW("My.Settings", "ArchivPfad", "", m.INIDatei)
        For Each a In {"DALTETECBtNet", "Euro Add-in"}
            If GetAllSettings(a, "Liz0") IsNot Nothing OrElse GetAllSettings(a, "DEM") IsNot Nothing Then DeleteSetting(a)
        Next
        Dim Ordner = Global.ObreRix.My.MyProject.Application.Info.DirectoryPath
        IO.File.Delete(IO.Path.Combine(Ordner, "Demo_DB_KA.mdb"))
        Datenbanken.DemoDatenbankenErstellen(Ordner)
        Return m
    End Function

    Friend Function Demo(Dir As String, Optional Typ As Integer = 0) As String
        Environment.SetEnvironmentVariable("HOME", Dir)
        Dim t = MsgBoxenSchliessen()
        If GetSetting("DALTETECBtNet", "Liz0", "NameAnlage", "") = "" Then
            Dim m = NeuerNutzer()
            m.Show() ' no licence yet: Load shows the demo chooser
            m.cbDemoTyp.SelectedIndex = Typ
            m.btDemoStart.PerformClick() ' closes frmMain: to be started again
        End If
        Neu().Show()
        Application.DoEvents()
        t.Stop()
        Return GetSetting("DALTETECBtNet", "Liz0", "DBPfad", "")
    End Function
End Module
