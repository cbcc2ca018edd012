Imports System.Windows.Forms

' A new user (empty registry and HOME) starts frmMain, picks a plant type in the demo chooser and
' starts the demo: the 30-day demo licence lands in registry slot Liz0 and names the plant's database.
Public Class DemoStartTests

    <Fact>
    Public Sub DemoStartWritesTheLicenceSlotForThePlantDatabase()
        Environment.SetEnvironmentVariable("HOME", IO.Directory.CreateDirectory(IO.Path.Combine(IO.Path.GetTempPath(), "obrerix-demo-" & Guid.NewGuid.ToString("N"))).FullName)
        Datenbanken.DemoDatenbankenErstellen(Global.ObreRix.My.MyProject.Application.Info.DirectoryPath)
        Dim m As frmMain = Global.ObreRix.My.MyProject.Forms.frmMain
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
        Dim cn As New ADODB.Connection
        cn.Provider = "Microsoft.Jet.OLEDB.4.0"
        cn.Properties("Data Source").Value = db
        cn.Open()
        Dim rs As ADODB.Recordset = dbOpenRs(cn, "SELECT * FROM tblKA", ADODB.CursorTypeEnum.adOpenDynamic, ADODB.LockTypeEnum.adLockOptimistic, ADODB.CursorLocationEnum.adUseClient)
        rs.Find("Grunddaten = 'KläranlagenName'")
        Assert.Equal("Demo-Kläranlage", rs.Fields("GdWerte").Value)
        rs.Close()
        cn.Close()
    End Sub
End Class
