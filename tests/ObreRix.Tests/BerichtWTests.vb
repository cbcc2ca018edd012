Imports System.Reflection
Imports System.Windows.Forms
Imports Xunit

' frmBerichtW's official measurements: a date and a value typed into GridAmt (double click, editor,
' Enter through TBGridAmt_KeyDown, which dtpGridAmt.KeyDown also joins) land in tblAmt, and AmtLaden
' (through rbAmlicheMsg.Click) fills a new window's grid from there.
Public Class BerichtWTests
    Private ReadOnly Dir As String = IO.Path.Combine(IO.Path.GetTempPath(), "obrerix-berichtw-" & Guid.NewGuid().ToString("N"))
    Private ReadOnly Db As String

    Public Sub New()
        IO.Directory.CreateDirectory(Dir)
        Threading.Thread.CurrentThread.CurrentCulture = New Globalization.CultureInfo("de-DE")
        Db = DemoStart.Demo(Dir)
    End Sub

    Private Shared Function Feld(Of T As Control)(f As Form, Name As String) As T
        Return CType(f.Controls.Find(Name, True)(0), T)
    End Function

    ' The window on the official measurements of 2024 (message boxes of Load, e.g. the missing day DB, closed).
    Private Function Fenster() As ObreRix.frmBerichtW
        Dim t = DemoStart.MsgBoxenSchliessen()
        Dim f As New ObreRix.frmBerichtW
        f.Show()
        Application.DoEvents()
        t.Stop()
        Feld(Of NumericUpDown)(f, "udDTPWeitere").Value = 2024
        Feld(Of RadioButton)(f, "rbAmlicheMsg").Checked = True
        Rufe(f, "rbAmlicheMsg_Click", Nothing, EventArgs.Empty)
        Return f
    End Function

    <Fact>
    Public Sub OfficialMeasurementEnteredAndReloaded()
        Dim f = Fenster()
        Dim g = Feld(Of dalneVia.Grid)(f, "GridAmt")
        Assert.Equal("Messung2", g.Cells(0, 5).Value)
        Assert.Equal("Amt", g.Cells(1, 5).Value)
        ' the date of measurement 2 (authority): double click, date picker, Enter
        g.FocusCell = New Drawing.Point(2, 5)
        Rufe(f, "GridAmt_CellDoubleClick", g, Nothing)
        Dim dtp = f.dtpGridAmt ' the editor hosted by the grid
        dtp.Value = New Date(2024, 3, 14)
        Rufe(f, "TBGridAmt_KeyDown", dtp, New KeyEventArgs(Keys.Enter))
        ' its COD influent (column 4): double click, text box, Enter
        g.FocusCell = New Drawing.Point(4, 5)
        Rufe(f, "GridAmt_CellDoubleClick", g, Nothing)
        f.tbGridAmt.Text = "412.5"
        Rufe(f, "TBGridAmt_KeyDown", f.tbGridAmt, New KeyEventArgs(Keys.Enter))
        Rufe(f, "TBGridAmt_KeyDown", f.tbGridAmt, New KeyEventArgs(Keys.Enter)) ' a second Enter: the next cell keeps its own (empty) value
        f.Close()
        f.Dispose()

        Dim h = Fenster()
        Dim g2 = Feld(Of dalneVia.Grid)(h, "GridAmt")
        Assert.Equal("14.03.2024", g2.Cells(2, 5).Value)
        Assert.Equal("412,5", g2.Cells(4, 5).Value)
        Assert.Equal("", g2.Cells(5, 5).Value & "")
        Assert.Equal("", g2.Cells(4, 2).Value & "")
        h.Close()
    End Sub
End Class
