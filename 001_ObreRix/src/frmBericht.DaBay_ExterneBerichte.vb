Imports ObreRix.dalneVia
Imports VB = Microsoft.VisualBasic
Imports System.Windows.Forms.DataVisualization.Charting
Imports System.Environment


Partial Public Class frmBericht
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' The three buttons open the same dialog and differ only in the report key stored in
    ''' frmMain.DSF.
    ''' </summary>
    Private Sub btDaBayStart_Click(sender As System.Object, e As System.EventArgs) Handles btDaBayStart.Click

        ' Show(Me) is modeless and runs the dialog's first Load before returning, so DSF still
        ' holds the previous key there.
        Call frmDaBay.Show(Me)
        frmMain.DSF = "DaBayJB"

    End Sub

    Private Sub btExterneBerichte_Click(sender As System.Object, e As System.EventArgs) Handles btExterneBerichte.Click

        Call frmDaBay.Show(Me)
        frmMain.DSF = "SachsenAnhaltJB"

    End Sub

    Private Sub btnSÜVO_Click_1(sender As System.Object, e As System.EventArgs) Handles btnSÜVO.Click

        Call frmDaBay.Show(Me)
        frmMain.DSF = "SachsenAnhaltSUEVO"

    End Sub

    Private Sub ExportCSV_Click(sender As System.Object, e As System.EventArgs) Handles ExportCSV.Click

    End Sub

    Private Sub ContextMenuStrip1_Opening(sender As System.Object, e As System.ComponentModel.CancelEventArgs) Handles ContextMenuStrip1.Opening

    End Sub

    Private Sub SplitContainer2_SplitterMoved(sender As System.Object, e As System.Windows.Forms.SplitterEventArgs) Handles SplitContainer2.SplitterMoved

    End Sub

End Class
