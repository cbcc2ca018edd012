' frmDaBay, from its callers: frmBericht's year-report export buttons (DaBay, the
' Saxony-Anhalt Excel export and SÜVO; frmMain.DSF, set before Show, says which) and frmBerichtW's
' measuring-program lists (ArrDaBayListeCSB/Nges/Pges, "in das DaBay-Modul übernommen"). It lists what goes
' out - the year report's columns (parameter, column, unit, year value, the 12 months) and the lists - and
' writes it as a semicolon file.
Public Class frmDaBay
    Inherits Form

    Private WithEvents btExport As New Button With {.Text = "Exportieren ...", .Dock = DockStyle.Bottom, .Height = 32}
    Private ReadOnly Liste As New TextBox With {.Multiline = True, .ReadOnly = True, .ScrollBars = ScrollBars.Both, .WordWrap = False, .Dock = DockStyle.Fill}
    Private ReadOnly Zeilen As New List(Of String)

    Public Sub New()
        Text = "DaBay - Export der Jahresberichte"
        Size = New Size(800, 500)
        Controls.Add(Liste)
        Controls.Add(btExport)
    End Sub

    ' Filled when shown and again at the export, so the file holds the year report as it is then.
    Private Sub frmDaBay_Shown(ByVal sender As Object, ByVal e As EventArgs) Handles Me.Shown
        Auflisten()
    End Sub

    Private Sub Auflisten()
        Zeilen.Clear()
        If FormIsLoaded("frmBericht") Then
            Dim g = frmBericht.GridJB
            Zeilen.Add(frmMain.DSF & ";" & frmMain.cbMainAnlage.Text & ";" & frmBericht.ListBoxJahr.SelectedItem & ";" & frmBericht.udJahr.Value)
            For x As Integer = 1 To g.Cols.Count - 1
                Dim z As String = g.Cells(x, 1).Value & ";" & g.Cells(x, 2).Value & ";" & g.Cells(x, 3).Value & ";" & g.Cells(x, 16).Value
                For m As Integer = 4 To 15 : z &= ";" & g.Cells(x, m).Value : Next
                Zeilen.Add(z)
            Next
        End If
        If FormIsLoaded("frmBerichtW") Then
            For Each l In {New With {.Name = "CSB", .Werte = frmBerichtW.ArrDaBayListeCSB}, New With {.Name = "Nges", .Werte = frmBerichtW.ArrDaBayListeNges}, New With {.Name = "Pges", .Werte = frmBerichtW.ArrDaBayListePges}}
                For Each w In l.Werte : Zeilen.Add(l.Name & ";" & w) : Next
            Next
        End If
        Liste.Lines = Zeilen.ToArray
    End Sub

    Private Sub btExport_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btExport.Click
        Auflisten()
        Using d As New SaveFileDialog With {.Filter = "Export (CSV-Datei)|*.csv", .FileName = If(frmMain.DSF = "", "DaBay", frmMain.DSF) & ".csv",
                                            .InitialDirectory = If(frmMain.ArchivPfad & "" = "", My.Application.Info.DirectoryPath, frmMain.ArchivPfad & frmMain.ArchivAnlagenName)}
            If d.ShowDialog() <> DialogResult.OK Then Exit Sub
            IO.File.WriteAllLines(d.FileName, Zeilen, System.Text.Encoding.UTF8)
            Text = "DaBay - " & d.FileName
        End Using
    End Sub

End Class
