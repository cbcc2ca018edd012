Imports System.Reflection
Imports System.Windows.Forms
Imports Xunit

' The login dialog (frmPW) as frmMain.PWZugang shows it: it reads the chosen plant from frmMain's
' default instance, checks tblKA and sets frmMain's access flags.
Public Class LoginTests
    Private ReadOnly Dir As String = IO.Path.Combine(IO.Path.GetTempPath(), "obrerix-login-" & Guid.NewGuid().ToString("N"))
    Private MsgBoxen As Integer = 0

    Public Sub New()
        IO.Directory.CreateDirectory(Dir)
        Environment.SetEnvironmentVariable("HOME", Dir)
    End Sub

    ' frmMain's default instance (My.Forms.frmMain, Friend in ObreRix) with one plant whose DB holds login rows.
    Private Function Haupt() As ObreRix.frmMain
        Dim pp = GetType(ObreRix.frmMain).Assembly.GetType("ObreRix.My.MyProject")
        Dim forms = pp.GetProperty("Forms", BindingFlags.NonPublic Or BindingFlags.Static Or BindingFlags.Public).GetValue(Nothing)
        Dim m = CType(forms.GetType().GetProperty("frmMain").GetValue(forms), ObreRix.frmMain)
        Dim db = IO.Path.Combine(Dir, "Anlage.mdb")
        IO.File.WriteAllBytes(db, New Byte() {}) ' an empty file is an empty SQLite database
        Dim cn As New ADODB.Connection
        cn.Provider = "Microsoft.Jet.OLEDB.4.0"
        cn.Properties("Data Source").Value = db
        cn.Open()
        cn.Execute("CREATE TABLE tblKA (ID INTEGER PRIMARY KEY AUTOINCREMENT, GdBemerkungen TEXT, GdWerte TEXT, Grunddaten TEXT)")
        cn.Execute("INSERT INTO tblKA (Grunddaten, GdWerte, GdBemerkungen) VALUES ('Chef', 'geheim', 'Adm'), ('Leser', 'lesen', 'Les'), ('Meister', 'mp1', 'MP')")
        cn.Close()
        m.ArrNameAnlage(0) = "Testanlage"
        m.ArrDBPfad(0) = db
        ' DropDown so the plant name can stand without firing the plant switch.
        Dim cb = CType(m.GetType().GetProperty("cbMainAnlage", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(m), ToolStripComboBox) ' on the tool strip
        cb.DropDownStyle = ComboBoxStyle.DropDown
        cb.Text = "Testanlage"
        Return m
    End Function

    Private Function Anmelden(m As ObreRix.frmMain, Name As String, Pw As String) As ObreRix.frmPW
        Dim f As New ObreRix.frmPW
        f.Show()
        Dim cb = CType(f.Controls.Find("cbBenutzer", True)(0), ComboBox)
        Assert.Equal(2, cb.Items.Count) ' Chef, Leser; the master password row is not listed
        cb.Text = Name
        f.Controls.Find("txPasswort", True)(0).Text = Pw
        Dim t As New Timer With {.Interval = 200}
        AddHandler t.Tick, Sub()
                               For Each o As Form In Application.OpenForms.Cast(Of Form).ToList()
                                   If o.GetType().Name = "MessageBoxForm" Then MsgBoxen += 1 : o.Close()
                               Next
                           End Sub
        t.Start()
        CType(f.Controls.Find("btOK", True)(0), Button).PerformClick()
        t.Stop()
        Return f
    End Function

    ' One frmMain for the three logins (the form holds its error log file open).
    <Fact>
    Public Sub LoginAdminReadOnlyWrongPassword()
        Dim m = Haupt()
        Dim f = Anmelden(m, "Chef", "geheim")
        Assert.True(m.ZugangAdmin)
        Assert.False(m.ZugangNurLesen)
        Assert.Equal("Chef", m.ZugangPerson)
        Assert.False(m.PasswortZugangAbgebrochen)
        Assert.Equal(DialogResult.OK, f.DialogResult)

        Anmelden(m, "Leser", "lesen")
        Assert.False(m.ZugangAdmin)
        Assert.True(m.ZugangNurLesen)
        Assert.Equal("Leser", m.ZugangPerson)

        m.ZugangAdmin = True
        f = Anmelden(m, "Chef", "falsch")
        Assert.Equal(1, MsgBoxen)
        Assert.True(f.Visible) ' the dialog stays open for another try
        CType(f.Controls.Find("btAbbrechen", True)(0), Button).PerformClick()
        Assert.True(m.PasswortZugangAbgebrochen)
        Assert.False(m.ZugangAdmin)
        Assert.True(m.ZugangNurLesen)
    End Sub
End Class
