Imports BTNG_Update

Public Class UnlockTests

    ' Closes each message box the handler opens and keeps its caption.
    Private Function Beantworten(ByVal aktion As Action) As List(Of String)
        Dim titel As New List(Of String)
        ' This relies on the Windows Forms timer ticking on the UI thread, so it fires inside the
        ' message loop of a modal box that PerformClick opens, and closes that box; without it
        ' aktion would not return.
        Dim t As New Timer With {.Interval = 100}
        AddHandler t.Tick, Sub()
                               For Each f As Form In Application.OpenForms.Cast(Of Form).ToList()
                                   If f.GetType().Name = "MessageBoxForm" Then titel.Add(f.Text) : f.Close()
                               Next
                           End Sub
        t.Start()
        aktion()
        t.Stop()
        Return titel
    End Function

    <Fact>
    Public Sub EmptyAndWrongNumbersKeepTheUpdateLocked()
        Dim start As frmStart = Global.BTNG_Update.My.MyProject.Forms.frmStart
        Dim pw As frmPW = Global.BTNG_Update.My.MyProject.Forms.frmPW
        start.Show()
        pw.Show()
        Assert.False(start.btStart.Enabled)

        pw.txPW.Text = ""
        ' An empty entry shows one box captioned DALTETEC and does not count as a wrong try.
        Assert.Equal({"DALTETEC"}, Beantworten(Sub() pw.btWeiter.PerformClick()))
        Assert.Equal(0, start.AnPWFalschEingabe)

        For i As Integer = 1 To 6
            pw.txPW.Text = "1234567-99"
            Assert.Equal({"Freischaltung Pflegeupdate"}, Beantworten(Sub() pw.btWeiter.PerformClick()))
            Assert.Equal(i, start.AnPWFalschEingabe)
            ' The counter rises by one for each wrong number; the entry box stays enabled through
            ' the fifth try and is disabled after the sixth.
            Assert.Equal(i <= 5, pw.txPW.Enabled)
        Next
        Assert.False(start.btStart.Enabled)
        Assert.Equal("", GetSetting("DALTETECBtNet", "frmMain", "PflCode", ""))
        pw.Close()
        start.Close()
    End Sub
End Class
