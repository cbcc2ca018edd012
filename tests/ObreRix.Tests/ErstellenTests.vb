Imports System.Reflection
Imports System.Windows.Forms
Imports Xunit

' frmErstellen (the settings window) on a plant database made from the shipped schema, through the
' form's own handlers. Message boxes the handlers show are closed by a timer.
Public Class ErstellenTests
    Private ReadOnly Dir As String = IO.Path.Combine(IO.Path.GetTempPath(), "obrerix-erstellen-" & Guid.NewGuid().ToString("N"))
    Private ReadOnly Db As String
    Private WithEvents Schliesser As New Timer With {.Interval = 300}

    Public Sub New()
        IO.Directory.CreateDirectory(Dir)
        Environment.SetEnvironmentVariable("HOME", Dir)
        Threading.Thread.CurrentThread.CurrentCulture = New Globalization.CultureInfo("de-DE")
        Db = IO.Path.Combine(Dir, "Anlage.mdb")
        ObreRix.Datenbanken.DatenbankErstellen(Db, "Schema.sql")
        Schliesser.Start()
    End Sub

    Private Sub Schliesser_Tick(sender As Object, e As EventArgs) Handles Schliesser.Tick
        For Each f As Form In Application.OpenForms.Cast(Of Form).ToList()
            If f.GetType().Name.Contains("MessageBox") Then f.Close()
        Next
    End Sub

    Private Function Erstellen() As ObreRix.frmErstellen
        Dim pp = GetType(ObreRix.frmMain).Assembly.GetType("ObreRix.My.MyProject")
        Dim forms = pp.GetProperty("Forms", BindingFlags.NonPublic Or BindingFlags.Static Or BindingFlags.Public).GetValue(Nothing)
        Dim m = CType(forms.GetType().GetProperty("frmMain").GetValue(forms), ObreRix.frmMain)
        m.ArrNameAnlage(0) = "Testanlage"
        m.ArrDBPfad(0) = Db
        Dim cb = m.cbMainAnlage
        cb.DropDownStyle = ComboBoxStyle.DropDown
        cb.Text = "Testanlage"
        Dim f As New ObreRix.frmErstellen
        f.Show()
        Application.DoEvents()
        Return f
    End Function

    Private Shared Sub Rufe(f As Object, Name As String)
        f.GetType().GetMethod(Name, BindingFlags.NonPublic Or BindingFlags.Public Or BindingFlags.Instance).Invoke(f, New Object() {Nothing, EventArgs.Empty})
    End Sub

    Private Shared Function Feld(Of T As Control)(f As Form, Name As String) As T
        Return CType(f.Controls.Find(Name, True)(0), T)
    End Function

    <Fact>
    Public Sub WrongMaintenanceNumberIsRefused()
        Dim f = Erstellen()
        Feld(Of TextBox)(f, "txPW").Text = "123456-99"
        Rufe(f, "btPflegeNrFreischalten_Click")
        Assert.Equal("", GetSetting("DALTETECBtNet", "frmMain", "PflCode", ""))
        Assert.True(Feld(Of TextBox)(f, "txPW").Enabled)
        For i = 2 To 5
            Rufe(f, "btPflegeNrFreischalten_Click")
        Next
        Assert.False(Feld(Of TextBox)(f, "txPW").Enabled)
        f.Close()
    End Sub

    <Fact>
    Public Sub AllTabsHaveTheirControls()
        Dim f = Erstellen()
        Dim t = Feld(Of TabControl)(f, "TabControl1")
        Assert.Equal(5, t.TabPages.Count)
        Assert.Same(t.TabPages("TabPage3"), Feld(Of Button)(f, "btDBreparieren").Parent)
        Assert.Equal("TabControl4", Feld(Of TabPage)(f, "TabMenu").Parent.Name)
        f.Close()
    End Sub
End Class
