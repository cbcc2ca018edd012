' Opens the shared frmDaBay window from three buttons, each choosing the report it lists by
' writing a key into frmMain.DSF and then showing the window with this form as owner. DSF is
' shared state that frmDaBay reads, so each handler writes it before calling Show.
Imports ObreRix.dalneVia
Imports VB = Microsoft.VisualBasic
Imports System.Windows.Forms.DataVisualization.Charting
Imports System.Environment


Partial Public Class frmBericht
    Inherits System.Windows.Forms.Form

    Private Sub btDaBayStart_Click(sender As System.Object, e As System.EventArgs) Handles btDaBayStart.Click

        ' Show(Me) is modeless and lists the report on its first showing before returning, so the
        ' key is set before.
        frmMain.DSF = "DaBayJB"
        Call frmDaBay.Show(Me)

    End Sub

    Private Sub btExterneBerichte_Click(sender As System.Object, e As System.EventArgs) Handles btExterneBerichte.Click

        ' Selects the SachsenAnhaltJB key, in the same order as btDaBayStart_Click.
        frmMain.DSF = "SachsenAnhaltJB"
        Call frmDaBay.Show(Me)

    End Sub

    Private Sub btnSÜVO_Click_1(sender As System.Object, e As System.EventArgs) Handles btnSÜVO.Click

        ' Selects the SachsenAnhaltSUEVO key.
        frmMain.DSF = "SachsenAnhaltSUEVO"
        Call frmDaBay.Show(Me)

    End Sub

    Private Sub ExportCSV_Click(sender As System.Object, e As System.EventArgs) Handles ExportCSV.Click

    End Sub

    Private Sub ContextMenuStrip1_Opening(sender As System.Object, e As System.ComponentModel.CancelEventArgs) Handles ContextMenuStrip1.Opening

    End Sub

    Private Sub SplitContainer2_SplitterMoved(sender As System.Object, e As System.Windows.Forms.SplitterEventArgs) Handles SplitContainer2.SplitterMoved

    End Sub

End Class
