Imports System.Windows.Forms
Imports Xunit

' The login as frmMain.PWZugang runs it on the demo plant: once tblKA holds login rows, PWZugang shows the
' login dialog (frmPW); a timer answers it as a user would. PWZugangFreigabeSperre then opens or locks Settings.
Public Class LoginTests
    Private ReadOnly Dir As String = IO.Path.Combine(IO.Path.GetTempPath(), "obrerix-login-" & Guid.NewGuid().ToString("N"))
    Private ReadOnly Eingaben As New Queue(Of String()) ' name and password per try; Nothing = Cancel
    Private MsgBoxen As Integer = 0
    Private WithEvents Antworter As New Timer With {.Interval = 200}

    ' Login rows added to the demo database after the demo start; "0_Adm" is the old form PWZugang renames.
    Public Sub New()
        IO.Directory.CreateDirectory(Dir)
        Dim cn As New ADODB.Connection
        cn.Provider = "Microsoft.Jet.OLEDB.4.0"
        cn.Properties("Data Source").Value = Replace(DemoStart.Demo(Dir), "\", "/")
        cn.Open()
        Dim rs = ObreRix.dbOpenRs(cn, "SELECT * FROM tblKA", ADODB.CursorTypeEnum.adOpenDynamic, ADODB.LockTypeEnum.adLockOptimistic, ADODB.CursorLocationEnum.adUseClient)
        For Each z In {({"Chef", "geheim", "0_Adm"}), ({"Leser", "lesen", "Les"})}
            rs.AddNew()
            rs.Fields("Grunddaten").Value = z(0) : rs.Fields("GdWerte").Value = z(1) : rs.Fields("GdBemerkungen").Value = z(2)
            rs.Update()
        Next
        rs.Close()
        cn.Close()
    End Sub

    Private Sub Antworter_Tick(sender As Object, e As EventArgs) Handles Antworter.Tick
        Dim Offen = Application.OpenForms.Cast(Of Form).ToList()
        Dim Box = Offen.FirstOrDefault(Function(f) f.GetType().Name = "MessageBoxForm")
        If Box IsNot Nothing Then MsgBoxen += 1 : Box.Close() : Exit Sub
        Dim Pw = Offen.OfType(Of ObreRix.frmPW).FirstOrDefault(Function(f) f.Visible)
        If Pw Is Nothing OrElse Eingaben.Count = 0 Then Exit Sub
        Dim z = Eingaben.Dequeue()
        If z IsNot Nothing Then Pw.cbBenutzer.Text = z(0) : Pw.txPasswort.Text = z(1)
        ' Posted, as a click comes: closing the modal dialog from inside the timer's tick ends Mono's test process.
        Dim Knopf = If(z Is Nothing, Pw.btAbbrechen, Pw.btOK)
        Pw.BeginInvoke(Sub() Knopf.PerformClick())
    End Sub

    <Fact>
    Public Sub LoginAdminReadOnlyWrongPassword()
        Dim m = DemoStart.Haupt()
        Antworter.Start()
        Eingaben.Enqueue({"Chef", "geheim"})
        m.PWZugang()
        Assert.True(m.ZugangAdmin)
        Assert.False(m.ZugangNurLesen)
        Assert.Equal("Chef", m.ZugangPerson)
        Assert.True(m.ToolStripButton1.Enabled) ' Settings

        Eingaben.Enqueue({"Leser", "lesen"})
        m.PWZugang()
        Assert.False(m.ZugangAdmin)
        Assert.True(m.ZugangNurLesen)
        Assert.False(m.ToolStripButton1.Enabled)

        m.ZugangAdmin = True
        Eingaben.Enqueue({"Chef", "falsch"}) : Eingaben.Enqueue(Nothing) ' a wrong password, then Cancel
        m.PWZugang()
        Antworter.Stop()
        Assert.Equal(1, MsgBoxen)
        Assert.True(m.PasswortZugangAbgebrochen)
        Assert.False(m.ZugangAdmin)
        Assert.True(m.ZugangNurLesen)
        Assert.False(m.ToolStripButton1.Enabled)
    End Sub
End Class
