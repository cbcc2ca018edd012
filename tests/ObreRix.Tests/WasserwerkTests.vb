Imports System.Windows.Forms

' A water-works plant from the demo chooser on a fresh program folder (no archive root stored): Extras > Wasserwerk >
' Brunnen, "In Datei" writes the wells list into the archive root that frmMain's start made.
Public Class WasserwerkTests
    Private ReadOnly Konfig As String = Application.StartupPath & "\BTBConfig.ini"

    Public Sub New()
        DemoStart.Demo(IO.Directory.CreateDirectory(IO.Path.Combine(IO.Path.GetTempPath(), "obrerix-ww-" & Guid.NewGuid.ToString("N"))).FullName, 1)
    End Sub

    Private Function Export() As String
        Dim t = DemoStart.MsgBoxenSchliessen()
        Dim f = Global.ObreRix.My.MyProject.Forms.frmModule
        f.Show()
        Application.DoEvents()
        f.RBWasserWerk.PerformClick()
        f.TabControl4.SelectedTab = f.TabWWBrunnen ' the tab's Click fills the wells list
        f.GetType().GetMethod("TabControl4_Click", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(f, {Nothing, EventArgs.Empty})
        Application.DoEvents()
        f.butBQ_ExportDatei.PerformClick()
        f.Close()
        t.Stop()
        Dim sb As New Text.StringBuilder(500)
        INI.iniR("My.Settings", "ArchivPfad", "", sb, sb.Capacity, Konfig)
        Return sb.ToString
    End Function

    <Fact>
    Public Sub WellsListGoesIntoTheArchive()
        Dim Datei = IO.Directory.GetFiles(Export(), "Brunnen_*.txt").Single()
        Assert.StartsWith("Datum / Monat" & vbTab & "Entnahme", IO.File.ReadAllLines(Datei)(0))
    End Sub

    ' A root where nothing can be written: the export answers as the program's other exports do.
    <Fact>
    Public Sub WellsExportThatCannotWriteAnswersWithAMessage()
        INI.iniW("My.Settings", "ArchivPfad", "/proc", Konfig)
        Try
            Export()
        Finally
            INI.iniW("My.Settings", "ArchivPfad", "", Konfig)
        End Try
        Assert.Contains("Export nicht möglich", DemoStart.Meldungen)
    End Sub
End Class
