Imports System.Reflection
Imports System.Windows.Forms
Imports Xunit

' frmPE, the print dialog: its print settings are saved by btnDruckSpeichern (Click through its Handles
' clause) under the report key's INI entry, and its Load reads them back from the same entry.
Public Class PETests
    Private ReadOnly Dir As String = IO.Path.Combine(IO.Path.GetTempPath(), "obrerix-pe-" & Guid.NewGuid().ToString("N"))
    Private ReadOnly Db As String

    Public Sub New()
        IO.Directory.CreateDirectory(Dir)
        Db = DemoStart.Demo(Dir)
    End Sub

    ' The dialog for one report key, its INI file in the test folder.
    Private Function Dialog(Schluessel As String) As ObreRix.frmPE
        DemoStart.Haupt().DSF = Schluessel
        Dim f As New ObreRix.frmPE
        f.INIDatei = IO.Path.Combine(Dir, "BTBConfig.ini")
        Dim t = DemoStart.MsgBoxenSchliessen()
        f.Show()
        Application.DoEvents()
        t.Stop()
        Return f
    End Function

    Private Shared Function Feld(Of T As Control)(f As Form, Name As String) As T
        Return CType(f.Controls.Find(Name, True)(0), T)
    End Function

    Private Shared Sub Klick(b As Button)
        GetType(Button).GetMethod("OnClick", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(b, New Object() {EventArgs.Empty})
    End Sub

    <Theory>
    <InlineData("WWAnalyse", "Dr_WWAnalyse")>
    <InlineData("WWFilter", "Dr_WWFilter")>
    <InlineData("Änderungen", "Dr_Änderungen")>
    <InlineData("AbGEK", "Dr_Messprogramm")>
    <InlineData("EKVO", "Dr_EKVO")>
    <InlineData("RUEB", "Dr_RUEB")>
    <InlineData("Monatsbericht_Standard", "Dr_MB")>
    Public Sub PrintSettingsSavedAndReloadedPerReport(Schluessel As String, Eintrag As String)
        Dim f = Dialog(Schluessel)
        Feld(Of TextBox)(f, "TextBox1").Text = "17"
        Feld(Of TextBox)(f, "TextBox2").Text = "23"
        Feld(Of NumericUpDown)(f, "UD_SchriftGroesse").Value = 11
        Feld(Of CheckBox)(f, "CheckBox1").Checked = True
        Klick(Feld(Of Button)(f, "btnDruckSpeichern"))
        f.Close()
        f.Dispose()
        Assert.Contains(Eintrag & "=", IO.File.ReadAllText(f.INIDatei))

        Dim g = Dialog(Schluessel)
        Assert.Equal("17", Feld(Of TextBox)(g, "TextBox1").Text)
        Assert.Equal("23", Feld(Of TextBox)(g, "TextBox2").Text)
        Assert.Equal(11D, Feld(Of NumericUpDown)(g, "UD_SchriftGroesse").Value)
        Assert.True(Feld(Of CheckBox)(g, "CheckBox1").Checked)
        g.Close()
        g.Dispose()
        Assert.Null(g.KHPE1) ' Me.Disposed released the print engine
    End Sub
End Class

