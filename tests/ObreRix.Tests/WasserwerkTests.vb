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
        Return DemoStart.Meldungen.Last() ' the export's answer
    End Function

    <Fact>
    Public Sub WellsListGoesIntoTheArchive()
        Dim Datei = Export().Split({"Exportiert nach "}, StringSplitOptions.None)(1) ' the file that the program's message names
        Assert.StartsWith(IO.Path.Combine(DemoStart.Haupt().ArchivPfad, "Brunnen_"), Datei) ' the archive root that frmMain's start made
        Assert.StartsWith("Datum / Monat" & vbTab & "Entnahme", IO.File.ReadAllLines(Datei)(0))
    End Sub

    ' A root where nothing can be written: the export answers as the program's other exports do.
    <Fact>
    Public Sub WellsExportThatCannotWriteAnswersWithAMessage()
        INI.iniW("My.Settings", "ArchivPfad", "/proc", Konfig)
        Try
            Assert.StartsWith("Export nicht möglich" & vbLf, Export())
        Finally
            INI.iniW("My.Settings", "ArchivPfad", "", Konfig)
        End Try
    End Sub
End Class
